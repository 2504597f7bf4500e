''' <summary>
''' Maps a counter to a fixed palette of sixteen system colours and checks user input. NextColour
''' steps a counter the caller holds, and GetColour reads a counter without changing it. Both use
''' the same order, so a number NextColour left behind gives the same colour from GetColour. The two
''' input checks show a message box titled with gvMsgHeader and return False when input fails.
''' </summary>
Public Class MyColour


    ''' <summary>
    ''' The counter is ByRef, so the caller sees the new value. A 16 wraps to 0 before the
    ''' increment, so repeated calls cycle 1 to 16: passing 16 sets it to 1 and returns RoyalBlue,
    ''' and passing 0 also gives 1. An entry value outside 0 to 16 matches no Case and returns the
    ''' default Color.
    ''' </summary>
    Public Shared Function NextColour(ByRef MyColour As Short) As System.Drawing.Color
        If MyColour = 16 Then
            MyColour = 0
        End If

        MyColour += 1
        Select Case MyColour
            Case 1
                Return System.Drawing.Color.RoyalBlue
            Case 2
                Return System.Drawing.Color.MediumSlateBlue
            Case 3
                Return System.Drawing.Color.MediumPurple
            Case 4
                Return System.Drawing.Color.Orchid
            Case 5
                Return System.Drawing.Color.Red
            Case 6
                Return System.Drawing.Color.DarkOrange
            Case 7
                Return System.Drawing.Color.SandyBrown
            Case 8
                Return System.Drawing.Color.Gold
            Case 9
                Return System.Drawing.Color.Yellow
            Case 10
                Return System.Drawing.Color.Khaki
            Case 11
                Return System.Drawing.Color.DarkKhaki
            Case 12
                Return System.Drawing.Color.SpringGreen
            Case 13
                Return System.Drawing.Color.Lime
            Case 14
                Return System.Drawing.Color.Aquamarine
            Case 15
                Return System.Drawing.Color.White
            Case 16
                Return System.Drawing.Color.Silver
        End Select
    End Function

    ''' <summary>
    ''' Same table as NextColour, but the counter is only read. A value outside 1 to 16 returns the
    ''' default Color.
    ''' </summary>
    Public Shared Function GetColour(ByRef MyColour As Short) As System.Drawing.Color
        Select Case MyColour
            Case 1
                Return System.Drawing.Color.RoyalBlue
            Case 2
                Return System.Drawing.Color.MediumSlateBlue
            Case 3
                Return System.Drawing.Color.MediumPurple
            Case 4
                Return System.Drawing.Color.Orchid
            Case 5
                Return System.Drawing.Color.Red
            Case 6
                Return System.Drawing.Color.DarkOrange
            Case 7
                Return System.Drawing.Color.SandyBrown
            Case 8
                Return System.Drawing.Color.Gold
            Case 9
                Return System.Drawing.Color.Yellow
            Case 10
                Return System.Drawing.Color.Khaki
            Case 11
                Return System.Drawing.Color.DarkKhaki
            Case 12
                Return System.Drawing.Color.SpringGreen
            Case 13
                Return System.Drawing.Color.Lime
            Case 14
                Return System.Drawing.Color.Aquamarine
            Case 15
                Return System.Drawing.Color.White
            Case 16
                Return System.Drawing.Color.Silver
        End Select
    End Function

    Public Shared Function CheckImage(ByRef MyImage As System.Windows.Forms.TextBox) As Boolean
        ' validates entries for image
        Dim MyAscii As Integer
        Dim MyTest As Boolean
        Dim MyCounter As Integer
        Dim MyText As String

        ' Starts as True, so an empty TextBox passes with no message.
        CheckImage = True 'else we exit early
        If Not MyImage.Text = "" Then
            ' A name of fewer than five characters cannot hold a name plus a four-character
            ' extension. This branch does not exit, but MyText stays empty, so the character loop
            ' adds no second message.
            If Len(MyImage.Text) < 5 Then
                MsgBox("Input is not a valid image name. Must end with one of the following extenstions; .gif, .jpg, .bmp", MsgBoxStyle.OKOnly, gvMsgHeader)
                CheckImage = False
            ElseIf Not Right(MyImage.Text, 4) = ".jpg" And
                   Not Right(MyImage.Text, 4) = ".gif" And
                   Not Right(MyImage.Text, 4) = ".bmp" Then
                MsgBox("Input is not a valid image name. Must end with one of the following extenstions; .gif, .jpg, .bmp", MsgBoxStyle.OKOnly, gvMsgHeader)
                CheckImage = False
                Exit Function
            Else
                ' Drops the four-character extension, so only the base name is scanned below.
                MyText = Mid(MyImage.Text, 1, Len(MyImage.Text) - 4)
            End If
            MyCounter = 1
            MyTest = True
            Do While MyCounter <= Len(MyText) And MyTest = True
                MyAscii = Asc(Mid(MyText, MyCounter, 1))
                ' And binds tighter than Or, so this accepts only ASCII digits (48 to 57),
                ' capitals (65 to 90) and lower case (97 to 122). For "my_pic.jpg", the underscore
                ' (95) fails and the loop stops at that character.
                If MyAscii < 48 Or MyAscii > 57 And MyAscii < 65 Or MyAscii > 90 And MyAscii < 97 Or MyAscii > 122 Then MyTest = False
                MyCounter = MyCounter + 1
            Loop
            If Not MyTest Then
                MsgBox("Image name contains invalid characters.", MsgBoxStyle.OKOnly, gvMsgHeader)
                CheckImage = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Needs the exact shape of four digits, dash, two digits, dash, two digits. The length must be
    ''' 10, with dashes at 1-based positions 5 and 8, before IsDate checks that the date exists.
    ''' </summary>
    Public Shared Function IsADate(ByVal myString) As Boolean

        If Len(myString) <> 10 Then
            IsADate = False
        ElseIf Mid(myString, 5, 1) <> "-" Then
            IsADate = False
        ElseIf Mid(myString, 8, 1) <> "-" Then
            IsADate = False
        ElseIf Not IsDate(myString) Then
            IsADate = False
        Else
            IsADate = True
        End If
    End Function

End Class

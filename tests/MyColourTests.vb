''' <summary>
''' NextColour advances a ByRef Short counter from 0 and returns RoyalBlue with the counter at 1.
''' For steps 2 to 16 the counter equals the step and the colour equals GetColour of it. Step 16 is
''' Silver, and the next call wraps back to RoyalBlue and 1. IsADate needs the yyyy-mm-dd shape and
''' a real day, so 2024-02-29 passes and 2023-02-29 fails. The CheckImage helper closes every open
''' form on a 50 ms timer, copying OpenForms first because closing changes it. An empty name and
''' photo1.jpg pass silently, while photo.JPG, my_photo.gif and .bmp each fail with one box
''' captioned gvMsgHeader.
''' </summary>
Public Class MyColourTests
    <Fact>
    Public Sub NextColourWrapsAndMatchesGetColour()
        Dim MyCounter As Short = 0
        Assert.Equal(Color.RoyalBlue, MyColour.NextColour(MyCounter))
        Assert.Equal(1S, MyCounter)
        For MyStep As Integer = 2 To 16
            Dim MyNext As Color = MyColour.NextColour(MyCounter)
            Assert.Equal(CShort(MyStep), MyCounter)
            Assert.Equal(MyColour.GetColour(MyCounter), MyNext)
        Next
        Assert.Equal(Color.Silver, MyColour.GetColour(MyCounter))
        Assert.Equal(Color.RoyalBlue, MyColour.NextColour(MyCounter))
        Assert.Equal(1S, MyCounter)
    End Sub

    <Fact>
    Public Sub IsADateNeedsTheShapeAndARealDay()
        Assert.True(MyColour.IsADate("2024-02-29"))
        Assert.False(MyColour.IsADate("2023-02-29"))
        Assert.False(MyColour.IsADate("2024/02/29"))
        Assert.False(MyColour.IsADate("24-02-2029"))
    End Sub

    ' Runs CheckImage on the text and returns the captions of the message boxes it showed.
    Private Function CheckImage(ByVal MyText As String, ByRef MyCaptions As List(Of String)) As Boolean
        Dim MyBox As New System.Windows.Forms.TextBox With {.Text = MyText}
        Dim MyShown As New List(Of String)
        Dim MyTimer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler MyTimer.Tick,
            Sub()
                For Each MyForm As System.Windows.Forms.Form In New List(Of System.Windows.Forms.Form)(System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form))
                    MyShown.Add(MyForm.Text)
                    MyForm.Close()
                Next
            End Sub
        MyTimer.Start()
        CheckImage = MyColour.CheckImage(MyBox)
        MyTimer.Stop()
        MyCaptions = MyShown
    End Function

    <Fact>
    Public Sub CheckImageWarnsOnceForEachBadName()
        Dim MyCaptions As List(Of String) = Nothing
        Assert.True(CheckImage("", MyCaptions))
        Assert.Empty(MyCaptions)
        Assert.True(CheckImage("photo1.jpg", MyCaptions))
        Assert.Empty(MyCaptions)
        For Each MyBadName As String In {"photo.JPG", "my_photo.gif", ".bmp"}
            Assert.False(CheckImage(MyBadName, MyCaptions))
            Assert.Equal({gvMsgHeader}, MyCaptions)
        Next
    End Sub
End Class

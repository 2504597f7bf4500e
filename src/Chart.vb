''' <summary>
''' Draws on a fixed pixel layout: the plot runs from x 20 to 230, with the baseline at y 170 and
''' the top at y 10.
''' </summary>
Public Class Chart
    ''' <summary>
    ''' Call this before drawing data, because the background fill would cover anything painted
    ''' earlier.
    ''' </summary>
    Public Shared Sub XYSetup(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal MyBackGround As Boolean)

        Dim MyBrushBlack As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim MyBrushBack As New System.Drawing.SolidBrush(System.Drawing.Color.LightSkyBlue)
        Dim MyPenBlack As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim MyPenWhite As New System.Drawing.Pen(System.Drawing.Color.White)
        Dim MyLoop1 As Short
        Dim MyLetter As Short
        ' This relies on implicit conversion. 100 is stored as "100", and the -= below converts to
        ' a number and back, giving labels 100, 75, 50, 25 and 0.
        Dim MyString As String = 100
        Dim MyMark As String = "ABCDEFGHIJ"
        Dim MyFont As New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
        ' draw XY axis
        e.Graphics.DrawLine(MyPenBlack, 20, 170, 230, 170)
        e.Graphics.DrawLine(MyPenBlack, 20, 170, 20, 10)
        ' draw y axis scales
        ' draw numbers on the left
        For MyLoop1 = 10 To 200 Step 40
            ' Ticks fall at y 10, 50, 90, 130 and 170. The next step, 210, is past the limit, so
            ' there are five.
            e.Graphics.DrawLine(MyPenBlack, 17, MyLoop1, 20, MyLoop1)
            ' draw string value = hundred and decrement 25 point each time
            ' position starts at 5
            e.Graphics.DrawString(MyString, MyFont, MyBrushBlack, 2, MyLoop1 - 5)
            ' decrement value on left y scale
            MyString -= 25
        Next
        ' MyLetter picks the letters A to J for the ten ticks at x 30 to 210. These are also the x
        ' positions of the ten data columns.
        MyLetter = 0
        ' draw x axis scales
        For MyLoop1 = 30 To 210 Step 20
            MyLetter += 1
            e.Graphics.DrawLine(MyPenBlack, MyLoop1, 170, MyLoop1, 172)
            ' draw Letter on the bottom
            e.Graphics.DrawString(Mid(MyMark, MyLetter, 1), MyFont, MyBrushBlack, MyLoop1 - 2, 174)
        Next
        ' The fill starts at x 21 and ends at y 169, so it leaves the axis lines uncovered. The
        ' gridlines at 50, 90 and 130 line up with the 75, 50 and 25 ticks.
        If MyBackGround Then
            ' fill graph area
            e.Graphics.FillRectangle(MyBrushBack, 21, 10, 210, 160)
            ' draw horizontal gridlines	
            e.Graphics.DrawLine(MyPenWhite, 21, 50, 230, 50)
            e.Graphics.DrawLine(MyPenWhite, 21, 90, 230, 90)
            e.Graphics.DrawLine(MyPenWhite, 21, 130, 230, 130)
        End If
        MyBrushBlack.Dispose()
        MyBrushBack.Dispose()
        MyPenBlack.Dispose()
        MyPenWhite.Dispose()
        MyFont.Dispose()
    End Sub
    ''' <summary>
    ''' The axis label 100 stands for the GetMaxScale value. A series gets a swatch only when it is
    ''' shown and gvReport2 has an entry for it. Red and blue match the plot colours.
    ''' </summary>
    Public Shared Sub XYKey(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal MyShow1 As Boolean, ByVal MyShow2 As Boolean)
        Dim MyBrushBlack As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim MyBrushRed As New System.Drawing.SolidBrush(System.Drawing.Color.Red)
        Dim MyBrushBlue As New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
        Dim MyPencil As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim MyFont As New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
        Dim MyX As String
        ' draw Key for x axis
        MyX = GetMaxScale(MyShow1, MyShow2)
        e.Graphics.DrawString("x scale 100 = " & MyX, MyFont, MyBrushBlack, 10, 190)
        If Not gvReport2(1) = "" And MyShow1 Then
            e.Graphics.DrawRectangle(MyPencil, 10, 210, 20, 10)
            ' The fill sits one pixel inside the outline so the black border stays visible.
            e.Graphics.FillRectangle(MyBrushRed, 11, 211, 19, 9)
            e.Graphics.DrawString(gvReport3(1), MyFont, MyBrushBlack, 40, 210)
        End If
        If Not gvReport2(2) = "" And MyShow2 Then
            e.Graphics.DrawRectangle(MyPencil, 10, 230, 20, 10)
            e.Graphics.FillRectangle(MyBrushBlue, 11, 231, 19, 9)
            e.Graphics.DrawString(gvReport3(2), MyFont, MyBrushBlack, 40, 230)
        End If
        MyBrushBlack.Dispose()
        MyBrushRed.Dispose()
        MyBrushBlue.Dispose()
        MyPencil.Dispose()
        MyFont.Dispose()
    End Sub

    ''' <summary>
    ''' Plots series 1 in red and series 2 in blue from gvReport1(series, column), with columns 1 to
    ''' 10. Zero values count as missing and are neither plotted nor joined.
    ''' </summary>
    Public Shared Sub MapValues_Line(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal MyShow1 As Boolean, ByVal MyShow2 As Boolean)
        Dim MyDot As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim MyPencil As New System.Drawing.Pen(System.Drawing.Color.Red)
        Dim MyPencil2 As New System.Drawing.Pen(System.Drawing.Color.Blue)
        Dim MyZeroX As Integer = 21
        Dim MyZeroY As Integer = 169
        Dim MyPosY As Long = 0
        Dim MyPosY2 As Long = 0
        Dim MyPosY3 As Long = 0
        Dim MyScale As Long = 0
        Dim MyLoop As Short
        ' calculate scale per unit if not always 100 !!!
        MyScale = GetMaxScale(MyShow1, MyShow2)
        ' If every value is zero, MyScale is 0, but no division is reached because zero values are
        ' skipped.
        If MyShow1 Then
            ' draw first line
            ' join first value to zero - 0,row 1
            If gvReport1(1, 1) <> 0 Then
                ' The height above the baseline is value * 161 / MyScale, so the largest value
                ' reaches about 87% of the plot. Example: a maximum of 200 gives MyScale 230, and
                ' 200 becomes 140, drawn at y 30.
                MyPosY = (gvReport1(1, 1) * 161) / MyScale
                ' Any nonzero value is lifted to at least one pixel so it stays above the axis.
                If MyPosY < 1 Then MyPosY = 1
                ' Joins the origin to column 1 at x 30.
                e.Graphics.DrawLine(MyPencil, MyZeroX, MyZeroY, MyZeroX + 9, 170 - MyPosY)
            End If
            ' loop through values 2 - 10
            ' join up first red value with second red value
            For MyLoop = 2 To 10
                ' get pos for first point
                If gvReport1(1, MyLoop) <> 0 Then
                    ' MyPosY2 keeps the previous drawn height as the start of the segment. Column
                    ' n sits at x 20n + 10, matching the tick for its letter.
                    MyPosY2 = MyPosY
                    MyPosY = (gvReport1(1, MyLoop) * 161) / MyScale
                    If MyPosY < 1 Then MyPosY = 1
                    ' draw line to connect points; a missing previous column leaves a gap
                    If gvReport1(1, MyLoop - 1) <> 0 Then e.Graphics.DrawLine(MyPencil, (20 * (MyLoop - 1)) + MyZeroX - 11, 170 - MyPosY2, (20 * MyLoop) + MyZeroX - 11, 170 - MyPosY)
                End If
            Next
        End If
        If MyShow2 Then
            ' draw second line
            ' join first value to zero - 0,row 2
            If gvReport1(2, 1) <> 0 Then
                MyPosY3 = (gvReport1(2, 1) * 161) / MyScale
                If MyPosY3 < 1 Then MyPosY3 = 1
                e.Graphics.DrawLine(MyPencil2, MyZeroX, MyZeroY, MyZeroX + 9, 170 - MyPosY3)
            End If
            ' loop through values 2 - 10
            ' join up first blue value with second blue value
            For MyLoop = 2 To 10
                If gvReport1(2, MyLoop) <> 0 Then
                    ' get pos for first point
                    MyPosY2 = MyPosY3
                    MyPosY3 = (gvReport1(2, MyLoop) * 161) / MyScale
                    If MyPosY3 < 1 Then MyPosY3 = 1
                    ' draw line to connect points; a missing previous column leaves a gap
                    If gvReport1(2, MyLoop - 1) <> 0 Then e.Graphics.DrawLine(MyPencil2, (20 * (MyLoop - 1)) + MyZeroX - 11, 170 - MyPosY2, (20 * MyLoop) + MyZeroX - 11, 170 - MyPosY3)
                End If
            Next
        End If
        ' draw dots for blue and red values
        For MyLoop = 1 To 10
            ' The dots are drawn after both lines so they sit on top. Each 3 by 3 ellipse hangs to
            ' the right of and below its point.
            If MyShow1 Then
                If gvReport1(1, MyLoop) <> 0 Then
                    ' get position pos for point
                    MyPosY = (gvReport1(1, MyLoop) * 161) / MyScale
                    If MyPosY < 1 Then MyPosY = 1
                    e.Graphics.FillEllipse(MyDot, (20 * MyLoop) + MyZeroX - 11, 170 - MyPosY, 3, 3)
                End If
            End If
            If MyShow2 Then
                If gvReport1(2, MyLoop) <> 0 Then
                    MyPosY2 = (gvReport1(2, MyLoop) * 161) / MyScale
                    If MyPosY2 < 1 Then MyPosY2 = 1
                    e.Graphics.FillEllipse(MyDot, (20 * MyLoop) + MyZeroX - 11, 170 - MyPosY2, 3, 3)
                End If
            End If
        Next
        MyDot.Dispose()
        MyPencil.Dispose()
        MyPencil2.Dispose()
    End Sub

    ''' <summary>
    ''' For column n, the red bar is at x 20n and the blue bar at 20n + 5, both 13 wide, so they
    ''' overlap. Red is drawn second and covers the left part of blue.
    ''' </summary>
    Public Shared Sub MapValues_Bar(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal MyShow1 As Boolean, ByVal MyShow2 As Boolean)
        Dim MyBrushRed As New System.Drawing.SolidBrush(System.Drawing.Color.Red)
        Dim MyBrushBlue As New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
        Dim MyPencil As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim MyLoop As Short
        Dim MyPosY1 As Long
        Dim MyPosY2 As Long
        Dim MyScale As Long = 0
        ' calculate scale per unit if not always 100 !!!
        MyScale = GetMaxScale(MyShow1, MyShow2)
        ' draw bar graph
        For MyLoop = 1 To 10
            If MyShow2 Then
                If gvReport1(2, MyLoop) <> 0 Then
                    ' The value is scaled to a whole percentage of MyScale first and then to
                    ' pixels, so it is rounded twice. Example: 200 of 230 becomes 87, then
                    ' Int(140.07) is 140.
                    MyPosY2 = (gvReport1(2, MyLoop) * 100) / MyScale
                    If MyPosY2 < 1 Then MyPosY2 = 1
                    e.Graphics.DrawRectangle(MyPencil, (20 * MyLoop) + 5, 170 - CInt(Int(MyPosY2 * 161 / 100)), 13, CInt(Int(MyPosY2 * 161 / 100)))
                    ' The fill is inset one pixel inside the outline, so a one-pixel bar gets no
                    ' fill.
                    e.Graphics.FillRectangle(MyBrushBlue, (20 * MyLoop) + 6, 170 - CInt(Int(MyPosY2 * 161 / 100)) + 1, 12, CInt(Int(MyPosY2 * 161 / 100)) - 1)
                End If
            End If
            If MyShow1 Then
                If gvReport1(1, MyLoop) <> 0 Then
                    MyPosY1 = (gvReport1(1, MyLoop) * 100) / MyScale
                    If MyPosY1 < 1 Then MyPosY1 = 1
                    e.Graphics.DrawRectangle(MyPencil, (20 * MyLoop), 170 - CInt(Int(MyPosY1 * 161 / 100)), 13, CInt(Int(MyPosY1 * 161 / 100)))
                    e.Graphics.FillRectangle(MyBrushRed, (20 * MyLoop) + 1, 170 - CInt(Int(MyPosY1 * 161 / 100)) + 1, 12, CInt(Int(MyPosY1 * 161 / 100)) - 1)
                End If
            End If
        Next
        MyBrushRed.Dispose()
        MyBrushBlue.Dispose()
        MyPencil.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the largest shown value in columns 1 to 10 plus 15% headroom, truncated. Example: a
    ''' maximum of 200 gives 230, and a maximum of 7 gives 8. MyMax starts at 0, so the result is 0
    ''' when nothing is shown or no value is positive.
    ''' </summary>
    Private Shared Function GetMaxScale(ByVal MyShow1 As Boolean, ByVal MyShow2 As Boolean) As Long
        Dim MyMax As Long
        Dim MyLoop As Short
        For MyLoop = 1 To 10
            If MyShow1 Then
                If gvReport1(1, MyLoop) > MyMax Then MyMax = gvReport1(1, MyLoop)
            End If
            If MyShow2 Then
                If gvReport1(2, MyLoop) > MyMax Then MyMax = gvReport1(2, MyLoop)
            End If
        Next

        Return MyMax + Int((MyMax * 15) / 100)
    End Function
End Class

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ChartTests
    ''' <summary>
    ''' Every Paint call draws onto this one 240 by 250 bitmap, the size of the example form, so the
    ''' assertions read whatever the last Chart call left.
    ''' </summary>
    Private ReadOnly MyBitmap As New Bitmap(240, 250)

    ''' <summary>
    ''' Clears to white first, so a second Paint in one test wipes the earlier drawing.
    ''' </summary>
    Private Function Paint() As System.Windows.Forms.PaintEventArgs
        Dim MyGraphics As Graphics = Graphics.FromImage(MyBitmap)
        MyGraphics.Clear(Color.White)
        Return New System.Windows.Forms.PaintEventArgs(MyGraphics, New Rectangle(0, 0, 240, 250))
    End Function

    ''' <summary>
    ''' Compares ARGB values because a Color read from a pixel does not equal a named Color such as
    ''' Color.Black, even when the channels match.
    ''' </summary>
    Private Function IsColour(ByVal x As Integer, ByVal y As Integer, ByVal MyColour As Color) As Boolean
        Return MyBitmap.GetPixel(x, y).ToArgb() = MyColour.ToArgb()
    End Function

    Private Function CountColour(ByVal MyColour As Color) As Integer
        Dim MyCount As Integer = 0
        For x As Integer = 0 To MyBitmap.Width - 1
            For y As Integer = 0 To MyBitmap.Height - 1
                If IsColour(x, y, MyColour) Then MyCount += 1
            Next
        Next
        Return MyCount
    End Function

    ''' <summary>
    ''' Writes all ten columns, padding with zero, so values another test left in the shared globals
    ''' cannot leak in.
    ''' </summary>
    Private Sub SetSeries(ByVal MySeries As Integer, ParamArray MyValues() As Long)
        For MyColumn As Integer = 1 To 10
            gvReport1(MySeries, MyColumn) = If(MyColumn <= MyValues.Length, MyValues(MyColumn - 1), 0)
        Next
    End Sub

    <Fact>
    Public Sub XYSetupDrawsAxesAndBackgroundOnlyWhenAsked()
        Chart.XYSetup(Paint(), False)
        ' Without the background only the axes are black: the baseline at y 170 and the vertical
        ' axis at x 20.
        Assert.True(IsColour(100, 170, Color.Black))
        Assert.True(IsColour(20, 100, Color.Black))
        Assert.True(IsColour(100, 100, Color.White))

        Chart.XYSetup(Paint(), True)
        Assert.True(IsColour(100, 100, Color.LightSkyBlue))
        Assert.True(IsColour(100, 90, Color.White))
        Assert.True(IsColour(100, 170, Color.Black))
    End Sub

    <Fact>
    Public Sub MapValues_LineDotsShownValuesAtTheirHeight()
        ' Scale 230: 200 is drawn 140 above the baseline, 100 is 70 above it.
        SetSeries(1, 200, 0, 100, 0, 0, 0, 0, 0, 100, 200)
        SetSeries(2, 400, 400)
        ' Only series 1 is shown, so its dots are black at x 31 and 71 for columns 1 and 3, and
        ' series 2's 400s leave no blue.
        Chart.MapValues_Line(Paint(), True, False)
        Assert.True(IsColour(31, 31, Color.Black))
        Assert.True(IsColour(71, 101, Color.Black))
        Assert.Equal(0, CountColour(Color.Blue))
        ' The zero in column 2 gets no dot at the baseline.
        Assert.False(IsColour(51, 169, Color.Black))
        ' Nor is column 3 joined across it: no red between columns 2 and 3.
        Assert.False(Enumerable.Range(0, 170).Any(Function(y) IsColour(60, y, Color.Red)))
        ' Column 10 is joined to column 9 like the others.
        Assert.True(IsColour(200, 65, Color.Red))
    End Sub

    <Fact>
    Public Sub MapValues_BarDrawsRedOverBlue()
        ' Scale 230: 200 becomes 87% and 140 pixels, 100 becomes 43% and 69 pixels.
        SetSeries(1, 200)
        SetSeries(2, 100)
        ' 200 becomes 140 pixels up from y 170, so the red starts at y 31. The blue bar at x 36
        ' tops out near y 101.
        Chart.MapValues_Bar(Paint(), True, True)
        Assert.True(IsColour(20, 30, Color.Black))
        Assert.True(IsColour(28, 31, Color.Red))
        Assert.False(IsColour(28, 29, Color.Red))
        Assert.True(IsColour(28, 150, Color.Red))
        Assert.True(IsColour(36, 102, Color.Blue))
        Assert.False(IsColour(36, 100, Color.Blue))
    End Sub

    <Fact>
    Public Sub XYKeyDrawsKeysOnlyForShownSeriesWithAnEntry()
        SetSeries(1, 200)
        gvReport2(1) = "first"
        gvReport2(2) = ""
        gvReport3(1) = "Red"
        ' Series 2 is shown, but its gvReport2 entry is empty, so only the red key is drawn.
        Chart.XYKey(Paint(), True, True)
        Assert.True(IsColour(15, 215, Color.Red))
        Assert.Equal(0, CountColour(Color.Blue))

        gvReport2(2) = "second"
        ' With both flags off no key is drawn, even though both entries are now set.
        Chart.XYKey(Paint(), False, False)
        Assert.Equal(0, CountColour(Color.Red))
        Assert.Equal(0, CountColour(Color.Blue))
    End Sub
End Class

''' <summary>
''' Paints a chart from the command line: line or bar, then series 1 and optionally series 2 as
''' up to ten numbers each, separated by commas. Example: bar 200,150,90 100,120
''' </summary>
Module ChartExample
    Private MyBars As Boolean
    Private MyShow(2) As Boolean

    Sub Main(ByVal args() As String)
        MyBars = args(0) = "bar"
        For MySeries As Integer = 1 To Math.Min(2, args.Length - 1)
            Dim MyValues() As String = args(MySeries).Split(","c)
            For MyColumn As Integer = 1 To Math.Min(10, MyValues.Length)
                gvReport1(MySeries, MyColumn) = CLng(MyValues(MyColumn - 1))
            Next
            gvReport2(MySeries) = args(MySeries)
            gvReport3(MySeries) = "Series " & MySeries
            MyShow(MySeries) = True
        Next
        Dim MyForm As New System.Windows.Forms.Form With {.Text = "Chart", .ClientSize = New System.Drawing.Size(240, 250), .BackColor = System.Drawing.Color.White}
        AddHandler MyForm.Paint, AddressOf PaintChart
        System.Windows.Forms.Application.Run(MyForm)
    End Sub

    Private Sub PaintChart(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Chart.XYSetup(e, True)
        If MyBars Then
            Chart.MapValues_Bar(e, MyShow(1), MyShow(2))
        Else
            Chart.MapValues_Line(e, MyShow(1), MyShow(2))
        End If
        Chart.XYKey(e, MyShow(1), MyShow(2))
    End Sub
End Module

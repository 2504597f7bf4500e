''' <summary>
''' The globals that the classes read. A caller fills the report arrays before painting a chart.
''' </summary>
Public Module GlobalVariables
    ' The numbers of series 1 and 2 over columns 1 to 10, read as gvReport1(series, column).
    Public gvReport1(2, 10) As Long
    ' One entry per series; Chart.XYKey draws a series' key only where its entry is not empty.
    Public gvReport2(2) As String
    ' The label of each series, drawn beside its key.
    Public gvReport3(2) As String
    ' The caption of the message boxes.
    Public gvMsgHeader As String = "dbmonger"
    ' The serial of an unregistered copy, written to dbm.xml when none is kept yet.
    Public Const gvSerialDemo As String = "DEMO"
End Module

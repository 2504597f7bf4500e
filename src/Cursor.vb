''' <summary>
''' Shows or clears the wait cursor through coredll.dll: ShowWaitCursor(True) loads the system wait
''' cursor and sets it, while False sets a zero handle, which removes the cursor.
''' </summary>
Public Class Cursor
    Public Declare Function LoadCursor Lib "coredll.dll" Alias "LoadCursor" (ByVal zeroValue As Integer, ByVal cursorID As Integer) As Integer
    Public Declare Function SetCursor Lib "coredll.dll" (ByVal cursorHandle As Integer) As Integer


    Public Sub New()
    End Sub

    Public Shared Sub ShowWaitCursor(ByVal bShowCursor As Boolean)
        Dim handle As Integer = 0
        Const IDC_WAIT As Integer = 32514
        If bShowCursor Then
            handle = LoadCursor(0, IDC_WAIT)
        End If
        SetCursor(handle)
    End Sub
End Class

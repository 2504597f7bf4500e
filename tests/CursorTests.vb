''' <summary>
''' Checks that ShowWaitCursor(True) leaves the cursor from LoadCursor(0, 32514) set and
''' ShowWaitCursor(False) leaves none, by comparing what SetCursor returns with the expected handle.
''' </summary>
Public Class CursorTests
    <Fact>
    Public Sub ShowWaitCursorSetsAndRemovesTheWaitCursor()
        Dim MyWait As Integer = Cursor.LoadCursor(0, 32514)
        Assert.NotEqual(0, MyWait)
        Cursor.ShowWaitCursor(True)
        Assert.Equal(MyWait, Cursor.SetCursor(MyWait))
        Cursor.ShowWaitCursor(False)
        Assert.Equal(0, Cursor.SetCursor(0))
    End Sub
End Class

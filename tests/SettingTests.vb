''' <summary>
''' xUnit builds a new instance for each test, so the constructor and Dispose delete
''' Setting.GetFileName's file around every test. Without the file, GetVersion writes and returns
''' gvSerialDemo, and a serial from WriteVersion is read back. A file whose only element is Other
''' gives Nothing.
''' </summary>
Public Class SettingTests
    Implements IDisposable

    Public Sub New()
        System.IO.File.Delete(Setting.GetFileName())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        System.IO.File.Delete(Setting.GetFileName())
    End Sub

    <Fact>
    Public Sub GetVersionWritesTheDemoSerialOnFirstUse()
        Assert.Equal(gvSerialDemo, Setting.GetVersion())
        Assert.Contains("product=""" & gvSerialDemo & """", System.IO.File.ReadAllText(Setting.GetFileName()))
        Assert.Equal(gvSerialDemo, Setting.GetVersion())
    End Sub

    <Fact>
    Public Sub GetVersionReadsTheWrittenSerial()
        Setting.WriteVersion("A1B2")
        Assert.Equal("A1B2", Setting.GetVersion())
    End Sub

    <Fact>
    Public Sub GetVersionWithoutIdGivesNothing()
        System.IO.File.WriteAllText(Setting.GetFileName(), "<?xml version=""1.0""?><Other product=""A1B2"" />")
        Assert.Null(Setting.GetVersion())
    End Sub
End Class

Imports System.IO
Imports Xunit

' A file whose download fails (errors ignored, the default) is offered again at the next check.
Public Class FailedDownloadTests
    Implements IDisposable

    Private ReadOnly updater As New UpdaterTests

    Public Sub Dispose() Implements IDisposable.Dispose
        updater.Dispose()
        File.Delete(Path.Combine(Application.StartupPath, "missing.txt"))
    End Sub

    <Fact>
    Public Sub AFileThatFailedIsOfferedAgain()
        updater.WriteSource("5.0", "", "missing.txt-1.0")
        updater.Click("btnCheckUpdate")
        Assert.Equal({"更新完成！"}, updater.Click("btnUpdate"))

        Assert.Empty(updater.Click("btnCheckUpdate"))
        Assert.True(updater.Find("btnUpdate").Enabled)
    End Sub
End Class

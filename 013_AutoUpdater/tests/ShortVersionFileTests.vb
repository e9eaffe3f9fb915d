Imports System.IO
Imports Xunit

' A version file without the process element (version and file list only) still gives a check.
Public Class ShortVersionFileTests
    Implements IDisposable

    Private ReadOnly updater As New UpdaterTests

    Public Sub Dispose() Implements IDisposable.Dispose
        updater.Dispose()
    End Sub

    <Fact>
    Public Sub AVersionFileWithoutTheProcessIsChecked()
        File.WriteAllText(Path.Combine(Configuration.ConfigurationManager.AppSettings("ToothFac"), "FileVersion.xml"),
                          "<?xml version=""1.0"" encoding=""utf-8""?><root><v><version>7.0</version><desc>d</desc></v><files><f>newfile.txt-1.0</f></files></root>")

        Assert.Empty(updater.Click("btnCheckUpdate"))
        Assert.True(updater.Find("btnUpdate").Enabled)
    End Sub
End Class

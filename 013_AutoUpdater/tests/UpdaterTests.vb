Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Xunit

' Drives the updater's window as a user would: the update source is the folder that the test's App.config names.
Public Class UpdaterTests
    Implements IDisposable

    ''' <summary>
    ''' The update source folder is named by the ToothFac key. FileVersion.xml and the files to
    ''' fetch are written there.
    ''' </summary>
    Private ReadOnly source As String = Configuration.ConfigurationManager.AppSettings("ToothFac")
    ''' <summary>
    ''' The runner is listed at its own file version, so it acts as an already-current file that
    ''' must not be offered.
    ''' </summary>
    Private ReadOnly runner As String = Path.Combine(Application.StartupPath, "xunit.console.exe")
    ''' <summary>
    ''' A new form is made for each test. The constructor shows it and Dispose closes it.
    ''' </summary>
    Private ReadOnly form As New frmMain

    Public Sub New()
        Directory.CreateDirectory(source)
        ' The log is removed before and after each test, so LoggedVersion reads only what this
        ' test's check or update wrote.
        File.Delete(Path.Combine(Application.StartupPath, "UpdateLog.xml"))
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        File.Delete(Path.Combine(Application.StartupPath, "UpdateLog.xml"))
        ' Removes files the tests may have fetched into the program folder.
        File.Delete(Path.Combine(Application.StartupPath, "newfile.txt"))
        File.Delete(Path.Combine(Application.StartupPath, "missing.txt"))
    End Sub

    ''' <summary>
    ''' Each file is given as "name-version" in its own f element, next to the version and
    ''' description. The p element is always written here, and only the last test writes a file
    ''' without it.
    ''' </summary>
    Private Sub WriteSource(ByVal version As String, ByVal desc As String, ByVal ParamArray files() As String)
        Dim list As String = ""
        For Each f As String In files
            ' Names are inserted unescaped, so they must be valid XML text.
            list &= "<f>" & f & "</f>"
        Next
        File.WriteAllText(Path.Combine(source, "FileVersion.xml"), "<?xml version=""1.0"" encoding=""utf-8""?><root><v><version>" &
                          version & "</version><desc>" & desc & "</desc></v><files>" & list & "</files><p>Dentist.exe</p></root>")
    End Sub

    Private Function Find(ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    ' Clicks a button and answers every message box it shows with OK; returns their texts.
    Private Function Click(ByVal name As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim boxType As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic)
        ' Ticks run on the UI thread during the modal box. Each tick closes at most one box and
        ' records its text.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType() Is boxType Then
                                       texts.Add(CStr(boxType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        CType(Find(name), Button).PerformClick()
        t.Stop()
        Return texts
    End Function

    Private Function LoggedVersion() As String
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(Application.StartupPath, "UpdateLog.xml"))
        ' Returns the text of the first child of the log's root. Load throws if no log was
        ' written.
        Return doc.DocumentElement.ChildNodes(0).InnerText
    End Function

    <Fact>
    Public Sub CheckListsTheNewerFilesAndUpdateFetchesThemAndLogsTheVersion()
        File.WriteAllText(Path.Combine(source, "newfile.txt"), "new")
        ' newfile.txt is missing from the program folder and the runner is at its current version,
        ' so only newfile.txt should count as newer.
        WriteSource("2.0", "fixes", "newfile.txt-1.0", "xunit.console.exe-" & FileVersionInfo.GetVersionInfo(runner).FileVersion)

        ' A check that finds newer files shows no box, enables the update button and shows the
        ' description.
        Assert.Empty(Click("btnCheckUpdate"))
        Assert.True(Find("btnUpdate").Enabled)
        Assert.Equal("fixes", Find("TextBox1").Text)

        Assert.Equal({"更新完成！"}, Click("btnUpdate"))
        ' A maximum of 1 shows that only newfile.txt was counted, not the runner.
        Assert.Equal(1, CType(Find("ProgressBar1"), ProgressBar).Maximum)
        Assert.Equal("new", File.ReadAllText(Path.Combine(Application.StartupPath, "newfile.txt")))
        Assert.Equal("2.0", LoggedVersion())
    End Sub

    <Fact>
    Public Sub NothingNewerIsAlreadyTheNewest()
        ' Only the runner is listed, at its current version, so nothing is newer. The version is
        ' still logged, even without an update.
        WriteSource("3.0", "", "xunit.console.exe-" & FileVersionInfo.GetVersionInfo(runner).FileVersion)

        Assert.Equal({"当前版本已是最新版本！"}, Click("btnCheckUpdate"))
        Assert.False(Find("btnUpdate").Enabled)
        Assert.Equal("3.0", LoggedVersion())
    End Sub

    <Fact>
    Public Sub AFileOutsideTheProgramFolderIsRefused()
        ' The listed path leads out of the program folder. The same relative path is created
        ' beside the source so that a copy exists to fetch.
        WriteSource("4.0", "", "../outside.txt-1.0")
        File.WriteAllText(Path.Combine(source, "../outside.txt"), "x")
        Click("btnCheckUpdate")
        ' Ignoring errors is turned off, so the refusal must appear as the first message box.
        CType(Find("chkIgnoreException"), CheckBox).Checked = False

        Dim texts As List(Of String) = Click("btnUpdate")

        Assert.Equal("文件路径无效：../outside.txt", texts(0))
        ' Nothing may be written at the path outside the program folder.
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "../outside.txt")))
    End Sub

    ' A file whose download fails (errors ignored, the default) is offered again at the next check.
    <Fact>
    Public Sub AFileThatFailedIsOfferedAgain()
        ' missing.txt is listed but absent from the source, so fetching it fails. With errors
        ' ignored, the update still reports completion.
        WriteSource("5.0", "", "missing.txt-1.0")
        Click("btnCheckUpdate")
        Assert.Equal({"更新完成！"}, Click("btnUpdate"))

        ' The failed file is offered again: the check shows no box and the update button is
        ' enabled.
        Assert.Empty(Click("btnCheckUpdate"))
        Assert.True(Find("btnUpdate").Enabled)
    End Sub

    ' Switching the product after a check asks for a new check before an update; that check allows it again.
    <Fact>
    Public Sub SwitchingTheProductNeedsANewCheck()
        WriteSource("6.0", "", "newfile.txt-1.0")
        Click("btnCheckUpdate")
        Assert.True(Find("btnUpdate").Enabled)

        ' Switching the product must disable the update until the next check.
        CType(Find("rdoDentist"), RadioButton).Checked = True
        Assert.False(Find("btnUpdate").Enabled)

        CType(Find("rdoToothfac"), RadioButton).Checked = True
        Assert.Empty(Click("btnCheckUpdate"))
        Assert.True(Find("btnUpdate").Enabled)
    End Sub

    ' A version file without the process element (version and file list only) still gives a check.
    <Fact>
    Public Sub AVersionFileWithoutTheProcessIsChecked()
        ' Written by hand, without the p element that WriteSource always adds.
        File.WriteAllText(Path.Combine(source, "FileVersion.xml"),
                          "<?xml version=""1.0"" encoding=""utf-8""?><root><v><version>7.0</version><desc>d</desc></v><files><f>newfile.txt-1.0</f></files></root>")

        Assert.Empty(Click("btnCheckUpdate"))
        Assert.True(Find("btnUpdate").Enabled)
    End Sub
End Class

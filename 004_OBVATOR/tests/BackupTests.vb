Imports System.IO

''' <summary>
''' 数据备份 (frmBackup): the backup button with the backup folder set on the form, for the SQL Server database and for
''' the Access one.
''' </summary>
<Collection("OBVATOR")>
Public Class BackupTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub SqlBackup_ThatFails_LeavesTheConnectionOnTheProgramsDatabase()
        ' The timeout is kept so the test can check it is unchanged after the failed backup and
        ' can put it back in Finally.
        Dim timeout As Integer = cnnGlobal.CommandTimeout
        Dim dir As String = "C:\bk" & sfx
        Try
            Using dlg As New Dialogs("OK"), frm As New frmBackup
                frm.Show()
                frm.lblDisplay.Text = dir
                ' The first click backs up into the suffixed folder. The single message asserted
                ' below must come from this click.
                frm.cmdBackup.PerformClick()
                '第二次的“文件夹”是刚做的备份文件，备份失败
                frm.lblDisplay.Text = dir & "\" & Today.ToString("yyyy-MM-dd") & ".bak"
                ' The second target is the .bak file the first click made, named after today's
                ' yyyy-MM-dd. That backup fails and must not add a message.
                frm.cmdBackup.PerformClick()
                Assert.Equal({"数据库备份完成"}, dlg.Texts)
            End Using
            ' db_name() must still be gDBName, so the failed backup did not leave the shared
            ' connection on another database.
            Assert.Equal(gDBName, CStr(cnnGlobal.Execute("select db_name()").Fields(0).Value))
            Assert.Equal(timeout, cnnGlobal.CommandTimeout)
        Finally
            ' The database and timeout are put back even if an assert failed, because later tests
            ' use the same connection.
            cnnGlobal.Execute("USE [" & gDBName & "]")
            cnnGlobal.CommandTimeout = timeout
        End Try
    End Sub

    <Fact>
    Public Sub AccessBackup_WithoutTheDatabaseFile_IsLogged()
        Dim log As String = Path.Combine(Application.StartupPath, "ErrLog.txt")
        ' Counts ErrLog.txt lines that hold "frmBackup" and "CBNBackupAccess" between tabs. A
        ' missing log file counts as 0.
        Dim count As Func(Of Integer) = Function() If(File.Exists(log), File.ReadAllLines(log).Count(Function(l) l.Contains(vbTab & "frmBackup" & vbTab & "CBNBackupAccess" & vbTab)), 0)
        Dim before As Integer = count()
        Dim kind As String = gDBKind
        ' gDBKind is global, so it is switched to ACCESS only for this click and restored in
        ' Finally.
        gDBKind = "ACCESS"
        Try
            Using dlg As New Dialogs(), frm As New frmBackup
                frm.Show()
                frm.lblDisplay.Text = Path.Combine(Path.GetTempPath(), "bk" & sfx)
                frm.cmdBackup.PerformClick()
                ' No message may be shown. The missing database file must show up only as one new
                ' log line, which is checked below.
                Assert.Empty(dlg.Texts)
            End Using
        Finally
            gDBKind = kind
        End Try
        Assert.Equal(before + 1, count())
    End Sub
End Class

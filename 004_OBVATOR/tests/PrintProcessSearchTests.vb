Imports System.IO
Imports System.Xml

''' <summary>
''' 流程打印 (frmPrintProcess), opened from the main window's menu with its steps set in set.xml: a search that finds
''' no step done leaves the grid empty, also after a search that found some.
''' </summary>
<Collection("OBVATOR")>
Public Class PrintProcessSearchTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    Private Shared Function DataRows(ByVal f As frmPrintProcess) As String()
        ' The 订单号 of every non-new row. & "" turns an empty cell into "".
        Return f.dgwList.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("订单号").Value & "")).ToArray()
    End Function

    <Fact>
    Public Sub PrintProcess_DayWithoutSteps_AfterADayWithSteps_ShowsNoRows()
        ' A day 97 days back, whose only step record is the one inserted below.
        Dim day As Date = Today.AddDays(-97), product As String = "流程冠" & sfx, dept As String = "流程车瓷" & sfx
        fx.Query("insert into Product (Name,Kind,IsInvalid) values (@p0,'流程类',0)", product)
        Dim did As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist) values (@p0,1,0)", dept)
        fx.Query("insert into DProduct (DID,PName) values (@p0,@p1)", did, product)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,IsCancel) values (@p0,'流程医院','医生','患者',@p1,@p1,0,0)", "PP1" & sfx, day)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,11,'A2',100)", mid, product)
        ' One finished, non-redo step by the department at 9:00 on the day. Its DProcedure and
        ' DName both hold the department name.
        fx.Query("insert into MProcedure (MID,DProcedure,DName,EName,STime,FTime,OTime,IsFinished,IsRedo) values (@p0,@p1,@p1,'甲',@p2,@p2,@p2,1,0)", mid, dept, day.AddHours(9))
        Dim file As String = Path.Combine(Application.StartupPath, "set.xml")
        Dim saved As String = IO.File.ReadAllText(file)
        Try
            Dim xml As New XmlDocument
            xml.Load(file)
            ' The set.xml node at this fixed position is given the department's ID before the
            ' window reads it on opening.
            xml.ChildNodes(1).ChildNodes(4).ChildNodes(15).InnerText = did.ToString()
            xml.Save(file)
            ' Opening inside the Try means set.xml is restored right after the window has read it,
            ' whether or not opening fails.
            fx.Main.mnuProcessPrint.PerformClick()
        Finally
            IO.File.WriteAllText(file, saved)
        End Try
        Dim f As frmPrintProcess = g_frmPrintProcess
        ' The first date kind is searched for one single day.
        f.cboDateKind.SelectedIndex = 0
        f.radOneDay.Checked = True
        f.dtpOneDay.Value = day
        Using dlg As New Dialogs()
            f.btnSearch.PerformClick()
            Assert.Equal({"PP1" & sfx}, DataRows(f))
            ' The next day has no step records.
            f.dtpOneDay.Value = day.AddDays(1)
            f.btnSearch.PerformClick()
            ' The empty search must show no message.
            Assert.Empty(dlg.Texts)
        End Using
        ' The grid must be emptied and must not keep the previous day's row.
        Assert.Empty(DataRows(f))
        f.Close()
    End Sub
End Class

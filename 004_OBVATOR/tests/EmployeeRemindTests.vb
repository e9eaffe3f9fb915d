Imports System.IO
Imports System.Xml

''' <summary>
''' 员工提醒 (frmEmpRemind): the remarks of the staff whose contract, health certificate or probation runs out, as the
''' list shows them and after an employee is opened from it (员工信息, frmEmploy) and closed again.
''' </summary>
<Collection("OBVATOR")>
Public Class EmployeeRemindTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>set.xml beside the program with the given "group/node" value, put back afterwards.</summary>
    Private NotInheritable Class SetXml
        Implements IDisposable
        Private ReadOnly file As String = Path.Combine(Application.StartupPath, "set.xml")
        Private ReadOnly saved As String = IO.File.ReadAllText(file)

        Public Sub New(ByVal node As String, ByVal value As String)
            Dim doc As New XmlDocument
            doc.Load(file)
            doc.DocumentElement.SelectSingleNode(node).InnerText = value
            doc.Save(file)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            IO.File.WriteAllText(file, saved)
        End Sub
    End Class

    <Fact>
    Public Sub EmpRemind_AContractDueWithinItsOwnLimit_KeepsItsRemarkAfterTheEmployeeIsOpened()
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked,CEndTime) values (@p0,@p1,'人事部','在职',@p2)", "ER" & sfx, "合同员工" & sfx, Today.AddDays(20))
        Using xml As New SetXml("Remind/Emp", "7/30/15")          'probation 7 days ahead, contract 30, health certificate 15
            fx.Main.mnuEmpRemind.PerformClick()
            Dim f As frmEmpRemind = g_frmEmpRemind
            Dim row As Integer = Enumerable.Range(1, f.msgResult.Rows - 1).First(Function(r) f.msgResult.get_TextMatrix(r, 1) = "ER" & sfx)
            Assert.Equal("合同即将到期。", f.msgResult.get_TextMatrix(row, 8))
            f.msgResult.Row = row
            Using dlg As New Dialogs()
                OnModal(Of frmEmploy)(Sub(w) w.Close(), Sub() Raise(f.msgResult, "OnDoubleClick", EventArgs.Empty))
                Assert.Empty(dlg.Texts)
            End Using
            Assert.Equal("合同即将到期。", f.msgResult.get_TextMatrix(row, 8))
            f.Close()
        End Using
    End Sub
End Class

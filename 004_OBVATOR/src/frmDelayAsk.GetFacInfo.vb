Imports System.Data.SqlClient

Partial Public Class frmDelayAsk
    Inherits System.Windows.Forms.Form

    '读取订单 MID 的资料、工序记录和询问记录
    Public Sub getFacInfo()
        ' Loads one order, the MID row of Mechanic, into the form with a single four-statement
        ' batch. The batch returns the order itself, its hospital's phone, the doctor's mobile and
        ' phone, and the question-and-answer rows of its latest open enquiry, landing in ds.Tables
        ' 0 to 3 in that order. Grid rows keep QuesID, AnserID and the detail ID so SaveAnswers
        ' can later tell inserts from updates, and ADID is reset here for the buttons to test.
        Dim ds As New DataSet
        ' SqlClient rejects a Provider keyword, so the OLE DB prefix is stripped from the shared
        ' connection string.
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            Dim ada As New SqlDataAdapter("select * from Mechanic where ID=@MID;" & _
                "select Isnull(Tel,'') from Hospital where Name=(select HName from Mechanic where ID=@MID);" & _
                "select Isnull(Mobile,''),Isnull(Phone,'') from Doctor where Name=(select DName from Mechanic where ID=@MID) and HID in (select ID from Hospital where Name=(select HName from Mechanic where ID=@MID));" & _
                "select d.ID,d.QuesID,d.AnserID,q.Content Ques,a.Content Anser,d.AnserTime from AskQuesDetail d left join AskQuesContent q on q.ID=d.QuesID left join AskQuesContent a on a.ID=d.AnserID " & _
                "where d.ADID=(select max(ID) from AskQues where MID=@MID and Isnull(AQState,0)=0) order by d.ID", conn)
            ada.SelectCommand.Parameters.AddWithValue("@MID", MID)
            ada.Fill(ds)
        End Using
        ' An unknown MID leaves every box and the grid showing their previous contents.
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        txtFactureNo.Text = dr("FactureNo") & ""
        txtBoxNo.Text = dr("BoxNo") & ""
        txtHName.Text = dr("HName") & ""
        txtDName.Text = dr("DName") & ""
        txtPName.Text = dr("PName") & ""
        txtDocRemark.Text = dr("Instruction") & ""
        txtRemark.Text = dr("Remark") & ""
        If Not IsDBNull(dr("AcceptDate")) Then dtpAcceptDate.Value = dr("AcceptDate")
        If Not IsDBNull(dr("DeliverDate")) Then dtpDeliverDate.Value = dr("DeliverDate")
        If ds.Tables(1).Rows.Count > 0 Then txtHTel.Text = ds.Tables(1).Rows(0)(0)
        If ds.Tables(2).Rows.Count > 0 Then
            txtDTel.Text = ds.Tables(2).Rows(0)(0)
            txtDPhone.Text = ds.Tables(2).Rows(0)(1)
        End If
        frmIncomingQC.ShowFnoDetail(dgvFnoDetail, MID)
        frmRedoInput.ShowProcedureDetail(dgvProcedureDetail, MID, False)
        '当前待问的问题和回复
        ADID = Val(ParFirst("select max(ID) from AskQues where MID=@p0 and Isnull(AQState,0)=0", MID))
        dgvAskAnswer.Rows.Clear()
        For Each drAsk As DataRow In ds.Tables(3).Rows
            Dim n As Integer = dgvAskAnswer.Rows.Add()
            With dgvAskAnswer.Rows(n)
                .Cells("问题").Value = drAsk("Ques") & ""
                .Cells("回复").Value = drAsk("Anser") & ""
                .Cells("回复时间").Value = drAsk("AnserTime") & ""
                .Cells("QuesID").Value = drAsk("QuesID")
                .Cells("AnserID").Value = drAsk("AnserID")
                .Cells("ID").Value = drAsk("ID")
            End With
        Next
    End Sub
End Class

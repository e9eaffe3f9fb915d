''' <summary>
''' Lets the user pick which of fifteen fixed captions to check, and stores the choice as one
''' slash-separated string under the "ColOrder"/"InterOuterDetailCol" node. On load, it clears the
''' tree and adds the captions in a fixed order, so node i matches caption i. It then checks each
''' caption found in the stored list. Saving joins the checked captions in tree order, for example
''' "订单号/医院", and sends one "ColOrder*InterOuterDetailCol*list" entry to SaveAllXml. The form shows
''' a success message and closes only when that call returns True.
''' </summary>
Public Class frmShowCol

    Private Sub frmShowCol_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer = 0
        '文件NODE排序不能乱
        Dim strUserCaption() As String = {"返工类型", "返工时间", "订单号", "医院", "医生", "患者", "盒号", "返工义齿", "数量", "收模时间", "发货时间", "原单号", "返工责任人", "返工原因", "返工备注"}
        Dim strTemp() As String

        strTemp = ReadTheOneXmlNode("ColOrder", "InterOuterDetailCol", "").Split("/"c)
        tvlst.Nodes.Clear()

        For i = 0 To strUserCaption.Length - 1
            tvlst.Nodes.Add(strUserCaption(i))
            If Array.IndexOf(strTemp, strUserCaption(i)) > -1 Then
                tvlst.Nodes.Item(i).Checked = True
            End If
        Next

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim alTemp As New ArrayList
        Dim strTemp As String = ""
        Dim i As Integer = 0

        For i = 0 To tvlst.Nodes.Count - 1
            If tvlst.Nodes(i).Checked Then
                If strTemp = "" Then
                    strTemp = tvlst.Nodes(i).Text
                Else
                    strTemp = strTemp & "/" & tvlst.Nodes(i).Text
                End If
            End If
        Next

        alTemp.Add("ColOrder" & "*" & "InterOuterDetailCol" & "*" & strTemp)
        If SaveAllXml(alTemp, "") = False Then
            Exit Sub
        Else
            showMSG("保存成功！", msgStyle.sysOK)
            Me.Close()
        End If
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class

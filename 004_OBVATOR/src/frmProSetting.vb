Imports System.Xml

'设置要打印的工序：勾选的工序ID串（逗号分隔）保存在本机 set.xml 第5组（Print）的第16项；文件其余内容原样保留
Public Class frmProSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents clbDept As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    ''' <summary>
    ''' Parallel to clbDept.Items: index i in the checked list maps to the department ID at
    ''' lstDeptID(i); both are filled together in Load.
    ''' </summary>
    Private lstDeptID As New ArrayList

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.clbDept = New System.Windows.Forms.CheckedListBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.clbDept.CheckOnClick = True
        Me.clbDept.Location = New System.Drawing.Point(12, 12)
        Me.clbDept.Name = "clbDept"
        Me.clbDept.Size = New System.Drawing.Size(240, 260)
        Me.cmdSave.Location = New System.Drawing.Point(96, 282)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 25)
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdClose.Location = New System.Drawing.Point(177, 282)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 25)
        Me.cmdClose.Text = "关闭(&C)"
        Me.ClientSize = New System.Drawing.Size(264, 318)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.clbDept, Me.cmdSave, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "打印工序设置"
        Me.ResumeLayout(False)
    End Sub

    Private Function GetSettingNode(ByVal xmlDoc As XmlDocument) As XmlNode
        ' The root of set.xml must have at least five child elements; the fifth is the Print
        ' group.
        Dim nodeGroup As XmlNode = xmlDoc.DocumentElement.SelectNodes("*")(4)
        ' Pads the group with placeholder elements so a sixteenth child always exists, e.g. a
        ' group of 13 gains PrintProcess13, PrintProcess14 and PrintProcess15.
        While nodeGroup.SelectNodes("*").Count < 16
            nodeGroup.AppendChild(xmlDoc.CreateElement("PrintProcess" & nodeGroup.SelectNodes("*").Count))
        End While
        Return nodeGroup.SelectNodes("*")(15)
    End Function

    Private Function LoadSetting() As XmlDocument
        ' PreserveWhitespace keeps the file's layout when it is saved back.
        Dim xmlDoc As New XmlDocument With {.PreserveWhitespace = True}
        xmlDoc.Load(Application.StartupPath & "\set.xml")
        Return xmlDoc
    End Function

    Private Sub frmProSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Empty text splits into a single empty string, which matches no ID, so no department
            ' starts checked.
            Dim lstChecked As New ArrayList(GetSettingNode(LoadSetting()).InnerText.Trim.Split(","c))
            Dim dt As DataTable = DataS("select ID,Name from Dept where Isnull(IsExist,0)<>1 order by DOrder")
            For Each dr As DataRow In dt.Rows
                lstDeptID.Add(dr("ID").ToString)
                clbDept.Items.Add(dr("Name") & "", lstChecked.Contains(dr("ID").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmProSetting", "frmProSetting_Load", ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim strID As String = ""
            ' CheckedIndices is ascending, so IDs are saved in display (DOrder) order, e.g.
            ' "3,7,12".
            For Each i As Integer In clbDept.CheckedIndices
                If strID <> "" Then strID &= ","
                strID &= lstDeptID(i)
            Next
            ' The file is reloaded and only the sixteenth node is changed; any placeholder
            ' elements added by GetSettingNode are saved too.
            Dim xmlDoc As XmlDocument = LoadSetting()
            GetSettingNode(xmlDoc).InnerText = strID
            xmlDoc.Save(Application.StartupPath & "\set.xml")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmProSetting", "cmdSave_Click", ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class

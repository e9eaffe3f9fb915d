' Lets the user pick server or client mode and enter a SQL Server host, database name, user and
' password, stored AES-encrypted in regedit.xml in the startup folder. Load and
' radClient_CheckedChanged decrypt the values from child nodes 8 to 11 of the document's second
' top-level node, and SaveBootResult encrypts them back into the same positions. In client mode
' the host and a "Client" marker in node 7 are written. In server mode the form hides and
' frmCreatDB opens modally with the database name and host before the file is saved. Picking the
' "自动检索" entry in the host box starts a network search that replaces the list with the SQL Server
' instances it finds.
Imports System.Data
Imports ADODB.Connection
Imports System.Data.Sql
Imports Microsoft.Win32
Public Class frmSOrC
    Private rkey As RegistryKey
    Private Sub frmSOrC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            pnlDBSetting.Visible = True
            Me.cboIP.Items.Clear()
            ' This placeholder entry is the value cboIP_SelectedValueChanged watches for to start
            ' the instance search.
            Me.cboIP.Items.Add("自动检索")
            ' Node positions are fixed, so a file with fewer entries under the second top-level
            ' node throws here and ends in the catch below.
            xmlInfo.Load(Application.StartupPath & "\regedit.xml")
            Dim st As New AES

            Me.cboIP.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(8).InnerText)
            Me.cboDBName.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(9).InnerText)
            Me.txtDBUser.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(10).InnerText)
            Me.txtDBUserPass.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(11).InnerText)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" _
                & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSOrC", "frmSOrC_Load", Err.Description)
        End Try

    End Sub

    Private Sub getSQLserverList(ByVal cb As ComboBox)

        ' The enumerator asks the network for visible SQL Server instances and returns one row per
        ' instance, so the table can be empty.
        Dim instance As SqlDataSourceEnumerator = SqlDataSourceEnumerator.Instance
        Dim table As DataTable = instance.GetDataSources

        cb.Items.Clear()
        For Each row As DataRow In table.Rows

            ' Default instances come back with an empty InstanceName and are listed as the bare
            ' server name. Named instances are listed as "server\instance".
            If row("InstanceName").ToString = String.Empty Then
                cb.Items.Add(row("ServerName").ToString)
            Else
                cb.Items.Add(row("ServerName").ToString & "\" & row("InstanceName").ToString)
            End If

        Next row

        ' If no instance is found, the placeholder is added back so the search can be started
        ' again.
        If cb.Items.Count > 0 Then
            cb.SelectedIndex = 0
        Else
            cb.Items.Add("自动检索")
        End If
    End Sub

    Private Sub radSever_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSever.CheckedChanged
        Try
            If Me.radSever.Checked Then
                Me.lblIP.Text = "本机IP："
                Me.cboIP.Enabled = False
                Me.lblRemind.Visible = True
                ' In server mode the host box shows getIP()'s result and is locked.
                Me.cboIP.Text = getIP()
            Else
                Me.lblIP.Text = "主机IP："
                Me.cboIP.Enabled = True
                Me.lblRemind.Visible = False

            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" _
               & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSOrC", "radSever_CheckedChanged", Err.Description)
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try

            SaveBootResult()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" _
               & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSOrC", "cmdOK_Click", Err.Description)
        End Try


    End Sub
    Private Function SaveBootResult()
        ' An empty or blank host stops the save before any global variable or the file is touched.
        If Trim(Me.cboIP.Text) = "" Then
            MsgBox("请输入正确的主机IP！您可以在安装服务端时记录下此处的数值。")

            Exit Function
        End If

        Dim st As New AES
        ' The globals are set before the file is written, so they stay changed even if a later
        ' step throws.
        gDBName = Me.cboDBName.Text
        gDBUserName = Me.txtDBUser.Text
        gDBPassword = Me.txtDBUserPass.Text
        ' The file is reloaded so the edits go into its current contents.
        xmlInfo.Load(Application.StartupPath & "\regedit.xml")

        xmlInfo.ChildNodes(1).ChildNodes(9).InnerText = st.Encrypt(Me.cboDBName.Text)
        xmlInfo.ChildNodes(1).ChildNodes(10).InnerText = st.Encrypt(Me.txtDBUser.Text)
        xmlInfo.ChildNodes(1).ChildNodes(11).InnerText = st.Encrypt(Me.txtDBUserPass.Text)

        ' Only client mode writes the host and mode marker. In server mode nodes 7 and 8 keep
        ' their stored values, and the host is passed to frmCreatDB instead.
        If Me.radClient.Checked Then
            xmlInfo.ChildNodes(1).ChildNodes(8).InnerText = st.Encrypt(Me.cboIP.Text)
            xmlInfo.ChildNodes(1).ChildNodes(7).InnerText = "Client"
        Else
            ' The form is hidden while the modal dialog runs, and the file is saved only after
            ' that dialog closes.
            Me.Visible = False
            Dim f As New frmCreatDB
            f.strDateName = Me.cboDBName.Text
            f.strSource = Me.cboIP.Text
            f.ShowDialog()
        End If

        xmlInfo.Save(Application.StartupPath & "\regedit.xml")
        Me.Close()
    End Function

    Private Sub cmdShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShow.Click
        Try
            ' The form grows to the panel's bottom edge plus a 36-pixel margin.
            Me.Height = pnlDBSetting.Top + pnlDBSetting.Height + 36
            pnlDBSetting.Visible = True
            Me.cmdShow.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtIP_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter runs the same save path as OK, but errors here are only shown, not logged.
                SaveBootResult()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub radClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radClient.CheckedChanged

        Try
            If Me.radClient.Checked Then

                xmlInfo.Load(Application.StartupPath & "\regedit.xml")
                Dim st As New AES
                Me.cboIP.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes.Item(8).InnerText)
                Me.cboDBName.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(9).InnerText)
                Me.txtDBUser.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(10).InnerText)
                Me.txtDBUserPass.Text = st.Decrypt(xmlInfo.ChildNodes(1).ChildNodes(11).InnerText)

                ' If the stored host is empty, the first list entry is selected instead. When that
                ' entry is the placeholder, this raises SelectedValueChanged and starts the
                ' search.
                If Me.cboIP.Text = "" Then
                    If Me.cboIP.Items.Count > 0 Then

                        Me.cboIP.SelectedIndex = 0

                    End If

                End If

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboIP_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIP.SelectedValueChanged

        Try
            ' The check is on Text, so typing the placeholder exactly also starts the search.
            If Me.cboIP.Text = "自动检索" Then
                getSQLserverList(Me.cboIP)
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
End Class

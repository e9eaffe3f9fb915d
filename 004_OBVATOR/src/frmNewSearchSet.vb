''' <summary>
''' Lets the user choose and order the columns used for order search and for order export, with one
''' ListView for each. On load, each list shows its saved column ids first, checked and in saved
''' order, followed by every other column unchecked. The Up/Down buttons reorder the selected rows,
''' and each Save button writes the checked rows' ids back in their current list order. The two
''' lists share no state, and the id arrays are filled and read only during load.
''' </summary>
Public Class frmNewSearchSet
    Private visableColumns() As String
    Private visableExportColumns() As String

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    Private Sub butUp_Order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp_Order.Click
        MoveUp(Me.lsvOrderHeadInfo)
    End Sub

    Private Sub butDown_Order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown_Order.Click
        MoveDown(Me.lsvOrderHeadInfo)
    End Sub
    Private Sub butUp_OrderExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp_OrderExport.Click
        MoveUp(Me.lsvOrderExportHeadInfo)
    End Sub

    Private Sub butDown_OrderExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown_OrderExport.Click
        MoveDown(Me.lsvOrderExportHeadInfo)
    End Sub
    ''' <summary>
    ''' Used by both Up buttons, so it acts only on the ListView passed in and keeps no state of its
    ''' own.
    ''' </summary>
    Public Sub MoveUp(ByVal myLV As ListView)
        If myLV.SelectedItems.Count > 0 Then
            Dim i As Integer
            Dim idx As Integer
            Dim itm As Object
            ' Selected items are handled top-down so each moves one slot up in turn; one
            ' already at index 0, or directly below a selected item that stayed, stays put.
            For i = 0 To myLV.SelectedItems.Count - 1
                itm = myLV.SelectedItems(i)
                idx = myLV.Items.IndexOf(itm)
                If idx > 0 AndAlso Not myLV.Items(idx - 1).Selected Then
                    myLV.Items.RemoveAt(idx)
                    idx -= 1
                    myLV.Items.Insert(idx, itm)
                    ' Re-selecting the reinserted item keeps it selected, so another click moves
                    ' the same rows further.
                    myLV.Items(idx).Selected = True
                End If
            Next
        End If

    End Sub

    Public Sub MoveDown(ByVal myLV As ListView)
        If myLV.SelectedItems.Count > 0 Then
            Dim i As Integer
            Dim idx As Integer
            Dim itm As Object
            ' Bottom-up, mirroring MoveUp, so each item moves one slot down in turn; an item
            ' already last, or directly above a selected item that stayed, stays put.
            For i = myLV.SelectedItems.Count - 1 To 0 Step -1
                itm = myLV.SelectedItems(i)
                idx = myLV.Items.IndexOf(itm)
                If idx < myLV.Items.Count - 1 AndAlso Not myLV.Items(idx + 1).Selected Then
                    myLV.Items.RemoveAt(idx)
                    idx += 1
                    myLV.Items.Insert(idx, itm)
                    myLV.Items(idx).Selected = True
                End If
            Next
        End If
    End Sub
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim configXml As DentalLibrary.current.ConfigXml = New DentalLibrary.current.ConfigXml("config.xml")
        ' Runs for both sections with "1, 2, 3" as the default before the Settings getters below
        ' read the saved ids.
        configXml.checkExist("OrderSearch", "visableColumns", "1, 2, 3")
        configXml.checkExist("OrderExport", "visableColumns", "1, 2, 3")

        ' Splitting on "," alone keeps any spaces, so "1, 2, 3" gives "1", " 2" and " 3". These
        ' strings become the rows' id subitems and are written back unchanged on save.
        Me.visableColumns = DentalLibrary.current.Settings.getOrderSearchSettings().Split(",")
        Me.visableExportColumns = DentalLibrary.current.Settings.getOrderExportSettings().Split(",")

        Dim i As Integer = 0
        Dim j As Integer = 0
        For i = 0 To Me.visableColumns.Length - 1
            ' Each saved id looks up its display text in columnInfoAll. The id itself goes into
            ' the second subitem, which is what the save handlers read.
            Dim itm As ListViewItem = New ListViewItem(DentalLibrary.order.OrderColumns.columnInfoAll(Me.visableColumns(i)).ToString)
            itm.SubItems.Add(Me.visableColumns(i))
            itm.Checked = True
            Me.lsvOrderHeadInfo.Items.Add(itm)
        Next

        For i = 0 To Me.visableExportColumns.Length - 1
            Dim itm As ListViewItem = New ListViewItem(DentalLibrary.order.OrderColumns.columnInfoAll(Me.visableExportColumns(i)).ToString)
            itm.SubItems.Add(Me.visableExportColumns(i))
            itm.Checked = True
            Me.lsvOrderExportHeadInfo.Items.Add(itm)
        Next

        ' Appends, unchecked, every columnAll index not already listed. Comparing the Integer i
        ' with a String id converts the id to a number, so " 2" matches 2. For example, with five
        ' columns and saved ids "1, 2, 3", indices 0 and 4 are appended.
        For i = 0 To DentalLibrary.order.OrderColumns.columnAll.Length - 1
            Dim displayThis As Boolean = True
            For j = 0 To Me.visableColumns.Length - 1
                If i = Me.visableColumns(j) Then
                    displayThis = False
                End If
            Next
            If displayThis Then
                Dim itm As ListViewItem = New ListViewItem(DentalLibrary.order.OrderColumns.columnAll(i).ToString)
                ' The index is stored as text in the same subitem slot as the saved ids, so saving
                ' treats both kinds of row alike.
                itm.SubItems.Add(i)
                Me.lsvOrderHeadInfo.Items.Add(itm)
            End If
        Next

        For i = 0 To DentalLibrary.order.OrderColumns.columnAll.Length - 1
            Dim displayThis As Boolean = True
            For j = 0 To Me.visableExportColumns.Length - 1
                If i = Me.visableExportColumns(j) Then
                    displayThis = False
                End If
            Next
            If displayThis Then
                Dim itm As ListViewItem = New ListViewItem(DentalLibrary.order.OrderColumns.columnAll(i).ToString)
                itm.SubItems.Add(i)
                Me.lsvOrderExportHeadInfo.Items.Add(itm)
            End If
        Next
    End Sub

    Private Sub butSaveSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveSetting.Click
        Dim i As Integer = 0
        Dim ids As String = ""
        ' Checked rows are read in their list order, so the order set with Up/Down becomes the
        ' saved column order, for example "4,1,".
        For i = 0 To Me.lsvOrderHeadInfo.CheckedItems.Count - 1
            ids = ids & Me.lsvOrderHeadInfo.CheckedItems(i).SubItems(1).Text & ","
        Next
        ' When nothing is checked, a message asks for at least one item and the setting is left
        ' unchanged.
        If ids = "" Then
            MessageBox.Show("至少要选择一项！")
        Else
            ' Drops the trailing comma, so "4,1," becomes "4,1".
            ids = ids.Substring(0, ids.Length - 1)
            DentalLibrary.current.Settings.setOrderSearchSettings(ids)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the search save handler, but reads the export list and writes the export setting.
    ''' </summary>
    Private Sub butSaveExportSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveExportSettings.Click
        Dim i As Integer = 0
        Dim ids As String = ""
        For i = 0 To Me.lsvOrderExportHeadInfo.CheckedItems.Count - 1
            ids = ids & Me.lsvOrderExportHeadInfo.CheckedItems(i).SubItems(1).Text & ","
        Next
        If ids = "" Then
            MessageBox.Show("至少要选择一项！")
        Else
            ids = ids.Substring(0, ids.Length - 1)
            DentalLibrary.current.Settings.setOrderExportSettings(ids)
        End If
    End Sub
End Class

''' <summary>
''' Shows the merchant's most recent passive redemptions, as fetched from the member web service, in
''' a read-only grid. On load the form styles the grid. It then builds the six typed columns of the
''' shared table and binds the table through a DataView. Last, it merges the service's first result
''' table into that shared table, so the grid fills through the binding. That order matters: columns
''' must exist before binding, header setup and the merge. Reset removes the selected row after a
''' confirmation, and Exit closes with OK.
''' </summary>
Public Class frmMbRdmPsvLastTns
    ''' <summary>
    ''' Backing table for the grid. InitListItem gives it its columns, and GetRdmPsvList fills its
    ''' rows by merge.
    ''' </summary>
    Dim lcdtList As New DataTable

    Private Sub btExit_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btExit.ClickButtonArea
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmMbRdmPsvLastTns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitListStyle()
        InitListItem()
        ' Runs last because the merge keeps only columns that the table already has.
        GetRdmPsvList()
    End Sub
    Private Sub frmMbRdmPsvLastTns_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub InitListStyle()
        Dim lcHdrStyle As DataGridViewCellStyle
        ' Copies the current header style and changes only its font, so the other header settings
        ' carry over when it is applied.
        lcHdrStyle = New DataGridViewCellStyle(dgLV.ColumnHeadersDefaultCellStyle)
        lcHdrStyle.Font = New Font(dgLV.DefaultCellStyle.Font.FontFamily, 9, FontStyle.Regular)
        dgLV.ColumnHeadersDefaultCellStyle.ApplyStyle(lcHdrStyle)

        ' Set properties of DataGridView for NO Users to Add, Edit, Delete
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgLV.AllowUserToResizeColumns = False
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.AllowUserToResizeRows = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        ' ReadOnly blocks in-place editing, whatever the edit mode below.
        dgLV.ReadOnly = True
        dgLV.ScrollBars = ScrollBars.Both
        dgLV.ColumnHeadersVisible = True
        dgLV.RowTemplate.Height = 40
        ' This alternating colour is replaced at the end of InitListItem, which gives the rows a
        ' light stripe.
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.Linen
        dgLV.RowsDefaultCellStyle.BackColor = Color.Linen
        dgLV.RowsDefaultCellStyle.ForeColor = Color.Black
        dgLV.AlternatingRowsDefaultCellStyle.ForeColor = Color.Black
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.BackgroundColor = Color.Linen
    End Sub

    Private Sub InitListItem()
        Dim dv As DataView
        ' The view wraps the table, so rows merged later reach the grid without rebinding.
        dv = New DataView(lcdtList)
        ' These names must match the service table's column names, or the merge leaves these
        ' columns empty.
        lcdtList.Columns.Add("mchtrdmpsvid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("mbinfNickName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("mbinfPhoneNumber", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("mchtrdmpsvItemName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("mchtrdmpsvTrnUserName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("mchtrdmpsvTrnDate", System.Type.GetType("System.DateTime"))
        dv.AllowNew = True
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False

        ' The lookups by field name rely on the columns generated when the data source was set.
        dgLV.Columns("mchtrdmpsvid").Visible = False
        ' Header text comes from mdGetLangString, keyed by the form's Name and the column name,
        ' with an English text passed alongside.
        dgLV.Columns("mbinfPhoneNumber").HeaderText = mdGetLangString(Name, "mbinfPhoneNumber", "Phone Number")
        dgLV.Columns("mbinfPhoneNumber").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mchtrdmpsvTrnUserName").HeaderText = mdGetLangString(Name, "mchtrdmpsvTrnUserName", "Attn")
        dgLV.Columns("mchtrdmpsvTrnUserName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mchtrdmpsvItemName").HeaderText = mdGetLangString(Name, "mchtrdmpsvItemName", "Item")
        dgLV.Columns("mchtrdmpsvItemName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mbinfNickName").HeaderText = mdGetLangString(Name, "mbinfNickName", "Name")
        dgLV.Columns("mbinfNickName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mchtrdmpsvTrnDate").HeaderText = mdGetLangString(Name, "mchtrdmpsvTrnDate", "Redeem Date")
        dgLV.Columns("mchtrdmpsvTrnDate").SortMode = DataGridViewColumnSortMode.NotSortable
        ' Shows only the 12-hour time, so 14:05 appears as 02:05 PM, and the date part is not
        ' displayed.
        dgLV.Columns("mchtrdmpsvTrnDate").DefaultCellStyle.Format = "hh:mm tt"
        dgLV.Columns("mchtrdmpsvTrnDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("mchtrdmpsvTrnDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub


    Private Sub GetRdmPsvList()
        Dim ds As DataSet
        Dim cdt As DataTable

        ' The merchant's last passive redemptions, from the member service.
        Dim wsvc As New MemberWebSvc.Service1
        ' The service address is taken from mdGetMemberWebSvcURL, which receives the proxy's
        ' default address.
        wsvc.Url = mdGetMemberWebSvcURL(wsvc.Url)
        ds = wsvc.MMGetMchtMbPtRdmPsvLastTns("0.0.0.0", clsCommon.GetMchtCode(), "")
        cdt = ds.Tables(0)

        ' The table has no primary key, so incoming rows are appended rather than matched. Service
        ' columns that the table lacks are dropped.
        lcdtList.Merge(cdt, False, MissingSchemaAction.Ignore)
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btReset_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btReset.ClickButtonArea

        ' Nothing happens unless the user confirms with OK.
        If dlgMsgBox.ShowMsg(Me, "Are you sure to Reset this item?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            If dgLV.SelectedRows.Count > 0 Then
                ' MultiSelect is off, so at most one row is selected. Removing a bound row also
                ' removes its row from the view's table.
                dgLV.Rows.RemoveAt(dgLV.SelectedRows.Item(0).Index)
            End If
        End If
    End Sub

End Class

' Modal dialog that lists the current branch's TRefLocal rows of type 1 as templates, so the user
' can pick one or delete one. On load it styles the grid, defines the columns of _dtList and binds
' the grid to it through a DataView, then fills the table from the database. OK saves the selected
' row's RefLocalName in the public _szSelName and closes with DialogResult.OK, and the caller
' reads that field afterwards.
Imports System.Windows.Forms
Public Class dlgUsrAccessTemplateSel
    ''' <summary>
    ''' Set only by OK_Button_Click, so it stays unset after Cancel and callers should check
    ''' DialogResult first.
    ''' </summary>
    Public _szSelName As String

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' With nothing selected the click is ignored and the dialog stays open.
        If Me.dgLV.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        _szSelName = Me.dgLV.SelectedRows(0).Cells("RefLocalName").Value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgUsrAccessTemplateSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "User Level Templete"
        mdEventLogging(Me, True)
        mdChgCulture(Me, GetType(dlgUsrAccessTemplateSel))

        ' The order matters: columns must exist before DispDetail merges data, because the merge
        ' discards any column the table lacks.
        InitListStyle()

        InitListItem()

        DispDetail()
    End Sub

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Full-row selection with MultiSelect off leaves at most one selected row, which is why OK
        ' and delete read index 0 only.
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    Private Sub InitListItem()
        ' The view wraps _dtList, so DispDetail's Clear and Merge show in the grid without
        ' rebinding.
        Dim dv As New DataView(_dtList)

        ' These columns are bound while AutoGenerateColumns is still on, so the grid creates a
        ' matching column for each (Mono's grid adds none for a column added after binding). The
        ' lookups by name below depend on that, and turning auto-generation off first would leave
        ' them missing.
        _dtList.Columns.Add("RefLocalid", GetType(System.Int32))
        _dtList.Columns.Add("RefLocalName", GetType(System.String))
        _dtList.Columns.Add("RefLocalValUInt641", GetType(System.Int64))
        _dtList.Columns.Add("RefLocalValUInt642", GetType(System.Int64))
        _dtList.Columns.Add("bchid", GetType(System.Int32))
        dgLV.DataSource = dv

        dgLV.AutoGenerateColumns = False
        dgLV.Columns("RefLocalid").Visible = False
        dgLV.Columns("RefLocalName").HeaderText = mdGetLangString(Me.Name, "TempleteName", "Templete Name")
        dgLV.Columns("RefLocalName").ReadOnly = True
        ' The two level-code columns are shown read-only only when the key code equals this fixed
        ' value, and are hidden otherwise.
        If clsKeyCode.GetKeyCode() = "pKhG54" Then
            dgLV.Columns("RefLocalValUInt641").HeaderText = "Level Code 1"
            dgLV.Columns("RefLocalValUInt641").ReadOnly = True
            dgLV.Columns("RefLocalValUInt642").HeaderText = "Level Code 2"
            dgLV.Columns("RefLocalValUInt642").ReadOnly = True
        Else
            dgLV.Columns("RefLocalValUInt641").Visible = False
            dgLV.Columns("RefLocalValUInt642").Visible = False
        End If
        dgLV.Columns("bchid").Visible = False

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(&HF9, &HF4, &HE8)
    End Sub

    ''' <summary>
    ''' Its schema is built once in InitListItem and its rows are refilled by DispDetail.
    ''' </summary>
    Dim _dtList As New DataTable
    Private Function DispDetail() As Boolean
        Dim _dtTmp As New DataTable
        Dim _szSQL As String
        _szSQL = " select * from TRefLocal where RefLocalType=1 and bchid=" & gnBchid & "; " & vbCrLf
        Call mdSQLFillData(_szSQL, _dtTmp, False, Nothing)

        ' Clear drops the rows but keeps the column schema.
        _dtList.Clear()

        ' With Ignore, query columns outside the five declared ones, such as RefLocalType, are
        ' dropped. No primary key is set, so the rows are appended.
        _dtList.Merge(_dtTmp, False, MissingSchemaAction.Ignore)
        Return True
    End Function

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If Me.dgLV.SelectedRows.Count = 0 Then Exit Sub
        If MsgBox("Are you sure to delete select record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The hidden RefLocalid column still carries the row's id for the delete.
            Dim _szReturn As String = "DELETE FROM TRefLocal WHERE RefLocalid=" + Me.dgLV.SelectedRows(0).Cells("RefLocalid").Value.ToString
            Call mdSqlComm.mdSQLTransEndRet(_szReturn, False)
            ' This runs only after the delete statement has been sent, so the grid matches the
            ' database without a reload.
            dgLV.Rows.Remove(Me.dgLV.SelectedRows(0))

        End If
    End Sub


End Class

''' <summary>
''' Shows branch records for the current branch with their last download and upload times in a
''' read-only grid, inside a dialog where the OK button is hidden. On load it styles the grid,
''' builds an empty five-column table bound through a view, then fills that table from TBchInfo. The
''' load order matters: the columns must exist before binding so the named grid columns can be
''' configured, and data is merged in last.
''' </summary>
Public Class dlgLastSyncDate
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Backing table for the grid; InitListItem fixes its columns and DispDetail fills it by
    ''' merging.
    ''' </summary>
    Private lcdtList As New DataTable

    Private Sub dlgLastSyncDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Last Sync Date"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgLastSyncDate))
        ' The dialog only displays data, so the OK button is hidden.
        OK_Button.Visible = False
        InitListStyle()
        InitListItem()
        DispDetail()
    End Sub

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.CellSelect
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
        Dim dtView As New DataView(lcdtList)
        lcdtList.Columns.Add("bchinfoid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoName", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoLastDownloadDate", Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("bchinfoLastUploadDate", Type.GetType("System.DateTime"))
        ' Binding generates one grid column per table column, so the lookups by name below only
        ' work because all five columns were added first.
        dgLV.DataSource = dtView
        ' Turned off after binding, so the generated columns stay and the headers and formats
        ' below apply to them.
        dgLV.AutoGenerateColumns = False
        dgLV.Columns("bchinfoid").Visible = False
        dgLV.Columns("bchinfoCode").HeaderText = "Branch Code"
        dgLV.Columns("bchinfoName").HeaderText = "Branch Name"
        dgLV.Columns("bchinfoLastDownloadDate").HeaderText = "Last Download Date"
        dgLV.Columns("bchinfoLastDownloadDate").DefaultCellStyle.Format = mdConst.gszDateTimeShortFormat
        dgLV.Columns("bchinfoLastUploadDate").HeaderText = "Last Upload Date"
        dgLV.Columns("bchinfoLastUploadDate").DefaultCellStyle.Format = mdConst.gszDateTimeShortFormat
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Function DispDetail() As Boolean
        Dim gRecDs As New DataSet
        ' Rows are limited to the branch in mdConst.gnBchid, exclude bchinfoid 9999 and are
        ' ordered by bchinfoid.
        mdSqlComm.mdSQLFillData(" Select * from TBchInfo where bchid=" & mdConst.gnBchid & " AND bchinfoid<>9999 order by bchinfoid ; " & vbCrLf, gRecDs, False, Nothing)
        ' MissingSchemaAction.Ignore keeps only the five defined columns and drops any other
        ' TBchInfo columns; with no primary key, calling this again would append the rows a second
        ' time.
        lcdtList.Merge(gRecDs.Tables(0), False, MissingSchemaAction.Ignore)
        clsLV.LVAutoColumn(dgLV)
        Return True
    End Function
End Class

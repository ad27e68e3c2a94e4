''' <summary>
''' Lets the user pick one cashier or end-of-day shift record and returns its machine name, opening
''' and closing batch numbers and times through the public output fields. On load the grid is
''' styled, columns are built on lcdtList and bound through a DataView, then DispDetail fills
''' lcdtList from the query chosen by _bEOD, so _bEOD must be set before showing. Users without the
''' history-sales right see only the current day-shifted period: no rows cancels, one row returns
''' automatically with OK. Otherwise OK copies the selected row and Cancel leaves the outputs unset.
''' </summary>
Public Class dlgRptChrSel
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Input set by the caller before the dialog loads; it picks the end-of-day query, the filter
    ''' form and whether the MachineName column is hidden.
    ''' </summary>
    Public _bEOD As Boolean = False
    Public _szMachineName As String ' OUTPUT
    Public _nBatchFrom As Integer   ' OUTPUT
    Public _dateBatchFrom As Date   ' OUTPUT
    Public _nBatchTo As Integer     ' OUTPUT
    Public _dateBatchTo As Date     ' OUTPUT

    ''' <summary>
    ''' Query results land here; the grid reads them through a DataView, so filling this table is
    ''' what makes rows appear.
    ''' </summary>
    Private lcdtList As New DataTable
    Private _bInit As Boolean = False

    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        ' With no selected row the click does nothing and the dialog stays open.
        If dgLV.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        _szMachineName = CStr(dgLV.SelectedRows(0).Cells("MachineName").Value)
        _nBatchFrom = CInt(dgLV.SelectedRows(0).Cells("chrtrnOpenBatch").Value)
        ' A null time goes through Nothing, so CDate yields Date's default value (1/1/0001) rather
        ' than failing.
        _dateBatchFrom = CDate(If((dgLV.SelectedRows(0).Cells("chrtrnOpenTime").Value Is DBNull.Value),
                               Nothing, dgLV.SelectedRows(0).Cells("chrtrnOpenTime").Value))

        ' A shift with no closing batch yet gives _nBatchTo = 0 and _dateBatchTo = 1/1/0001, which
        ' the caller receives as the "still open" values.
        _nBatchTo = CInt(If((dgLV.SelectedRows(0).Cells("chrtrnCloseBatch").Value Is DBNull.Value),
                            Nothing, dgLV.SelectedRows(0).Cells("chrtrnCloseBatch").Value))
        _dateBatchTo = CDate(If((dgLV.SelectedRows(0).Cells("chrtrnCloseTime").Value Is DBNull.Value),
                               Nothing, dgLV.SelectedRows(0).Cells("chrtrnCloseTime").Value))

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptChrSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Report Cashier Select"
        mdTools.mdChgCulture(Me, GetType(dlgRptChrSel))
        mdUtil.mdEventLogging(Me, True)

        ' Grid style is applied before columns exist; column-specific settings come later in
        ' InitListItem.
        InitListStyle(dgLV)

        InitListItem()
        ' DispDetail must follow InitListItem, since it fills the table the grid is already bound
        ' to and may close the dialog.
        DispDetail()
    End Sub

    Private Sub dlgRptChrSel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub InitListStyle(ByVal dgLV As System.Windows.Forms.DataGridView)
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False   '전체표를 위한 column shift를 없애고...
        dgLV.RowHeadersWidth = 15
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

        dgLV.AllowUserToResizeRows = True

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = False
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditProgrammatically
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False

        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
        dgLV.RowTemplate.Height = 50
        dgLV.RowTemplate.DefaultCellStyle.Font = New Font(Font.Name, 10)
        dgLV.ColumnHeadersDefaultCellStyle.Font = New Font(Font.Name, 10)

        dgLV.ColumnHeadersDefaultCellStyle.Padding = New Padding(5)
    End Sub

    Private Sub InitListItem()

        ' The view is created before the columns are added, but it reads the same table, so it
        ' sees them once they exist.
        Dim dvList = New DataView(lcdtList)
        With lcdtList
            .Columns.Add("chrtrndbid", Type.GetType("System.Int32"))
            .Columns.Add("MachineName", Type.GetType("System.String"))
            .Columns.Add("chrtrnOpenBatch", Type.GetType("System.Int32"))
            .Columns.Add("chrtrnOpenTime", Type.GetType("System.DateTime"))
            .Columns.Add("chrtrnCloseBatch", Type.GetType("System.Int32"))
            .Columns.Add("chrtrnCloseTime", Type.GetType("System.DateTime"))
        End With

        dvList.AllowNew = False
        dgLV.DataSource = dvList
        ' The name lookups below rely on the grid's columns carrying the table's column names.
        dgLV.AutoGenerateColumns = False

        ' Database id and batch numbers stay hidden but remain readable from the row cells when OK
        ' copies them.
        dgLV.Columns("chrtrndbid").Visible = False
        dgLV.Columns("chrtrnOpenBatch").Visible = False
        dgLV.Columns("chrtrnCloseBatch").Visible = False

        ' 74:On EOD or One Terminal mode, MachineName column is omitted 
        If _bEOD OrElse (Not clsCommon.IsMultiCashier()) Then

            dgLV.Columns("MachineName").Visible = False
        Else

            ' Only the header text differs between multi-cashier types; the column's data is the
            ' same.
            If clsCommon.MultiCashierType() = enumMultiCashierType.MCT_None Then
                dgLV.Columns("MachineName").HeaderText = mdTools.mdGetLangString("Global", "MachineName", "")
            Else
                dgLV.Columns("MachineName").HeaderText = mdTools.mdGetLangString("Global", "Cashier", "")
            End If
        End If

        dgLV.Columns("chrtrnOpenTime").HeaderText = mdTools.mdGetLangString("Global", "OpeningTime", "")
        dgLV.Columns("chrtrnOpenTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("chrtrnOpenTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Both time columns share the global short date-time format, so a column's text follows
        ' gszDateTimeShortFormat.
        dgLV.Columns("chrtrnOpenTime").DefaultCellStyle.Format = gszDateTimeShortFormat

        dgLV.Columns("chrtrnCloseTime").HeaderText = mdTools.mdGetLangString("Global", "ClosingTime", "")
        dgLV.Columns("chrtrnCloseTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("chrtrnCloseTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("chrtrnCloseTime").DefaultCellStyle.Format = gszDateTimeShortFormat
    End Sub

    Private Sub DispDetail()
        Dim szSQLCmd As String

        Dim szWhere = ""
        ' Users lacking the history-sales bit in glUsrLevel2 are limited to the current
        ' day-shifted period. The EOD fragment begins its own WHERE, while the cashier fragment is
        ' appended with AND and also limits rows to this cashier's machine name.
        If (glUsrLevel2 And enumUsrLevel2.LevelCanViewHistorySales) = 0 Then
            If _bEOD Then
                szWhere = " WHERE chrtrnOpenTime " & clsCommon.SQLGetDayShiftedTime(Now, Now, False, True)
            Else
                szWhere = " AND VChrTrn.chrtrnCreateTime " & clsCommon.SQLGetDayShiftedTime(Now, Now, False, True)
                ' The machine name passes through mdSQLMkStr before being placed in the N''
                ' literal.
                szWhere = szWhere & " AND VChrTrn.MachineName=N'" & mdDBUtil.mdSQLMkStr(clsCommon.GetCashierMachineName("")) & "'"
            End If
        End If

        If _bEOD Then
            ' gnBchid fills slot {0} and the filter fragment fills slot {1} of the chosen query
            ' template; with the right granted, {1} stays empty and the full history is listed.
            szSQLCmd = String.Format(clsChrCtrl.szSQL_GetEODList, gnBchid, szWhere)
        Else
            szSQLCmd = String.Format(clsChrCtrl.szSQL_GetCashierList, gnBchid, szWhere)
        End If
        mdSqlComm.mdSQLFillData(szSQLCmd, lcdtList, False, Nothing)

        If (glUsrLevel2 And enumUsrLevel2.LevelCanViewHistorySales) = 0 Then
            ' For restricted users the list is only a fallback: zero rows shows "No Record" and
            ' cancels, one row is returned without asking, and two or more rows are left for the
            ' user to choose.
            If lcdtList.Rows.Count = 0 Then
                dlgMsgBox.ShowMsg(Me, "No Record", MsgBoxStyle.OkOnly)

                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            ElseIf lcdtList.Rows.Count = 1 Then
                ' Same copying and null handling as the OK button, taken from the table row
                ' instead of the grid selection.
                _szMachineName = CStr(lcdtList.Rows(0).Item("MachineName"))
                _nBatchFrom = CInt(lcdtList.Rows(0).Item("chrtrnOpenBatch"))
                _dateBatchFrom = CDate(If((lcdtList.Rows(0).Item("chrtrnOpenTime") Is DBNull.Value),
                                    Nothing, lcdtList.Rows(0).Item("chrtrnOpenTime")))

                _nBatchTo = CInt(If((lcdtList.Rows(0).Item("chrtrnCloseBatch") Is DBNull.Value),
                                    Nothing, lcdtList.Rows(0).Item("chrtrnCloseBatch")))
                _dateBatchTo = CDate(If((lcdtList.Rows(0).Item("chrtrnCloseTime") Is DBNull.Value),
                                         Nothing, lcdtList.Rows(0).Item("chrtrnCloseTime")))

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If

        ' Column widths are fitted after data is loaded.
        clsLV.LVAutoColumn(dgLV)
    End Sub
End Class

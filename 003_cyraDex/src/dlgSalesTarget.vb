' The dialog loads one branch's sales target rows into an editable grid bound to an in-memory
' table, and on OK replaces that branch's stored rows in a single SQL batch. Load sets up the
' grid, adds the table's columns and then fills it for gnBchid. When gnBchid is 9999, a branch
' picker is shown and each pick reloads the grid for the chosen branch. Save reads the same
' _dtList that the grid edits, and the dialog closes with OK only when Save reports success.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Public Class dlgSalesTarget
    ''' <summary>
    ''' Shared by the grid (through a DataView), by DispDetail, which refills it, and by Save, which
    ''' reads its rows.
    ''' </summary>
    Dim _dtList As New DataTable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A False result from Save keeps the dialog open, so the user can change the rows or the
        ' branch and press OK again.
        If Save() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub dlgSalesTarget_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Sales Target"
        Call mdUtil.mdEventLogging(Me, True)
        ' Only when gnBchid is 9999 is the branch picker filled and shown; otherwise it is hidden
        ' and the grid stays on gnBchid's own rows.
        If gnBchid = 9999 Then

            Dim ds As New DataSet
            ' The picker lists active TBchInfo rows whose bchid equals gnBchid, leaving out
            ' bchinfoid 9999 itself.
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 and bchinfoid<>9999; ", ds)
            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoName"

            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdGetLangString("Global", "Name"), True)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdGetLangString("Global", "Code"), True)

            sluBch.Properties.TextEditStyle = TextEditStyles.HideTextEditor
        Else
            ' For any other nonzero gnBchid the OK button is hidden, so the rows can be viewed but
            ' not saved; with gnBchid 0, OK stays visible.
            If gnBchid <> 0 Then OK_Button.Visible = False

            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' InitListItem must run before DispDetail, because it adds the columns the grid is bound
        ' to and that the fetched rows fill.
        Call InitListStyle()
        Call InitListItem()


        ' For gnBchid 9999, this first load shows rows stored under bchid 9999 until a branch is
        ' picked.
        Call DispDetail(gnBchid)

    End Sub
    Private Sub InitListStyle()
        With dgLV
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]

            .RowHeadersVisible = False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
            .AllowUserToOrderColumns = True
            .StandardTab = False
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

            .ShowCellToolTips = False
            .AllowUserToDeleteRows = False
            ' Together with AllowNew on the DataView, the trailing blank row lets the user add new
            ' rows to _dtList.
            .AllowUserToAddRows = True
            .ReadOnly = False


        End With
    End Sub
    Private Sub InitListItem()
        ' The view wraps _dtList, so rows that are added or removed in the grid change the table
        ' that Save reads.
        Dim dv As New DataView(_dtList)
        _dtList.Columns.Add("salestrgAmount", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("salestrgNormalRate", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("salestrgPromotionRate", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("bchid", Type.GetType("System.Int32"))

        dv.AllowNew = True
        dgLV.DataSource = dv
        ' The grid generated its columns when DataSource was set, so the lines below only rename
        ' and restyle the four columns added above.
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("bchid").Visible = False

        dgLV.Columns("salestrgAmount").HeaderText = "Amount"
        ' The format adds thousands separators and two decimals; for example, 1234.5 shows as
        ' 1,234.50 and -3 shows as -3.00.
        dgLV.Columns("salestrgAmount").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("salestrgAmount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("salestrgAmount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("salestrgNormalRate").HeaderText = "Normal Rate"
        dgLV.Columns("salestrgNormalRate").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("salestrgNormalRate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("salestrgNormalRate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("salestrgPromotionRate").HeaderText = "Promotion Rate"
        dgLV.Columns("salestrgPromotionRate").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("salestrgPromotionRate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("salestrgPromotionRate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)


    End Sub
    Private Sub DispDetail(ByVal bchid As Integer)

        Dim ssql As String


        ssql = " Select * from TSalesTrg Where bchid=" & bchid & " Order by salestrgAmount"
        ' Clear drops the previous branch's rows but keeps the columns, so the grid binding stays
        ' intact.
        _dtList.Clear()
        mdSqlComm.mdSQLFillData(ssql, _dtList)

        Call clsLV.LVAutoColumn(dgLV)

    End Sub

    Private Sub sluBch_EditValueChanged(sender As Object, e As EventArgs) Handles sluBch.EditValueChanged
        If IsNothing(sluBch.EditValue) = False Then
            ' A zero or negative value is ignored, and the grid keeps showing the previously
            ' loaded rows.
            If sluBch.EditValue <= 0 Then

            Else
                Call DispDetail(sluBch.EditValue)
            End If
        End If

    End Sub
    Private Function Save() As Boolean
        Save = False

        Dim slog As String = ""
        Dim sCol As String
        Dim sVal As String

        ' With gnBchid 0, no pick is needed; otherwise a positive picker value is required. An
        ' empty table also makes Save return False, without a message and before the database is
        ' touched.
        If gnBchid = 0 Then
        Else
            If IsNothing(sluBch.EditValue) = True Then Return False
            If sluBch.EditValue <= 0 Then Return False

        End If

        '1. build detail insert
        If _dtList.Rows.Count = 0 Then Exit Function

        Dim oRet As Object
        Dim ssql As String
        sCol = ""
        sVal = ""


        mdUtil.mdWait(True)

        ssql = ""
        ssql = ssql & " declare @ntmp int " & vbCrLf
        ssql = ssql & " begin transaction " & vbCrLf

        Dim bchid As Integer
        ' The resolved bchid is written into every inserted row, replacing whatever bchid the
        ' loaded rows carried.
        If gnBchid = 0 Then
            bchid = gnBchid
        Else
            bchid = sluBch.EditValue
        End If

        ' The delete runs first, so the inserted rows become the branch's full set, and rows
        ' removed in the grid are simply not inserted again.
        ssql = ssql & " DELETE FROM TSalesTrg WHERE bchid=" & bchid & vbCrLf


        For rowIndex = 0 To _dtList.Rows.Count - 1
            ' A deleted DataRow's current values cannot be read, so these rows must be skipped
            ' before the field access below.
            If _dtList.Rows(rowIndex).RowState = DataRowState.Deleted Then Continue For
            ' Each row starts with empty column and value lists, so no values carry over from the
            ' previous row.
            sCol = ""
            sVal = ""
            slog = ""
            mdDBUtil.mdDBInstString(sCol, sVal, "salestrgAmount", _dtList(rowIndex)("salestrgAmount"), slog)
            mdDBUtil.mdDBInstString(sCol, sVal, "salestrgNormalRate", _dtList(rowIndex)("salestrgNormalRate"), slog)
            mdDBUtil.mdDBInstString(sCol, sVal, "salestrgPromotionRate", _dtList(rowIndex)("salestrgPromotionRate"), slog)

            mdDBUtil.mdDBInstString(sCol, sVal, "bchid", bchid, slog)
            mdSqlTSql.mdSQLTransInsert(ssql, "TSalesTrg", sCol, sVal)
        Next rowIndex

        mdDBUtil.mdDBUpdateChangeTable(ssql, "TSalesTrg", bchid)


        ssql = ssql & " COMMIT TRANSACTION " & vbCrLf
        ssql = ssql & " Select 1 " & vbCrLf

        ' Success means the batch's trailing Select 1 came back as the Integer 1; any other
        ' result, integer or not, is shown to the user, and Save stays False.
        oRet = mdSqlComm.mdSQLTransEndRet(ssql)
        If TypeOf oRet Is Integer Then
            If oRet <> 1 Then
                MsgBox(oRet, MsgBoxStyle.Exclamation)
                GoTo LastLn
            End If
        Else
            MsgBox(oRet, MsgBoxStyle.Exclamation)
            GoTo LastLn
        End If
        Save = True

' The success path and both failure paths pass through here, so the wait indicator set earlier is
' turned off.
LastLn:

        mdUtil.mdWait(False)



    End Function
    ''' <summary>
    ''' MultiSelect is off, so the first selected cell identifies the one row to remove; removing a
    ''' bound row also deletes it from _dtList.
    ''' </summary>
    Private Sub dgLV_KeyUp(sender As Object, e As KeyEventArgs) Handles dgLV.KeyUp
        If e.KeyCode = Keys.Delete Then
            If dgLV.SelectedCells.Count = 0 Then Return
            ' The uncommitted new-row placeholder cannot be removed, so the Delete key is ignored
            ' there.
            If dgLV.Rows(dgLV.SelectedCells.Item(0).RowIndex).IsNewRow Then Return
            dgLV.Rows.RemoveAt(dgLV.SelectedCells.Item(0).RowIndex)
        End If
    End Sub

End Class

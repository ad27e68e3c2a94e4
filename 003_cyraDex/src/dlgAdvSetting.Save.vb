Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Printing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraRichEdit.Model
Imports Newtonsoft.Json

Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one T-SQL batch with every changed setting and either runs it or only reports whether
    ''' anything changed. With bCheckDirty True nothing is sent and the result is True only when no
    ''' setting, printer list or order-printer list differs from what was loaded. With bCheckDirty
    ''' False the batch is committed when something changed, and the result is True both after a
    ''' commit and when there was nothing to write. False from a normal save only comes from the
    ''' password check.
    ''' </summary>
    Private Function Save(ByVal bCheckDirty As Boolean) As Boolean
        ' Set by any TCommon, TSyncCommon or TDocPrefix change queued below. Together with the
        ' four printer flags it decides the check-only result and whether COMMIT is appended in a
        ' normal save. It is only read at the very end, so it never changes which statements go
        ' into the batch.
        Dim bCommonDirty As Boolean = False
        ' Set by the receipt printer row-state scan. It also gates the delete-and-reinsert of
        ' TPntInfo rows of type 1 near the end. A receipt printer table with no Added, Modified or
        ' Deleted row is therefore left exactly as stored.
        Dim bRcpPntDirty As Boolean = False
        ' Order-list printer flag. When set, every TTblGrpPnt row of the branch is deleted and the
        ' whole _dtOdrPnt table is inserted again.
        Dim bOdrPntDirty As Boolean = False
        ' PC kitchen printer flag. It gates the rewrite of TPntInfo rows of type 3.
        Dim bPCKtnPntDirty As Boolean = False
        ' Cash drawer flag. It gates the rewrite of TPntInfo rows of type 2.
        Dim bDrwPntDirty As Boolean = False

        Dim dsSrcTblPnt As DataTable = _dsPrev.Tables(6)
        ' The result starts False. The password-mismatch exit keeps it, and every path that
        ' reaches the end assigns True or False explicitly.
        Save = False

        ' Reused by the four row-state scans as the last row index. An empty table gives -1, so
        ' For i = 0 To -1 runs no iteration and the matching flag stays False.
        Dim nRows As Integer

        ' The password and its confirmation must match before anything is compared or queued. On
        ' mismatch the function returns False at once. A check-only caller gets the same False it
        ' gets for unsaved changes.
        If txtEmailPassword.Text <> txtEmailVerPassword.Text Then
            ' The warning text is looked up by section and key and shown with an exclamation icon.
            ' No control is changed, so the user can correct either box and save again.
            MsgBox(mdTools.mdGetLangString("Global", "EmailPasswordvVerifyError"), vbExclamation)
            Save = False
            ' Leaving here skips the registry write and the format globals further down. A
            ' mismatched password therefore changes nothing on screen, in memory or in the
            ' database.
            Exit Function
        End If

        Dim dtScaleTbl As dsCom.ScaleTblDataTable
        ' Typed row of the one-row scale table. It is built detached and joins the table only at
        ' AddScaleTblRow.
        Dim drNewScaleTbl As dsCom.ScaleTblRow


        ' The scale barcode settings go into a new one-row ScaleTbl table, which is serialised to
        ' XML. Change is detected by comparing that XML text with _xmlScaleWeight, so any
        ' difference in the text, including layout, writes comid 78 again.
        dtScaleTbl = New dsCom.ScaleTblDataTable
        ' NewRow creates a row with the table's schema but does not add it. The CType gives typed
        ' property access for the With block below.
        drNewScaleTbl = CType(dtScaleTbl.NewRow, dsCom.ScaleTblRow)

        With drNewScaleTbl
            .bActive = ckScaleActive.Checked
            ' FlagDigit is copied as typed, without Trim. A stray space therefore changes the XML
            ' text, and the comid 78 comparison further down counts the scale settings as changed.
            .FlagDigit = txtScaleFlagDigit.Text
            ' CInt rounds the spin-box value to the nearest integer and does not truncate.
            .ItemCodeStart = CInt(txtScaleItemCodeStart.Value)
            ' CInt rounds a half to the even neighbour, so 2.5 would become 2 and 3.5 would become
            ' 4. Whole spin-box values pass through unchanged.
            .ItemCodeLen = CInt(txtScaleItemCodeLen.Value)

            .PriceStart = CInt(txtScalePriceStart.Value)
            .PriceLen = CInt(txtScalePriceLen.Value)
            .PriceDecimal = CInt(txtScalePriceDecimal.Value)

            .QtyStart = CInt(txtScaleQtyStart.Value)
            .QtyLen = CInt(txtScaleQtyLen.Value)
            .QtyDecimal = CInt(txtScaleQtyDecimal.Value)
        End With

        ' Without this call the table would serialise with no row, and the XML would carry none of
        ' the values just set.
        dtScaleTbl.AddScaleTblRow(drNewScaleTbl)

        ' The text must be produced the same way _xmlScaleWeight was for an unchanged form to
        ' compare equal. Any difference in serialisation, such as column order or spacing, counts
        ' as a change of comid 78.
        Dim stScaleWeightXML = clsUtil.GetDataTableXML(dtScaleTbl)

        ' The registry value and both global formats change here, before any comparison. This
        ' happens even when bCheckDirty is True or nothing is committed.
        mdRegistry.mdRegSetValue("TimeFormat", cbTimeFormat.SelectedIndex)

        ' Index 0 selects the 12-hour clock with AM/PM; any other index selects 24-hour. Example:
        ' 14:05 shows as 02:05 PM or as 14:05.
        If cbTimeFormat.SelectedIndex = 0 Then
            ' In .NET custom formats, hh is the hour from 01 to 12, mm the minutes and tt the AM
            ' or PM designator of the current culture.
            gszTimeFormat = "hh:mm tt"
        Else
            ' HH is the hour from 00 to 23, so no designator is needed.
            gszTimeFormat = "HH:mm"
        End If

        ' Short date-time format built from the choice above, for example "dd/MM/yyyy HH:mm" for
        ' the 24-hour clock.
        gszDateTimeShortFormat = "dd/MM/yyyy " & gszTimeFormat

        Dim stcbWeightFormat As String
        Dim stxtScaleProp As String

        ' stMsg holds the whole T-SQL batch text. Every mdSQLTransSet, mdSQLTransInsert and
        ' mdSQLTransDelete call below is handed this same string.
        Dim stMsg As String

        ' A printer table counts as changed when any row is Added, Modified or Deleted. Removed
        ' rows still sit in Rows with state Deleted until AcceptChanges, so deleting a printer is
        ' detected. An empty table leaves its flag False.
        nRows = _dtRcpPnt.Rows.Count - 1
        ' Rows still includes Deleted rows, so indexing by position reaches them. Only RowState is
        ' read, which is allowed on a Deleted row, unlike reading one of its fields.
        For i = 0 To nRows
            ' Exit For stops at the first changed row. One row is enough, because the whole
            ' printer list is rewritten anyway.
            If _dtRcpPnt.Rows(i).RowState <> DataRowState.Unchanged Then
                bRcpPntDirty = True
                Exit For
            End If
        Next

        ' Same scan for the cash drawer table _dtDrw.
        nRows = _dtDrw.Rows.Count - 1
        For i = 0 To nRows
            If _dtDrw.Rows(i).RowState <> DataRowState.Unchanged Then
                bDrwPntDirty = True
                Exit For
            End If
        Next

        ' Same scan for the PC kitchen printer table _dtPCKtn.
        nRows = _dtPCKtn.Rows.Count - 1
        For i = 0 To nRows
            If _dtPCKtn.Rows(i).RowState <> DataRowState.Unchanged Then
                bPCKtnPntDirty = True
                Exit For
            End If
        Next

        ' Same scan for the order-list printer table _dtOdrPnt. Its rewrite targets TTblGrpPnt
        ' rather than TPntInfo.
        nRows = _dtOdrPnt.Rows.Count - 1
        For i = 0 To nRows
            If _dtOdrPnt.Rows(i).RowState <> DataRowState.Unchanged Then
                bOdrPntDirty = True
                Exit For
            End If
        Next

        ' Cleared before the batch header is appended, so begin transaction is the first text in
        ' stMsg.
        stMsg = ""
        stcbWeightFormat = ""
        stxtScaleProp = ""

        ' For updates, stComField is the SET list and stComCond the WHERE clause. The roles change
        ' for inserts: at comid 66 the column list goes in stComCond. In the printer loops,
        ' mdDBInstString fills both strings together and they are passed on in the same order.
        Dim stComField As String
        Dim stComCond As String

        ' stMsg collects one batch that starts with begin transaction. Each setting call receives
        ' stMsg, so its statement goes into this batch. COMMIT is added only when something
        ' changed and bCheckDirty is False. Until then nothing reaches the database.
        stMsg = stMsg & " begin transaction " & vbNewLine

        ' One TCommon row, keyed by comid and bchid, carries several settings in different
        ' columns. comid 2 holds the tax rate in comFloat, its label in comString and the rounding
        ' mode in comInt32. Each update sets only its own column, so the statements for one comid
        ' do not overwrite each other.
        If _dsPrev.Tables(0)(0)("comFloat") <> mdVal(txtGovTax.Text) Then
            bCommonDirty = True
            stComField = "comFloat=" & mdVal(txtGovTax.Text)
            ' Every TCommon condition names both comid and the branch id. A setting saved here
            ' therefore reaches only the branch held in _nBchid.
            stComCond = "comid=" & 2 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If
        ' The typed label is trimmed both before the comparison and before the write. When the
        ' stored label is already trimmed, adding only leading or trailing spaces gives an equal
        ' value and queues nothing.
        If _dsPrev.Tables(0)(0)("comString") <> txtGovTaxDisplay.Text.Trim Then
            bCommonDirty = True
            ' mdSQLMkStr prepares the text for use inside the N'...' literal. The N prefix makes
            ' SQL Server read the literal as Unicode, so non-Latin labels are kept.
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtGovTaxDisplay.Text.Trim) & "'"
            stComCond = "comid=" & 2 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The service charge mirrors the tax pair. The rate sits in comFloat and the label in
        ' comString of comid 3, and each is compared and written on its own.
        If _dsPrev.Tables(1)(0)("comFloat") <> mdVal(txtSvcChg.Text) Then
            bCommonDirty = True
            stComField = "comFloat=" & mdVal(txtSvcChg.Text)
            stComCond = "comid=" & 3 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If
        If _dsPrev.Tables(1)(0)("comString") <> txtSvcChgDisplay.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtSvcChgDisplay.Text.Trim) & "'"
            stComCond = "comid=" & 3 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 4 also holds two settings: comDateTime for the day-shift time and comInt64 for the
        ' reference work time.
        If _dsPrev.Tables(2)(0)(0) <> dpDayShiftedTime.Value Then
            bCommonDirty = True
            ' mdSQLDateTime turns the value into SQL text. The empty string joined at the end adds
            ' nothing.
            stComField = "comDateTime=" & mdDBUtil.mdSQLDateTime(dpDayShiftedTime.Value, True) & ""
            stComCond = "comid=" & 4 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If stScaleWeightXML <> _xmlScaleWeight Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(stScaleWeightXML) & "'"
            stComCond = "comid=" & 78 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The rounding mode lives in comInt32 of the same comid 2 row as the tax rate and its
        ' label. Up to four statements can therefore target that row in one batch, counting the
        ' GST rate rewrite below.
        If GetPrevVal(2) <> cbTaxRounding.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbTaxRounding.SelectedIndex & ""
            stComCond = "comid=" & 2 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        Dim nFinalValue As Integer

        ' Reference work time is stored as total minutes. Example: 8 hours 30 minutes gives 8 * 60
        ' + 30 = 510.
        nFinalValue = (mdVal(updnRefWorkHour.Text) * 60) + mdVal(updnRefWorkMin.Text)
        ' The comid 4 value from GetPrevVal is compared with this minute total, so both sides must
        ' be in minutes. A stored 510 and 8 hours 30 minutes on screen compare equal and queue
        ' nothing.
        If GetPrevVal(4) <> nFinalValue Then
            bCommonDirty = True
            stComField = "comInt64=" & nFinalValue & ""
            stComCond = "comid=" & 4 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' SelectedIndex is -1 when the combo has no selection. That -1 is then compared and
        ' written like any other index.
        If GetPrevVal(69) <> cbMustEnterSalePerson.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbMustEnterSalePerson.SelectedIndex & ""
            stComCond = "comid=" & 69 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' Check-box settings compare the Boolean Checked value with what GetPrevVal returns. They
        ' store 1 for checked and 0 for unchecked in comInt32. comid 9, 30, 52 and 25 below follow
        ' the same pattern.
        If GetPrevVal(54) <> ckMultiCashier.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMultiCashier.Checked, 1, 0) & ""
            stComCond = "comid=" & 54 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(9) <> ckMobileMenuGotoRootAfterOrder.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMobileMenuGotoRootAfterOrder.Checked, 1, 0) & ""
            stComCond = "comid=" & 9 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(30) <> ckSwapMenu.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckSwapMenu.Checked, 1, 0) & ""
            stComCond = "comid=" & 30 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(52) <> ckRetail.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckRetail.Checked, 1, 0) & ""
            stComCond = "comid=" & 52 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(25) <> ckTakeAwayNoTax.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckTakeAwayNoTax.Checked, 1, 0) & ""
            stComCond = "comid=" & 25 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 31 stores the table sort choice as the plain combo index.
        If GetPrevVal(31) <> cbTblSort.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbTblSort.SelectedIndex & ""
            stComCond = "comid=" & 31 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 47, 41 and 51 use the check-box pattern: Checked is compared, and 1 or 0 is
        ' written.
        If GetPrevVal(47) <> ckMustSendKitchen.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMustSendKitchen.Checked, 1, 0) & ""
            stComCond = "comid=" & 47 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(41) <> ckMustOpenCash.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMustOpenCash.Checked, 1, 0) & ""
            stComCond = "comid=" & 41 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(51) <> ckPrintTableReceipt.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintTableReceipt.Checked, 1, 0) & ""
            stComCond = "comid=" & 51 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 34 holds two top-up values: the minimum amount in comMoney and the free percentage
        ' in comFloat. Each column is compared and written alone, so changing one queues a single
        ' update.
        If GetPrevVal(34, "comMoney") <> mdVal(txtTopupMinAmt.Text) Then
            bCommonDirty = True
            stComField = "comMoney=" & mdVal(txtTopupMinAmt.Text) & ""
            stComCond = "comid=" & 34 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(34, "comFloat") <> mdVal(txtTopupFreePercent.Text) Then
            bCommonDirty = True
            stComField = "comFloat=" & mdVal(txtTopupFreePercent.Text) & ""
            stComCond = "comid=" & 34 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The up-down controls here are read through Text rather than Value. The number shown in
        ' the box is the one compared and written, even if it has not yet been committed to Value.
        If GetPrevVal(35) <> mdVal(updnCatColNum.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnCatColNum.Text) & ""
            stComCond = "comid=" & 35 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The category row count has two slots in the comid 36 row. ClassicPC uses comInt32 and
        ' every other menu mode uses comInt64, so each mode keeps its own count. comInt64 may be
        ' NULL, which always counts as changed.
        If cbMenuUIMode.SelectedIndex = enumMenuUIMode.ClassicPC Then
            If GetPrevVal(36, "comInt32") <> mdVal(updnCatRowNum.Text) Then
                bCommonDirty = True
                stComField = "comInt32=" & mdVal(updnCatRowNum.Text) & ""
                stComCond = "comid=" & 36 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If
        Else
            If GetPrevVal(36, "comInt64") Is DBNull.Value OrElse GetPrevVal(36, "comInt64") <> mdVal(updnCatRowNum.Text) Then
                bCommonDirty = True
                stComField = "comInt64=" & mdVal(updnCatRowNum.Text) & ""
                stComCond = "comid=" & 36 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If
        End If


        ' comid 37, 38, 39 and 40 each take one up-down value into comInt32, using the same
        ' compare-then-write pattern as comid 35.
        If GetPrevVal(37) <> mdVal(updnMnColNum.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnMnColNum.Text) & ""
            stComCond = "comid=" & 37 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(38) <> mdVal(updnRowHeight.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnRowHeight.Text) & ""
            stComCond = "comid=" & 38 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(39) <> mdVal(updnMnFontSize.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnMnFontSize.Text) & ""
            stComCond = "comid=" & 39 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(40) <> mdVal(updnPropFontSize.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnPropFontSize.Text) & ""
            stComCond = "comid=" & 40 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' This flag is stored inverted. An unchecked box writes 5 and a checked box writes 0, and
        ' the stored value is compared against Not Checked.
        If GetPrevVal(44) <> Not ckCloseCashNoPrint.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckCloseCashNoPrint.Checked = False, 5, 0) & ""
            stComCond = "comid=" & 44 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' Same inverted rule as comid 44: an unchecked box writes 5 and a checked box writes 0.
        If GetPrevVal(127) <> Not ckEodNoPrint.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckEodNoPrint.Checked = False, 5, 0) & ""
            stComCond = "comid=" & 127 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 61, 68, 7 and 14 use the check-box pattern, with 1 or 0 stored in comInt32.
        If GetPrevVal(61) <> ckKtnPntPax.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckKtnPntPax.Checked, 1, 0) & ""
            stComCond = "comid=" & 61 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(68) <> ckPropDlgDefaultOpen.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPropDlgDefaultOpen.Checked, 1, 0) & ""
            stComCond = "comid=" & 68 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(7) <> ckKtnPntKtnName.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckKtnPntKtnName.Checked, 1, 0) & ""
            stComCond = "comid=" & 7 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(14) <> ckAllowChrPendingClose.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckAllowChrPendingClose.Checked, 1, 0) & ""
            stComCond = "comid=" & 14 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The untrimmed text decides whether to write. When the row is written, the untrimmed
        ' text is stored, so surrounding spaces and line breaks are kept.
        If GetPrevVal(48) <> txtEndOfReceipt.Text Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtEndOfReceipt.Text) & "'"
            stComCond = "comid=" & 48 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 55 stores the rounding type as the combo index. comid 46 and 50 below are check
        ' boxes stored as 1 or 0.
        If GetPrevVal(55) <> cbRoundAmtType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbRoundAmtType.SelectedIndex & ""
            stComCond = "comid=" & 55 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(46) <> ckPrintOutVoidAudit.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintOutVoidAudit.Checked, 1, 0) & ""
            stComCond = "comid=" & 46 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(50) <> ckPrintOutDeleteItemAfterSendAudit.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintOutDeleteItemAfterSendAudit.Checked, 1, 0) & ""
            stComCond = "comid=" & 50 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'print ktn receipt format
        Dim nPrintKtnFormat As Integer = 0

        ' Bit values: ckPrintTotalAmount 1, ckItemRowNoLine 2, ckHideAtt 4, ckItemRowOneLine 8,
        ' ckTakeAwayNoSplit 16. Example: total amount plus one line gives 1 + 8 = 9.
        nPrintKtnFormat = nPrintKtnFormat Or If(ckPrintTotalAmount.Checked, 1 << 0, 0)
        nPrintKtnFormat = nPrintKtnFormat Or If(ckItemRowNoLine.Checked, 1 << 1, 0)
        nPrintKtnFormat = nPrintKtnFormat Or If(ckHideAtt.Checked, 1 << 2, 0)
        nPrintKtnFormat = nPrintKtnFormat Or If(ckItemRowOneLine.Checked, 1 << 3, 0)
        nPrintKtnFormat = nPrintKtnFormat Or If(ckTakeAwayNoSplit.Checked, 1 << 4, 0)

        ' The comparison uses _nPrintKtnFormat rather than GetPrevVal(17), so that field must hold
        ' the stored comid 17 value. The whole number is compared and replaced. Any stored bit
        ' above 16 therefore makes the two differ, and that bit is dropped on write.
        If _nPrintKtnFormat <> nPrintKtnFormat Then
            bCommonDirty = True
            stComField = "comInt32=" & nPrintKtnFormat
            stComCond = "comid=" & 17 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If


        ' comid 70, 27 and 12 use the check-box pattern, with 1 or 0 stored in comInt32.
        If GetPrevVal(70) <> ckCombineOrderItem.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckCombineOrderItem.Checked, 1, 0) & ""
            stComCond = "comid=" & 70 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(27) <> ckPrintSendOnly.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintSendOnly.Checked, 1, 0) & ""
            stComCond = "comid=" & 27 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(12) <> ckMobileShowTableCode.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMobileShowTableCode.Checked, 1, 0) & ""
            stComCond = "comid=" & 12 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The machine name is compared and stored trimmed in comString of comid 56.
        If GetPrevVal(56) <> txtEmailMachine.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtEmailMachine.Text.Trim) & "'"
            stComCond = "comid=" & 56 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The stored value is compared as server text followed directly by port text. For example
        ' "server" and "587" compare as "server587". The update writes the server to comString and
        ' the port to comInt32 in one statement.
        If GetPrevVal(57) <> txtPOP3Server.Text.Trim & txtPOP3Port.Text Then
            bCommonDirty = True
            ' The port is compared as raw text but written through mdVal as a number into
            ' comInt32. The server goes into comString in the same statement.
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtPOP3Server.Text.Trim) & "',comInt32=" & mdVal(txtPOP3Port.Text) & ""
            stComCond = "comid=" & 57 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' SMTP uses the same joined comparison and the same two-column write as POP3.
        If GetPrevVal(58) <> txtSMTPServer.Text.Trim & txtSMTPPort.Text Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtSMTPServer.Text.Trim) & "',comInt32=" & mdVal(txtSMTPPort.Text) & ""
            stComCond = "comid=" & 58 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The user name in comid 59 is compared and stored trimmed.
        If GetPrevVal(59) <> txtEmailUserName.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtEmailUserName.Text.Trim) & "'"
            stComCond = "comid=" & 59 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The match test at the top uses the untrimmed boxes, while the value compared and written
        ' here is trimmed. A password typed with trailing spaces is therefore stored without them.
        If GetPrevVal(60) <> txtEmailPassword.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtEmailPassword.Text.Trim) & "'"
            stComCond = "comid=" & 60 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' Only comString of comid 62 is set here. The other columns of that row are compared and
        ' written further down, each by its own statement.
        If GetPrevVal(62, "comString") <> txtLoyaltyMerchantCode.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtLoyaltyMerchantCode.Text.Trim) & "'"
            stComCond = "comid=" & 62 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The phone number goes into comString of comid 77. The WhatsApp style bits in comInt32 of
        ' the same row are handled later.
        If GetPrevVal(77, "comString") <> txtWhatsAppPhoneNumber.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtWhatsAppPhoneNumber.Text.Trim) & "'"
            stComCond = "comid=" & 77 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' A NULL flag always counts as changed, so the first save writes comInt32 for comid 85.
        ' Turning GST on or off also rewrites the comid 2 tax rate. When on, the rate comes from
        ' TGSTAcc row 1 through a subquery. When off, the rate is 0. This statement is added after
        ' the comid 2 update from txtGovTax, so in the batch it wins over the typed rate.
        ' gdecTaxFee is still set from txtGovTax after commit.
        If IsDBNull(GetPrevVal(85, "comInt32")) OrElse CBool(GetPrevVal(85, "comInt32")) <> ckUseGST.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckUseGST.Checked, 1, 0) & ""
            stComCond = "comid=" & 85 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)

            ' The rate rewrite runs only when the GST flag itself changed. Editing txtGovTax while
            ' GST stays on leaves the typed rate to the update from txtGovTax.
            If ckUseGST.Checked Then
                ' If TGSTAcc has no row with gstaccid 1, the subquery returns no value and SQL
                ' Server sets comFloat to NULL. TOP 1 keeps the subquery to a single value if more
                ' rows were to match.
                stComField = "comFloat=(Select top 1 gstaccPercent from TGSTAcc where gstaccid=1)"
                stComCond = "comid=" & 2 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            Else
                ' With GST switched off, the comid 2 rate becomes 0 in the batch, after any typed
                ' rate queued earlier.
                stComField = "comFloat=0"
                stComCond = "comid=" & 2 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If
        End If


        ' The GST tax code shares the comid 85 row with the on/off flag held in comInt32.
        If GetPrevVal(85, "comString") <> txtGSTTaxCode.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtGSTTaxCode.Text.Trim) & "'"
            stComCond = "comid=" & 85 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The non-tax code is stored trimmed in comString of comid 86.
        If GetPrevVal(86, "comString") <> txtGSTNonTaxCode.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtGSTNonTaxCode.Text.Trim) & "'"
            stComCond = "comid=" & 86 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If
        ' A receipt font size under 5 is replaced by 9 before it is written, and the text box is
        ' updated to show it. Example: 3 is queued as 9. comid 19 holds the address size in
        ' comInt32 and the name size in comInt64.
        If GetPrevVal(19, "comInt32") <> mdVal(txtRcpAddrFontSize.Text) Then
            bCommonDirty = True
            ' The check runs only inside the changed branch. An unchanged value below 5 is
            ' therefore neither corrected nor rewritten.
            If mdVal(txtRcpAddrFontSize.Text) < 5 Then
                txtRcpAddrFontSize.Text = "9"
            End If
            stComField = "comInt32=" & mdVal(txtRcpAddrFontSize.Text) & ""
            stComCond = "comid=" & 19 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If
        ' Same lower limit of 5 for the name font size, stored in comInt64 of comid 19.
        If GetPrevVal(19, "comInt64") <> mdVal(txtRcpNameFontSize.Text) Then
            bCommonDirty = True
            If mdVal(txtRcpNameFontSize.Text) < 5 Then
                txtRcpNameFontSize.Text = "9"
            End If
            stComField = "comInt64=" & mdVal(txtRcpNameFontSize.Text) & ""
            stComCond = "comid=" & 19 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comValue is an Object, so it can hold Nothing, DBNull or the loaded number. The Nothing
        ' test below can then tell a missing row apart from a present one.
        Dim comValue As Object
        ' comid 66 may have no TCommon row at all for this branch. GetPrevVal then returns Nothing
        ' and a row is inserted. An update would match nothing and the setting would be lost.
        comValue = GetPrevVal(66) 'mustenterpax
        If comValue Is Nothing Then
            bCommonDirty = True

            ' For mdSQLTransInsert the column list goes in the third argument and the values in
            ' the fourth, the reverse of the field and condition order used by mdSQLTransSet. The
            ' values must stay in the order comid, comInt32, bchid.
            stComCond = "comid,comInt32,bchid"
            ' Example: a checked box on branch 5 gives the value list "66,1,5" for the columns
            ' comid, comInt32, bchid.
            stComField = 66 & "," & If(ckMustEnterPax.Checked = False, "0", "1") & "," & _nBchid

            ' The queued insert sets only comid, comInt32 and bchid. Every other column of the new
            ' row takes whatever the table gives to columns left out of an insert.
            Call mdSqlTSql.mdSQLTransInsert(stMsg, "TCommon", stComCond, stComField)

        Else
            ' When the row exists, the comparison and update follow the usual check-box pattern.
            If comValue <> ckMustEnterPax.Checked Then
                bCommonDirty = True
                stComField = "comInt32=" & If(ckMustEnterPax.Checked, 1, 0) & ""
                stComCond = "comid=" & 66 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If
        End If

        ' comid 97, 98, 99 and 100 each store one check box as 1 or 0 in comInt32.
        If GetPrevVal(97) <> ckDisplayTotalCashSales.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckDisplayTotalCashSales.Checked, 1, 0) & ""
            stComCond = "comid=" & 97 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(98) <> ckBchStoTransShowCost.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckBchStoTransShowCost.Checked, 1, 0) & ""
            stComCond = "comid=" & 98 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(99) <> ckAllowRepayment.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckAllowRepayment.Checked, 1, 0) & ""
            stComCond = "comid=" & 99 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(100) <> ckGSTInclusive.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckGSTInclusive.Checked, 1, 0) & ""
            stComCond = "comid=" & 100 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 101 stores the receipt paper index. The same index is copied to gReceiptPaperType
        ' after a commit.
        If GetPrevVal(101) <> cbRcpPaperType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbRcpPaperType.SelectedIndex & ""
            stComCond = "comid=" & 101 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(103) <> cbCostType.SelectedIndex Then
            bCommonDirty = True
            ' gCalCostType takes the new value as soon as a change is found, before commit and
            ' also when bCheckDirty is True.
            gCalCostType = cbCostType.SelectedIndex
            stComField = "comInt32=" & cbCostType.SelectedIndex & ""
            stComCond = "comid=" & 103 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 105 is a check box. comid 109 and 110 below store combo indexes.
        If GetPrevVal(105) <> ckUIShowCstDlg.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckUIShowCstDlg.Checked, 1, 0) & ""
            stComCond = "comid=" & 105 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(109) <> cbPriceSel.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbPriceSel.SelectedIndex & ""
            stComCond = "comid=" & 109 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(110) <> cbNegativeTtlAmt.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbNegativeTtlAmt.SelectedIndex & ""
            stComCond = "comid=" & 110 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 111 and 112 use the check-box pattern. comid 113 and 114 below store combo
        ' indexes.
        If GetPrevVal(111) <> ckPurInOutShowCost.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPurInOutShowCost.Checked, 1, 0) & ""
            stComCond = "comid=" & 111 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(112) <> ckFindShowComm.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckFindShowComm.Checked, 1, 0) & ""
            stComCond = "comid=" & 112 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(113) <> cbReceiptFormat.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbReceiptFormat.SelectedIndex & ""
            stComCond = "comid=" & 113 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(114) <> cbTrnDtlDesp2.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbTrnDtlDesp2.SelectedIndex & ""
            stComCond = "comid=" & 114 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The currency symbol is compared and stored trimmed as Unicode text in comid 118.
        If GetPrevVal(118) <> txtCurrencySymbol.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtCurrencySymbol.Text.Trim) & "'"
            stComCond = "comid=" & 118 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The text is trimmed before mdVal. The same number is compared and then written to comid
        ' 120.
        If GetPrevVal(120) <> mdVal(txtAutoLogout.Text.Trim) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(txtAutoLogout.Text.Trim) & ""
            stComCond = "comid=" & 120 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 121 is a check box, and comid 122 below stores a combo index.
        If GetPrevVal(121) <> ckShowClockOnLogin.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckShowClockOnLogin.Checked, 1, 0) & ""
            stComCond = "comid=" & 121 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(122) <> cbNegativeItemAmt.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbNegativeItemAmt.SelectedIndex & ""
            stComCond = "comid=" & 122 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 124 takes the trimmed text through mdVal, like comid 120.
        If GetPrevVal(124) <> mdVal(txtReportMaxRoll.Text.Trim) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(txtReportMaxRoll.Text.Trim) & ""
            stComCond = "comid=" & 124 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(123) <> ckDuplicateCopyOnRcp.Checked Then
            ' gbShowDuplicateCopyOnRcp changes here during the comparison pass, so it follows the
            ' box even if the batch is never sent.
            gbShowDuplicateCopyOnRcp = ckDuplicateCopyOnRcp.Checked
            bCommonDirty = True
            stComField = "comInt32=" & If(ckDuplicateCopyOnRcp.Checked, 1, 0) & ""
            stComCond = "comid=" & 123 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 123 keeps the duplicate-copy flag in comInt32 and the receipt print permission
        ' index in comInt64.
        If GetPrevVal(123, "comInt64") <> cbPrintRcpPermission.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt64=" & cbPrintRcpPermission.SelectedIndex & ""
            stComCond = "comid=" & 123 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 125, 126, 128, 130 and 131 use the check-box pattern.
        If GetPrevVal(125) <> ckShowWeightOnReceipt.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckShowWeightOnReceipt.Checked, 1, 0) & ""
            stComCond = "comid=" & 125 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(126) <> ckCalCostStockAdj.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckCalCostStockAdj.Checked, 1, 0) & ""
            stComCond = "comid=" & 126 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(128) <> ckCombineItemAfterCash.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckCombineItemAfterCash.Checked, 1, 0) & ""
            stComCond = "comid=" & 128 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(130) <> ckShowPaxOnRcp.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckShowPaxOnRcp.Checked, 1, 0) & ""
            stComCond = "comid=" & 130 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(131) <> ckShowPropOnOrderList.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckShowPropOnOrderList.Checked, 1, 0) & ""
            stComCond = "comid=" & 131 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 132, 133 and 138 each store a combo index in comInt32.
        If GetPrevVal(132) <> cbPropListType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbPropListType.SelectedIndex & ""
            stComCond = "comid=" & 132 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(133) <> cbRcpRefundType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbRcpRefundType.SelectedIndex & ""
            stComCond = "comid=" & 133 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(138) <> cbKitchenPriceStyle.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbKitchenPriceStyle.SelectedIndex & ""
            stComCond = "comid=" & 138 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(134) <> txtHeaderProp.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtHeaderProp.Text) & "'"
            stComCond = "comid=" & 134 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 135, 136 and 137 use the check-box pattern, with 1 or 0 in comInt32.
        If GetPrevVal(135) <> ckRcpItemHideIfLineAmtZero.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckRcpItemHideIfLineAmtZero.Checked, 1, 0) & ""
            stComCond = "comid=" & 135 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(136) <> ckRcpItemCombine.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckRcpItemCombine.Checked, 1, 0) & ""
            stComCond = "comid=" & 136 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(137) <> ckShowICNoOnRcp.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckShowICNoOnRcp.Checked, 1, 0) & ""
            stComCond = "comid=" & 137 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' As with comid 4, the picker's full DateTime is compared and written, date included.
        If GetPrevVal(141) <> dpTransDateLock.Value Then
            bCommonDirty = True
            stComField = "comDateTime=" & mdDBUtil.mdSQLDateTime(dpTransDateLock.Value, True) & ""
            stComCond = "comid=" & 141 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 142 stores a combo index. comid 143 to 148 below are check boxes.
        If GetPrevVal(142) <> cbOrderListType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbOrderListType.SelectedIndex & ""
            stComCond = "comid=" & 142 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(143) <> ckPrintModifyItem.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintModifyItem.Checked, 1, 0) & ""
            stComCond = "comid=" & 143 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(144) <> ckPrintDeleteItem.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintDeleteItem.Checked, 1, 0) & ""
            stComCond = "comid=" & 144 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(145) <> ckPrintMoveTable.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintMoveTable.Checked, 1, 0) & ""
            stComCond = "comid=" & 145 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(146) <> ckPrintDuplicateRcp.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPrintDuplicateRcp.Checked, 1, 0) & ""
            stComCond = "comid=" & 146 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If
        If GetPrevVal(147) <> ckPCMenuGotoRootAfterOrder.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckPCMenuGotoRootAfterOrder.Checked, 1, 0) & ""
            stComCond = "comid=" & 147 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(148) <> ckShowTakeAwayOnRcp.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckShowTakeAwayOnRcp.Checked, 1, 0) & ""
            stComCond = "comid=" & 148 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The stored money value is compared against the decimal form of the entered amount.
        If GetPrevVal(149) <> CDec(mdVal(txtDailyAmt.Text)) Then
            bCommonDirty = True
            stComField = "comMoney=" & mdVal(txtDailyAmt.Text) & ""
            stComCond = "comid=" & 149 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 151 is a check box, and comid 152 stores the search type index.
        If GetPrevVal(151) <> ckTimeAttShowAllDate.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckTimeAttShowAllDate.Checked, 1, 0) & ""
            stComCond = "comid=" & 151 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(152) <> cbCustDlgSchType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbCustDlgSchType.SelectedIndex & ""
            stComCond = "comid=" & 152 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 150, 154, 156 and 157 use the check-box pattern. comid 158 stores the queue number
        ' type index.
        If GetPrevVal(150) <> ckUseAdvanceSch.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckUseAdvanceSch.Checked, 1, 0) & ""
            stComCond = "comid=" & 150 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(154) <> ckOpenDrawerNeedPermission.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckOpenDrawerNeedPermission.Checked, 1, 0) & ""
            stComCond = "comid=" & 154 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(156) <> ckShowZeroAmtPropOnRcp.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckShowZeroAmtPropOnRcp.Checked, 1, 0) & ""
            stComCond = "comid=" & 156 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(157) <> ckAllowStockOutWhenNegativeBal.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckAllowStockOutWhenNegativeBal.Checked, 1, 0) & ""
            stComCond = "comid=" & 157 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(158) <> cbQueueNoType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbQueueNoType.SelectedIndex & ""
            stComCond = "comid=" & 158 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If


        ' comid 160 and 162 use the check-box pattern.
        If GetPrevVal(160) <> ckAllowScanBarcode.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckAllowScanBarcode.Checked, 1, 0) & ""
            stComCond = "comid=" & 160 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(162) <> ckMustEnterTblRefNo.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMustEnterTblRefNo.Checked, 1, 0) & ""
            stComCond = "comid=" & 162 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The two end-of-day tokens have separate rows, comid 163 and 164. This differs from the
        ' receipt tokens, which share comid 166.
        If GetPrevVal(163) <> txtChatAccTokenEOD.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtChatAccTokenEOD.Text.Trim) & "'"
            stComCond = "comid=" & 163 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(164) <> txtSenderTokenEOD.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtSenderTokenEOD.Text.Trim) & "'"
            stComCond = "comid=" & 164 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' Both receipt tokens share one comString, joined as chat token then "|" then sender
        ' token. Compare and write use the same joined form.
        If GetPrevVal(166) <> txtChatAccTokenRcp.Text.Trim & "|" & txtSenderTokenRcp.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtChatAccTokenRcp.Text.Trim & "|" & txtSenderTokenRcp.Text.Trim) & "'"
            stComCond = "comid=" & 166 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 15, 169, 172 and 32 are check boxes. comid 170 and 173 store combo indexes.
        If GetPrevVal(15) <> ckMobileDontShowTrans.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMobileDontShowTrans.Checked, 1, 0) & ""
            stComCond = "comid=" & 15 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(169) <> ckQtyDlgDefaultOpen.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckQtyDlgDefaultOpen.Checked, 1, 0) & ""
            stComCond = "comid=" & 169 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(170) <> cbMultiCashierType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbMultiCashierType.SelectedIndex & ""
            stComCond = "comid=" & 170 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(172) <> ckOrderListShowLineAmt.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckOrderListShowLineAmt.Checked, 1, 0) & ""
            stComCond = "comid=" & 172 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(32) <> ckMenuStockQtyNotAllowNegativeOnRcp.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMenuStockQtyNotAllowNegativeOnRcp.Checked, 1, 0) & ""
            stComCond = "comid=" & 32 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(173) <> cbPntRcp.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbPntRcp.SelectedIndex & ""
            stComCond = "comid=" & 173 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 49 is a check box. comid 174, 178 and 179 store combo indexes.
        If GetPrevVal(49) <> ckSendToDeptAfterPayment.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckSendToDeptAfterPayment.Checked, 1, 0) & ""
            stComCond = "comid=" & 49 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(174) <> cbKitchenHeaderStyle.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbKitchenHeaderStyle.SelectedIndex & ""
            stComCond = "comid=" & 174 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(178) <> cbRptEODPostchat.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbRptEODPostchat.SelectedIndex & ""
            stComCond = "comid=" & 178 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(179) <> cbRptCloseCashPostchat.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbRptCloseCashPostchat.SelectedIndex & ""
            stComCond = "comid=" & 179 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'Kitchen List Printing
        ' Kitchen List Permission
        ' Kitchen List Display Style
        ' Kitchen List Font Size

        If GetPrevVal(180) <> txtKtnListPntName.Text.Trim Then
            ' comid 180 and 181 store trimmed names as Unicode text in comString.
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtKtnListPntName.Text.Trim) & "'"
            stComCond = "comid=" & 180 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(181) <> txtKtnListDeptName.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtKtnListDeptName.Text.Trim) & "'"
            stComCond = "comid=" & 181 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 182 stores a combo index, and comid 183 a check box.
        If GetPrevVal(182) <> cbKtnListNameType.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbKtnListNameType.SelectedIndex & ""
            stComCond = "comid=" & 182 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(183) <> ckKtnListShowProp.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckKtnListShowProp.Checked, 1, 0) & ""
            stComCond = "comid=" & 183 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If


        ' comid 184 holds the kitchen list detail font size in comInt32 and the header font size
        ' in comInt64.
        If GetPrevVal(184, "comInt32") <> mdVal(updnKtnListFontSizeDtl.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnKtnListFontSizeDtl.Text) & ""
            stComCond = "comid=" & 184 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(184, "comInt64") <> mdVal(updnKtnListFontSizeHdr.Text) Then
            bCommonDirty = True
            stComField = "comInt64=" & mdVal(updnKtnListFontSizeHdr.Text) & ""
            stComCond = "comid=" & 184 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 186 takes one up-down value read through Text.
        If GetPrevVal(186) <> mdVal(updnStkDpstDayOfExp.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnStkDpstDayOfExp.Text) & ""
            stComCond = "comid=" & 186 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The string is built once and reused for both the comparison and the write, so both see
        ' the same text.
        Dim st As String = GetTableButtonString()
        ' comid 187 holds the table button string in comString and the table font size in
        ' comInt64.
        If GetPrevVal(187, "comString") <> st Then
            bCommonDirty = True
            stComField = "comString='" & mdDBUtil.mdSQLMkStr(st) & "'"
            stComCond = "comid=" & 187 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' This up-down is read through Value rather than Text, unlike most up-downs above.
        If GetPrevVal(187, "comInt64") <> mdVal(updnTblFontSize.Value) Then
            bCommonDirty = True
            stComField = "comInt64=" & mdVal(updnTblFontSize.Value) & ""
            stComCond = "comid=" & 187 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 190 stores the top-up payment method index, and comid 191 a check box.
        If GetPrevVal(190) <> cbTopupPymMth.SelectedIndex Then
            bCommonDirty = True
            stComField = "comInt32=" & cbTopupPymMth.SelectedIndex & ""
            stComCond = "comid=" & 190 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(191) <> ckMenuStockQtyNotAllowNegativeOnOrder.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMenuStockQtyNotAllowNegativeOnOrder.Checked, 1, 0) & ""
            stComCond = "comid=" & 191 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 193 takes the trimmed text through mdVal. comid 195 below is a check box.
        If GetPrevVal(193) <> mdVal(txtImgExpandSize.Text.Trim) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(txtImgExpandSize.Text.Trim) & ""
            stComCond = "comid=" & 193 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(195) <> ckCanUseNewLineInItemName.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckCanUseNewLineInItemName.Checked, 1, 0) & ""
            stComCond = "comid=" & 195 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' Item sorting flags start at bit 1, and bit 0 is never set here. Order list is 2, kitchen
        ' list 4, kitchen ticket 8, receipt 16. Example: all four give 30.
        Dim nSortingItem As Integer
        nSortingItem = 0
        If ckSortingItem_OrderList.Checked Then : nSortingItem = nSortingItem Or (1 << 1) : End If
        If ckSortingItem_KtnList.Checked Then : nSortingItem = nSortingItem Or (1 << 2) : End If
        If ckSortingItem_KtnTkt.Checked Then : nSortingItem = nSortingItem Or (1 << 3) : End If
        If ckSortingItem_Rcp.Checked Then : nSortingItem = nSortingItem Or (1 << 4) : End If

        ' The whole bit set is compared and replaced. Example: order list and receipt give 2 + 16
        ' = 18, and a stored 18 queues nothing.
        If GetPrevVal(197) <> nSortingItem Then
            bCommonDirty = True
            stComField = "comInt32=" & nSortingItem & ""
            stComCond = "comid=" & 197 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 202 is a check box. The take-away name below is stored trimmed as Unicode text in
        ' comid 203.
        If GetPrevVal(202) <> ckTableNumAsTableRefNo.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckTableNumAsTableRefNo.Checked, 1, 0) & ""
            stComCond = "comid=" & 202 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'TakeAway Name
        If GetPrevVal(203) <> txtTakeAwayName.Text.Trim Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtTakeAwayName.Text.Trim) & "'"
            stComCond = "comid=" & 203 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' Convert.ToInt32 on a Decimal rounds a half to the even neighbour, like CInt. The
        ' conversion runs twice, once to compare and once to write, with equal results. comid 204
        ' and 205 follow the same pattern.
        If GetPrevVal(194) <> Convert.ToInt32(updnSchdBackup.Value) Then
            bCommonDirty = True
            stComField = "comInt32=" & Convert.ToInt32(updnSchdBackup.Value) & ""
            stComCond = "comid=" & 194 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(204) <> Convert.ToInt32(updnAutoSync.Value) Then
            bCommonDirty = True
            stComField = "comInt32=" & Convert.ToInt32(updnAutoSync.Value) & ""
            stComCond = "comid=" & 204 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(205) <> Convert.ToInt32(updnPntFailTimeout.Value) Then
            bCommonDirty = True
            stComField = "comInt32=" & Convert.ToInt32(updnPntFailTimeout.Value) & ""
            stComCond = "comid=" & 205 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 206 holds the order list detail font size in comInt32 and the header font size in
        ' comInt64.
        If GetPrevVal(206, "comInt32") <> mdVal(updnOrderListFontSizeDtl.Text) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnOrderListFontSizeDtl.Text) & ""
            stComCond = "comid=" & 206 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(206, "comInt64") <> mdVal(updnOrderListFontSizeHdr.Text) Then
            bCommonDirty = True
            stComField = "comInt64=" & mdVal(updnOrderListFontSizeHdr.Text) & ""
            stComCond = "comid=" & 206 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' comid 207 still uses the plain comparison. The NULL-safe form starts with the next
        ' setting.
        If GetPrevVal(207) <> ckMobileCannotSend.Checked Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMobileCannotSend.Checked, 1, 0) & ""
            stComCond = "comid=" & 207 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' From here on, a setting whose stored value may be NULL is tested with Is DBNull.Value
        ' first. OrElse then skips the comparison, and a NULL always counts as changed, so the
        ' first save fills the column.
        If (GetPrevVal(208) Is DBNull.Value OrElse GetPrevVal(208) <> ckMobileCannotHold.Checked) Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckMobileCannotHold.Checked, 1, 0) & ""
            stComCond = "comid=" & 208 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If (GetPrevVal(209) Is DBNull.Value OrElse GetPrevVal(209) <> mdVal(updnKtnTopMargin.Text)) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnKtnTopMargin.Text) & ""
            stComCond = "comid=" & 209 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If (GetPrevVal(210) Is DBNull.Value OrElse GetPrevVal(210) <> ckUseTableNfc.Checked) Then
            bCommonDirty = True
            stComField = "comInt32=" & If(ckUseTableNfc.Checked, 1, 0) & ""
            stComCond = "comid=" & 210 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The index written here is also the mode that chose comInt32 or comInt64 for the comid 36
        ' row count above.
        If (GetPrevVal(211) Is DBNull.Value OrElse GetPrevVal(211) <> cbMenuUIMode.SelectedIndex) Then
            bCommonDirty = True
            stComField = "comInt32=" & cbMenuUIMode.SelectedIndex & ""
            stComCond = "comid=" & 211 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If (GetPrevVal(212) Is DBNull.Value OrElse GetPrevVal(212) <> cbPropScreenMode.SelectedIndex) Then
            bCommonDirty = True
            stComField = "comInt32=" & cbPropScreenMode.SelectedIndex & ""
            stComCond = "comid=" & 212 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If (GetPrevVal(213) Is DBNull.Value OrElse GetPrevVal(213) <> mdVal(updnPropColNum.Text)) Then
            bCommonDirty = True
            stComField = "comInt32=" & mdVal(updnPropColNum.Text) & ""
            stComCond = "comid=" & 213 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The online POS key is stored as one string in the fixed order application code, secret
        ' key, store id, terminal id, separated by "|". Reordering these parts changes the stored
        ' form.
        Dim cOnlinePosKey As String = txtApplicationCode.Text.Trim() & "|" & txtSecretKey.Text.Trim() & "|" & txtStoreId.Text.Trim() & "|" & txtTerminalId.Text.Trim()
        ' Example: four empty boxes give "|||", which differs from a NULL and is written on the
        ' first save.
        If (GetPrevVal(214) Is DBNull.Value OrElse GetPrevVal(214) <> cOnlinePosKey) Then
            bCommonDirty = True
            stComField = "comString='" & mdDBUtil.mdSQLMkStr(cOnlinePosKey) & "'"
            stComCond = "comid=" & 214 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The contact number is normalised and written back to the text box before serialising, so
        ' the screen shows the value that is stored.
        txtEinvContact.Text = clsCommon.CheckTelNum(txtEinvContact.Text.Trim())
        ' The e-invoice identity is stored as JSON text and compared as text. The property order
        ' of this anonymous type fixes the JSON layout, so renaming or reordering a property makes
        ' every stored value differ and forces a write. An empty TIN, SST or TTX is stored as "NA"
        ' and never as an empty string.
        Dim cEinvKeys As String = JsonConvert.SerializeObject(New With {.Name = txtEinvCmpName.Text.Trim(),
                                                                        .IdentityType = cbEinvIdentityType.SelectedItem,
                                                                        .IdentityNum = txtEinvIdentityNum.Text.Trim(),
                                                                        .Email = txtEinvEmail.Text.Trim(),
                                                                        .Contact = txtEinvContact.Text.Trim(),
                                                                        .TIN = If(Not String.IsNullOrEmpty(txtEinvTIN.Text.Trim), txtEinvTIN.Text.Trim, "NA"),
                                                                        .SST = If(Not String.IsNullOrEmpty(txtEinvSST.Text.Trim), txtEinvSST.Text.Trim, "NA"),
                                                                        .TTX = If(Not String.IsNullOrEmpty(txtEinvTTX.Text.Trim), txtEinvTTX.Text.Trim, "NA")})
        ' The JSON is compared as text, so only an identical string counts as unchanged. Example:
        ' an empty TIN box gives "NA" in the TIN property, and a stored value built the same way
        ' compares equal.
        If (GetPrevVal(215) Is DBNull.Value OrElse GetPrevVal(215) <> cEinvKeys) Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(cEinvKeys) & "'"
            stComCond = "comid=" & 215 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The address JSON takes State and Country from SelectedValue. With no selection they
        ' serialise as null.
        Dim cEinvAddr As String = JsonConvert.SerializeObject(New With {.Addr0 = txtEinvAddr0.Text.Trim(),
                                                                        .Addr1 = txtEinvAddr1.Text.Trim(),
                                                                        .Addr2 = txtEinvAddr2.Text.Trim(),
                                                                        .Postal = txtEinvPostal.Text.Trim(),
                                                                        .City = txtEinvCity.Text.Trim(),
                                                                        .State = cbEinvState.SelectedValue,
                                                                        .Country = cbEinvCountry.SelectedValue})
        ' The address JSON follows the same text comparison as the identity JSON above.
        If (GetPrevVal(216) Is DBNull.Value OrElse GetPrevVal(216) <> cEinvAddr) Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(cEinvAddr) & "'"
            stComCond = "comid=" & 216 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The MSIC entry keeps the code from EditValue and the description as shown in the editor
        ' text.
        Dim cEinvMsic As String = JsonConvert.SerializeObject(New With {.MsicCode = cbEinvMsic.EditValue, .MsicDesp = cbEinvMsic.Text})
        ' Json.NET writes a Nothing EditValue as null. An empty MSIC choice still yields a
        ' non-empty JSON string, so it is compared and written like any other.
        If (GetPrevVal(217) Is DBNull.Value OrElse GetPrevVal(217) <> cEinvMsic) Then
            bCommonDirty = True
            stComField = "comString='" & mdDBUtil.mdSQLMkStr(cEinvMsic) & "'"
            stComCond = "comid=" & 217 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The e-invoice receipt wording is compared and stored trimmed as Unicode text in comid
        ' 218.
        If (GetPrevVal(218) Is DBNull.Value OrElse GetPrevVal(218) <> txtEInvReceiptWording.Text.Trim()) Then
            bCommonDirty = True
            stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtEInvReceiptWording.Text.Trim()) & "'"
            stComCond = "comid=" & 218 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The client id and both secrets are stored together as one JSON object. A change to any
        ' one of them rewrites all three.
        Dim cEInvClientCredentials As String = JsonConvert.SerializeObject(New With {.ClientId = txtEinvClientId.Text.Trim(),
                                                                                     .ClientSecret = txtEinvClientSecret.Text.Trim(),
                                                                                     .ClientSecret2 = txtEinvClientSecret2.Text.Trim()})

        ' The three credentials are serialised in a fixed property order. A stored string built in
        ' another order would differ and be rewritten.
        If (GetPrevVal(219) Is DBNull.Value OrElse GetPrevVal(219) <> cEInvClientCredentials) Then
            bCommonDirty = True
            stComField = "comString='" & mdDBUtil.mdSQLMkStr(cEInvClientCredentials) & "'"
            stComCond = "comid=" & 219 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'Loyalty'
        '------
        Dim nLoyaltyStyle As Integer = 0
        ' Loyalty style bits depend on each other. Bit 0 is active. Bit 1, web register, counts
        ' only when active. Bit 2, SMS, counts only when web register is also set. Examples:
        ' active, web and SMS give 7. Active with SMS but no web register gives 1, because the SMS
        ' box is ignored.
        nLoyaltyStyle = nLoyaltyStyle Or If(ckLoyaltyActive.Checked, 1 << 0, 0)

        ' The nesting enforces the dependencies. Unchecking active leaves bits 1 and 2 clear even
        ' when their boxes stay checked.
        If ckLoyaltyActive.Checked Then
            nLoyaltyStyle = nLoyaltyStyle Or If(ckLoyaltyAllowWebRegister.Checked, 1 << 1, 0)

            If ckLoyaltyAllowWebRegister.Checked Then
                nLoyaltyStyle = nLoyaltyStyle Or If(ckLoyaltyAllowSMS.Checked, 1 << 2, 0)
            End If
        End If

        ' comid 62 carries the loyalty style in comInt32, the merchant code in comString and the
        ' conversion rate in comFloat.
        If _nLoyaltyStyle <> nLoyaltyStyle Then
            ' _nLoyaltyStyle must hold the stored comInt32 of comid 62. The whole value is
            ' compared and replaced, so a stored bit above bit 2 makes it differ and is dropped.
            bCommonDirty = True
            stComField = "comInt32=" & nLoyaltyStyle & ""
            stComCond = "comid=" & 62 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'Whatsapp Menu style
        Dim nStyle As Integer = 0

        ' The WhatsApp flags are independent bits: active 1, EOD 2, charge close 4, transactions
        ' 8. Example: active plus EOD gives 3, stored in comInt32 of comid 77 beside the phone
        ' number in comString.
        nStyle = nStyle Or If(ckWhatsAppActive.Checked, 1 << 0, 0)
        nStyle = nStyle Or If(ckWhatsAppEOD.Checked, 1 << 1, 0)
        nStyle = nStyle Or If(ckWhatsAppChrClose.Checked, 1 << 2, 0)
        nStyle = nStyle Or If(ckWhatsAppTrans.Checked, 1 << 3, 0)

        ' The comparison uses _nWhatsAppStyle, not GetPrevVal. The whole four-bit value replaces
        ' comInt32 of comid 77.
        If _nWhatsAppStyle <> nStyle Then
            bCommonDirty = True
            stComField = "comInt32=" & nStyle & ""
            stComCond = "comid=" & 77 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' An empty conversion rate is replaced by 10 and shown in the box. The text box therefore
        ' always holds the value that is compared and written.
        If txtLoyaltyConvRate.Text.Trim = "" Then
            txtLoyaltyConvRate.Text = "10"
        End If
        ' The stored rate is compared with the trimmed text, and mdVal turns that text into the
        ' number written to comFloat.
        If IsDBNull(GetPrevVal(62, "comFloat")) OrElse GetPrevVal(62, "comFloat") <> txtLoyaltyConvRate.Text.Trim Then
            bCommonDirty = True
            stComField = "comFloat=" & mdVal(txtLoyaltyConvRate.Text.Trim) & ""
            stComCond = "comid=" & 62 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        ' The receipt style replaces the whole comid 21 comInt32 with a single bit: OptKuala 8,
        ' OptChuBang 4, OptStandard 2, OptMTF 0. Any other bit stored there is dropped on write.
        ' The test only looks at the chosen bit, so a stored value that already has that bit is
        ' not rewritten, even if other bits are also set.
        If cbRcpStyle.SelectedIndex = enumReceiptStyle.OptKuala Then
            ' Example: stored 10 (8 + 2) with OptKuala chosen gives 10 And 8 = 8, so nothing is
            ' written and the 2 stays. Stored 2 gives 2 And 8 = 0, so 8 replaces it.
            If (_nPrintRcpStyle And 1 << 3) <> 1 << 3 Then
                bCommonDirty = True
                stComField = "comInt32=" & (1 << 3)
                stComCond = "comid=" & 21 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If

        ElseIf cbRcpStyle.SelectedIndex = enumReceiptStyle.OptChuBang Then
            If (_nPrintRcpStyle And 1 << 2) <> 1 << 2 Then
                bCommonDirty = True
                stComField = "comInt32=" & (1 << 2)
                stComCond = "comid=" & 21 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If

        ElseIf cbRcpStyle.SelectedIndex = enumReceiptStyle.OptStandard Then
            If (_nPrintRcpStyle And 1 << 1) <> 1 << 1 Then
                bCommonDirty = True
                stComField = "comInt32=" & (1 << 1)
                stComCond = "comid=" & 21 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If

        ElseIf cbRcpStyle.SelectedIndex = enumReceiptStyle.OptMTF Then
            ' OptMTF is the only style tested against the whole value. Any nonzero stored value is
            ' reset to 0.
            If _nPrintRcpStyle <> 0 Then
                bCommonDirty = True
                stComField = "comInt32=" & 0
                stComCond = "comid=" & 21 & " and bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
            End If

        End If

        ' comid 90 and 91 read the named comDateTime column and compare it with the full picker
        ' value.
        If GetPrevVal(90, "comDateTime") <> dpTimeIn.Value Then
            bCommonDirty = True
            stComField = "comDateTime=" & mdDBUtil.mdSQLDateTime(dpTimeIn.Value, True) & ""
            stComCond = "comid=" & 90 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(91, "comDateTime") <> dpTimeOut.Value Then
            bCommonDirty = True
            stComField = "comDateTime=" & mdDBUtil.mdSQLDateTime(dpTimeOut.Value, True) & ""
            stComCond = "comid=" & 91 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'PC Kitchen listing display
        Dim nPCKtnShow As Integer = 0
        ' PC kitchen display adds weight as 1 and department as 2. Both together give 3.
        If ckPCKtnShowWeight.Checked Then nPCKtnShow = 1
        ' Example: department only gives 0 + 2 = 2, and weight only gives 1.
        If ckPCKtnShowDept.Checked Then nPCKtnShow = nPCKtnShow + 2

        ' comid 67 compares the stored number with this sum, so an unchanged pair of boxes queues
        ' nothing.
        If GetPrevVal(67) <> nPCKtnShow Then
            bCommonDirty = True
            stComField = "comInt32=" & nPCKtnShow & ""
            stComCond = "comid=" & 67 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'Kitchen Style
        Dim bTnkDirty As Boolean = False
        Dim nKtnStyle As Integer
        ' CInt raises InvalidCastException when GetPrevVal returns DBNull, so this row needs a
        ' value before the dialog can save at all.
        nKtnStyle = CInt(GetPrevVal(18))
        ' Each kitchen style owns one bit of the comid 18 value: ClassicPC bit 1, OptKuala bit 2,
        ' OptChuBang bit 3, OptStandard bit 5, OptKuala79 bit 6. A branch runs only when the
        ' chosen style's bit is not already set. It clears all five style bits, then adds the
        ' chosen one, and every other bit keeps its stored value. Example: stored 17 (bits 0 and
        ' 4) with OptStandard chosen stays 17 after clearing, and adding 32 gives 49. Using + in
        ' place of Or is correct only because the bit was cleared just before.
        If cbKitchenStyle.SelectedIndex = enumKtnStyle.ClassicPC AndAlso (nKtnStyle And 1 << 1) <> 1 << 1 Then
            nKtnStyle = nKtnStyle And Not (1 << 1)
            nKtnStyle = nKtnStyle And Not (1 << 2)
            nKtnStyle = nKtnStyle And Not (1 << 3)
            nKtnStyle = nKtnStyle And Not (1 << 5)
            nKtnStyle = nKtnStyle And Not (1 << 6)
            nKtnStyle = nKtnStyle + (1 << 1)
            bTnkDirty = True
        ElseIf cbKitchenStyle.SelectedIndex = enumKtnStyle.OptKuala AndAlso (nKtnStyle And 1 << 2) <> 1 << 2 Then
            nKtnStyle = nKtnStyle And Not (1 << 1)
            nKtnStyle = nKtnStyle And Not (1 << 2)
            nKtnStyle = nKtnStyle And Not (1 << 3)
            nKtnStyle = nKtnStyle And Not (1 << 5)
            nKtnStyle = nKtnStyle And Not (1 << 6)
            nKtnStyle = nKtnStyle + (1 << 2)
            bTnkDirty = True
        ElseIf cbKitchenStyle.SelectedIndex = enumKtnStyle.OptChuBang AndAlso (nKtnStyle And 1 << 3) <> 1 << 3 Then
            nKtnStyle = nKtnStyle And Not (1 << 1)
            nKtnStyle = nKtnStyle And Not (1 << 2)
            nKtnStyle = nKtnStyle And Not (1 << 3)
            nKtnStyle = nKtnStyle And Not (1 << 5)
            nKtnStyle = nKtnStyle And Not (1 << 6)
            nKtnStyle = nKtnStyle + (1 << 3)
            bTnkDirty = True
        ElseIf cbKitchenStyle.SelectedIndex = enumKtnStyle.OptStandard AndAlso (nKtnStyle And 1 << 5) <> 1 << 5 Then
            nKtnStyle = nKtnStyle And Not (1 << 1)
            nKtnStyle = nKtnStyle And Not (1 << 2)
            nKtnStyle = nKtnStyle And Not (1 << 3)
            nKtnStyle = nKtnStyle And Not (1 << 5)
            nKtnStyle = nKtnStyle And Not (1 << 6)
            nKtnStyle = nKtnStyle + (1 << 5)
            bTnkDirty = True
        ElseIf cbKitchenStyle.SelectedIndex = enumKtnStyle.OptKuala79 AndAlso (nKtnStyle And 1 << 6) <> 1 << 6 Then
            nKtnStyle = nKtnStyle And Not (1 << 1)
            nKtnStyle = nKtnStyle And Not (1 << 2)
            nKtnStyle = nKtnStyle And Not (1 << 3)
            nKtnStyle = nKtnStyle And Not (1 << 5)
            nKtnStyle = nKtnStyle And Not (1 << 6)
            nKtnStyle = nKtnStyle + (1 << 6)
            bTnkDirty = True
        End If

        ' The kitchen style is written only when a branch above changed it. A style whose bit is
        ' already set leaves the stored value untouched, even when other style bits are also set.
        If bTnkDirty Then
            bCommonDirty = True
            stComField = "comInt32=" & nKtnStyle & ""
            stComCond = "comid=" & 18 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If


        ' comid 18 keeps the kitchen ticket detail font size in comFloat and the header font size
        ' in comInt64 beside the style bits in comInt32.
        If GetPrevVal(18, "comFloat") <> mdVal(updnKtnTktFontSizeDtl.Text) Then
            bCommonDirty = True
            stComField = "comFloat=" & mdVal(updnKtnTktFontSizeDtl.Text) & ""
            stComCond = "comid=" & 18 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        If GetPrevVal(18, "comInt64") <> mdVal(updnKtnTktFontSizeHdr.Text) Then
            bCommonDirty = True
            stComField = "comInt64=" & mdVal(updnKtnTktFontSizeHdr.Text) & ""
            stComCond = "comid=" & 18 & " and bchid=" & _nBchid
            Call mdSqlTSql.mdSQLTransSet(stMsg, "TCommon", stComField, stComCond)
        End If

        'syncommon
        If _nBchid = 9999 OrElse _nBchid = 0 Then

            'retail group pricing
            If GetPrevSyncVal(1, "") <> GetPricingGroupName() Then

                bCommonDirty = True
                stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(GetPricingGroupName()) & "'"
                stComCond = "comid=" & 1 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If

            'retail button customization
            If GetPrevSyncVal(3, "") <> GetRetailButtonString() Then
                bCommonDirty = True
                stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(GetRetailButtonString()) & "'"
                stComCond = "comid=" & 3 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If


            ' comid 4 of TSyncCommon uses the check-box pattern, 1 or 0 in comInt32.
            If GetPrevSyncVal(4, "") <> ckTimeAttPromptInputBox.Checked Then
                bCommonDirty = True
                stComField = "comInt32=" & If(ckTimeAttPromptInputBox.Checked, 1, 0) & ""
                stComCond = "comid=" & 4 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If

            ' comid 6 holds the redeem rate in comMoney and the redeem type index in comInt32.
            ' Each is written on its own.
            If GetPrevSyncVal(6, "comMoney") <> mdVal(txtCstRedeemRate.Text) Then
                bCommonDirty = True
                stComField = "comMoney=" & mdVal(txtCstRedeemRate.Text) & ""
                stComCond = "comid=" & 6 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            If GetPrevSyncVal(6, "comInt32") Is DBNull.Value OrElse GetPrevSyncVal(6, "comInt32") <> cbCustPointRedeemType.SelectedIndex Then
                bCommonDirty = True
                stComField = "comInt32=" & cbCustPointRedeemType.SelectedIndex & ""
                stComCond = "comid=" & 6 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            ' comid 7 takes the minimum redeem points through mdVal into comInt32. comid 11 and 12
            ' below are a check box and a combo index.
            If GetPrevSyncVal(7, "") <> mdVal(txtMinRedeemPoint.Text) Then
                bCommonDirty = True
                stComField = "comInt32=" & mdVal(txtMinRedeemPoint.Text) & ""
                stComCond = "comid=" & 7 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            If GetPrevSyncVal(11, "") <> ckRedeemGivenPoint.Checked Then
                bCommonDirty = True
                stComField = "comInt32=" & If(ckRedeemGivenPoint.Checked, 1, 0) & ""
                stComCond = "comid=" & 11 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            If GetPrevSyncVal(12, "") <> cbCustPointType.SelectedIndex Then
                bCommonDirty = True
                stComField = "comInt32=" & cbCustPointType.SelectedIndex & ""
                stComCond = "comid=" & 12 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            ' The wording texts of comid 13, 14 and 15 are compared and written untrimmed, so
            ' spaces and line breaks are kept as typed.
            If GetPrevSyncVal(13, "") <> txtPointEarnWording.Text Then
                bCommonDirty = True
                stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtPointEarnWording.Text) & "'"
                stComCond = "comid=" & 13 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            If GetPrevSyncVal(14, "") <> txtPointRedeemWording.Text Then
                bCommonDirty = True
                stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtPointRedeemWording.Text) & "'"
                stComCond = "comid=" & 14 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            If GetPrevSyncVal(15, "") <> txtPointBalanceWording.Text Then
                bCommonDirty = True
                stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(txtPointBalanceWording.Text) & "'"
                stComCond = "comid=" & 15 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            Dim nSyncSetting As Long

            ' Report selections are widened to Long and stored in comInt64.
            nSyncSetting = CLng(GetSalesTransRptSelChr())
            If GetPrevSyncVal(16, "") <> nSyncSetting Then
                bCommonDirty = True
                stComField = "comInt64=" & nSyncSetting & ""
                stComCond = "comid=" & 16 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If

            ' Same widening for the end-of-day selections, stored in comid 17.
            nSyncSetting = CLng(GetSalesTransRptSelEod())
            If GetPrevSyncVal(17, "") <> nSyncSetting Then
                bCommonDirty = True
                stComField = "comInt64=" & nSyncSetting & ""
                stComCond = "comid=" & 17 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If

            If GetPrevSyncVal(18, "") <> cbCpnCreateMethod.SelectedIndex Then
                bCommonDirty = True
                ' gnCouponCreateMethod changes during the comparison pass, before any commit and
                ' also when bCheckDirty is True.
                gnCouponCreateMethod = cbCpnCreateMethod.SelectedIndex
                stComField = "comInt32=" & cbCpnCreateMethod.SelectedIndex & ""
                stComCond = "comid=" & 18 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If

            ' comid 19 and comid 20 each pair an amount in comMoney with a type string in
            ' comString taken from the combo's SelectedItem.
            If GetPrevSyncVal(19, "comMoney") Is DBNull.Value OrElse GetPrevSyncVal(19, "comMoney") <> mdVal(txtDefaultPointPrice.Text) Then
                bCommonDirty = True
                stComField = "comMoney=" & mdVal(txtDefaultPointPrice.Text) & ""
                stComCond = "comid=" & 19 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            ' SelectedItem is compared as it is and is Nothing when no item is chosen. The same
            ' item is passed to mdSQLMkStr for the write.
            If GetPrevSyncVal(19, "comString") Is DBNull.Value OrElse GetPrevSyncVal(19, "comString") <> cbDefaultPointPriceType.SelectedItem Then
                bCommonDirty = True
                stComField = "comString='" & mdDBUtil.mdSQLMkStr(cbDefaultPointPriceType.SelectedItem) & "'"
                stComCond = "comid=" & 19 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            If GetPrevSyncVal(20, "comMoney") Is DBNull.Value OrElse GetPrevSyncVal(20, "comMoney") <> mdVal(txtDefaultCommValue.Text) Then
                bCommonDirty = True
                stComField = "comMoney=" & mdVal(txtDefaultCommValue.Text) & ""
                stComCond = "comid=" & 20 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            If GetPrevSyncVal(20, "comString") Is DBNull.Value OrElse GetPrevSyncVal(20, "comString") <> cbDefaultCommType.SelectedItem Then
                bCommonDirty = True
                stComField = "comString='" & mdDBUtil.mdSQLMkStr(cbDefaultCommType.SelectedItem) & "'"
                stComCond = "comid=" & 20 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If
            ' SelectedValue depends on the combo's value binding. The value written is that value,
            ' not the displayed text.
            If GetPrevSyncVal(21, "comString") Is DBNull.Value OrElse GetPrevSyncVal(21, "comString") <> cbDefaultUsrLvlTemp.SelectedValue Then
                bCommonDirty = True
                stComField = "comString=N'" & mdDBUtil.mdSQLMkStr(cbDefaultUsrLvlTemp.SelectedValue) & "'"
                stComCond = "comid=" & 21 & ""
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TSyncCommon", stComField, stComCond)
            End If

        End If


        ' A document prefix is written only when its box holds non-blank text. A blank box leaves
        ' the stored prefix unchanged, so a prefix cannot be cleared to empty from this dialog.
        If Not String.IsNullOrWhiteSpace(txtStoAssembly.Text) Then
            ' Each document type has its own docid, and each branch its own row in TDocPrefix. The
            ' condition names both, so other branches keep their prefixes.
            If GetPrevDocPrefixVal(1) <> txtStoAssembly.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtStoAssembly.Text.Trim) & "'"
                stComCond = "docid=" & 1 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If

        'DocPrefix
        If Not String.IsNullOrWhiteSpace(txtCashSales.Text) Then
            If GetPrevDocPrefixVal(2) <> txtCashSales.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtCashSales.Text.Trim) & "'"
                stComCond = "docid=" & 2 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtCashSalesRefund.Text) Then
            If GetPrevDocPrefixVal(3) <> txtCashSalesRefund.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtCashSalesRefund.Text.Trim) & "'"
                stComCond = "docid=" & 3 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtDeposit.Text) Then
            If GetPrevDocPrefixVal(6) <> txtDeposit.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtDeposit.Text.Trim) & "'"
                stComCond = "docid=" & 6 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtDepositRefund.Text) Then
            If GetPrevDocPrefixVal(7) <> txtDepositRefund.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtDepositRefund.Text.Trim) & "'"
                stComCond = "docid=" & 7 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtInvoice.Text) Then
            If GetPrevDocPrefixVal(8) <> txtInvoice.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtInvoice.Text.Trim) & "'"
                stComCond = "docid=" & 8 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtCreditNote.Text) Then
            If GetPrevDocPrefixVal(9) <> txtCreditNote.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtCreditNote.Text.Trim) & "'"
                stComCond = "docid=" & 9 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtKnockOff.Text) Then
            If GetPrevDocPrefixVal(10) <> txtKnockOff.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtKnockOff.Text.Trim) & "'"
                stComCond = "docid=" & 10 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtKnockOffRefund.Text) Then
            If GetPrevDocPrefixVal(11) <> txtKnockOffRefund.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtKnockOffRefund.Text.Trim) & "'"
                stComCond = "docid=" & 11 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtStoIssBch.Text) Then
            If GetPrevDocPrefixVal(12) <> txtStoIssBch.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtStoIssBch.Text.Trim) & "'"
                stComCond = "docid=" & 12 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtStoRcvBch.Text) Then
            If GetPrevDocPrefixVal(13) <> txtStoRcvBch.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtStoRcvBch.Text.Trim) & "'"
                stComCond = "docid=" & 13 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtStoIssHQ.Text) Then
            If GetPrevDocPrefixVal(14) <> txtStoIssHQ.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtStoIssHQ.Text.Trim) & "'"
                stComCond = "docid=" & 14 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtStoRcvHQ.Text) Then
            If GetPrevDocPrefixVal(15) <> txtStoRcvHQ.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtStoRcvHQ.Text.Trim) & "'"
                stComCond = "docid=" & 15 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtStoAdj.Text) Then
            If GetPrevDocPrefixVal(16) <> txtStoAdj.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtStoAdj.Text.Trim) & "'"
                stComCond = "docid=" & 16 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtPurchaseInOutReceive.Text) Then
            If GetPrevDocPrefixVal(17) <> txtPurchaseInOutReceive.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtPurchaseInOutReceive.Text.Trim) & "'"
                stComCond = "docid=" & 17 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtPurchaseInOutReturn.Text) Then
            If GetPrevDocPrefixVal(18) <> txtPurchaseInOutReturn.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtPurchaseInOutReturn.Text.Trim) & "'"
                stComCond = "docid=" & 18 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtStoDeposit.Text) Then
            If GetPrevDocPrefixVal(19) <> txtStoDeposit.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtStoDeposit.Text.Trim) & "'"
                stComCond = "docid=" & 19 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtTopUp.Text) Then
            If GetPrevDocPrefixVal(20) <> txtTopUp.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtTopUp.Text.Trim) & "'"
                stComCond = "docid=" & 20 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtTopUpRefund.Text) Then
            If GetPrevDocPrefixVal(21) <> txtTopUpRefund.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtTopUpRefund.Text.Trim) & "'"
                stComCond = "docid=" & 21 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtCoupon.Text) Then
            If GetPrevDocPrefixVal(22) <> txtCoupon.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtCoupon.Text.Trim) & "'"
                stComCond = "docid=" & 22 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtCouponRefund.Text) Then
            If GetPrevDocPrefixVal(23) <> txtCouponRefund.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtCouponRefund.Text.Trim) & "'"
                stComCond = "docid=" & 23 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtCstDebtorCode.Text) Then
            If GetPrevDocPrefixVal(24) <> txtCstDebtorCode.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtCstDebtorCode.Text.Trim) & "'"
                stComCond = "docid=" & 24 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If
        If Not String.IsNullOrWhiteSpace(txtSprDebtorCode.Text) Then
            If GetPrevDocPrefixVal(25) <> txtSprDebtorCode.Text.Trim() Then
                bCommonDirty = True
                stComField = "docPrefix=N'" & mdDBUtil.mdSQLMkStr(txtSprDebtorCode.Text.Trim) & "'"
                stComCond = "docid=" & 25 & " AND bchid=" & _nBchid
                Call mdSqlTSql.mdSQLTransSet(stMsg, "TDocPrefix", stComField, stComCond)
            End If
        End If

        ' Printer lists are replaced, not patched: every TPntInfo row of this type and branch is
        ' deleted, then every row still in the table is inserted again. AcceptChanges runs before
        ' the loop so that rows the user removed, still in the table with state Deleted, drop out.
        ' Reading a field of a Deleted row raises DeletedRowInaccessibleException, and those rows
        ' would otherwise be inserted again. This block also runs when bCheckDirty is True, so
        ' after a check-only call these rows read as Unchanged.
        If bRcpPntDirty Then
            ' The literal piType in the delete must equal enumPntDrw.RcpPnt, which the inserts
            ' write. If the two drift apart, each save leaves the old rows in place and adds a
            ' second set beside them.
            Call mdSqlTSql.mdSQLTransDelete(stMsg, "TPntInfo", "piType=" & 1 & " and bchid=" & _nBchid)
            _dtRcpPnt.AcceptChanges()
            For i = 0 To _dtRcpPnt.Rows.Count - 1
                stComField = ""
                stComCond = ""

                ' Each mdDBInstString call adds one column and its value to the two strings, with
                ' "|" as the last argument. The order of the calls sets the order of the insert's
                ' columns.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piPCName", _dtRcpPnt.Rows(i)("piPCName"), "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piDevName", _dtRcpPnt.Rows(i)("piDevName"), "|")
                ' piCCType is copied as held in the table. The grid's handlers replace a blank
                ' type with 0 whenever that cell is edited or formatted.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piCCType", _dtRcpPnt.Rows(i)("piCCType"), "|")

                ' A drawer port is kept only when a cash-drawer type is set. With
                ' enumCashDrwCCType.None the port is stored empty whatever the grid holds.
                If _dtRcpPnt.Rows(i)("piCCType") = enumCashDrwCCType.None Then
                    Call mdDBUtil.mdDBInstString(stComField, stComCond, "piCCPort", "", "|")
                Else
                    Call mdDBUtil.mdDBInstString(stComField, stComCond, "piCCPort", _dtRcpPnt.Rows(i)("piCCPort"), "|")
                End If
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piType", enumPntDrw.RcpPnt, "|")
                ' bchid comes from _nBchid, not from the row, so every inserted printer belongs to
                ' the branch the dialog edits.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "bchid", _nBchid, "|")

                Call mdSqlTSql.mdSQLTransInsert(stMsg, "TPntInfo", stComField, stComCond)

            Next
        End If

        If bDrwPntDirty Then
            ' Same replace-all rule for cash drawers: the literal 2 must match enumPntDrw.Drw, and
            ' AcceptChanges must come before the loop for the reason given for receipt printers.
            Call mdSqlTSql.mdSQLTransDelete(stMsg, "TPntInfo", "piType=" & 2 & " and bchid=" & _nBchid)
            _dtDrw.AcceptChanges()
            For i = 0 To _dtDrw.Rows.Count - 1
                stComField = ""
                stComCond = ""

                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piPCName", _dtDrw.Rows(i)("piPCName"), "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piDevName", _dtDrw.Rows(i)("piDevName"), "|")
                ' Drawer rows also carry piCmd, which the receipt and kitchen printer rows do not
                ' write.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piCmd", _dtDrw.Rows(i)("piCmd"), "|")

                ' A NULL piOPOS is written as False, so every inserted drawer row carries an
                ' explicit value.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piOPOS", If(Not IsDBNull(_dtDrw.Rows(i)("piOPOS")), _dtDrw.Rows(i)("piOPOS"), False), "|")
                ' Every drawer row gets an empty piCCPort, whatever the table holds.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piCCPort", "", "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piType", enumPntDrw.Drw, "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "bchid", _nBchid, "|")

                Call mdSqlTSql.mdSQLTransInsert(stMsg, "TPntInfo", stComField, stComCond)

            Next
        End If

        If bPCKtnPntDirty Then
            ' Same replace-all rule for PC kitchen printers: the literal 3 must match
            ' enumPntDrw.KtnPnt used in the inserts.
            Call mdSqlTSql.mdSQLTransDelete(stMsg, "TPntInfo", "piType=" & 3 & " and bchid=" & _nBchid)
            _dtPCKtn.AcceptChanges()
            For i = 0 To _dtPCKtn.Rows.Count - 1
                stComField = ""
                stComCond = ""

                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piPCName", _dtPCKtn.Rows(i)("piPCName"), "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piDevName", _dtPCKtn.Rows(i)("piDevName"), "|")
                ' PC kitchen rows carry only the PC name, device name, an empty port, the type and
                ' the branch.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piCCPort", "", "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "piType", enumPntDrw.KtnPnt, "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "bchid", _nBchid, "|")

                Call mdSqlTSql.mdSQLTransInsert(stMsg, "TPntInfo", stComField, stComCond)

            Next
        End If

        If bOdrPntDirty Then
            ' Every order-list printer link of the branch is deleted, then the whole table is
            ' inserted back, one TTblGrpPnt row per table group.
            Call mdSqlTSql.mdSQLTransDelete(stMsg, "TTblGrpPnt", "bchid=" & _nBchid)
            For i = 0 To _dtOdrPnt.Rows.Count - 1
                stComField = ""
                stComCond = ""

                ' Each row supplies tblgrpid and the printer name, and bchid again comes from
                ' _nBchid.
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "tblgrpid", _dtOdrPnt.Rows(i)("tblgrpid"), "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "tblgrpOdrListPrinter", _dtOdrPnt.Rows(i)("tblgrpOdrListPrinter"), "|")
                Call mdDBUtil.mdDBInstString(stComField, stComCond, "bchid", _nBchid, "|")

                Call mdSqlTSql.mdSQLTransInsert(stMsg, "TTblGrpPnt", stComField, stComCond)

            Next
        End If

        ' Check-only mode: True means nothing to save. The batch built above is dropped without
        ' being sent.
        If bCheckDirty Then
            ' And does not short-circuit, but every operand is a plain Boolean, so the result is
            ' the same as with AndAlso.
            If bCommonDirty = False And bDrwPntDirty = False And bRcpPntDirty = False And _
                                                bPCKtnPntDirty = False And _
                                                 bOdrPntDirty = False Then
                ' True here means nothing differs from what was loaded.
                Save = True
            Else
                ' Any single flag that is set makes a check-only call return False.
                Save = False
            End If
        Else

            If bCommonDirty = False And bDrwPntDirty = False And bRcpPntDirty = False And _
                                                bPCKtnPntDirty = False And _
                                                bOdrPntDirty = False Then
                ' Nothing changed, so the batch, which holds only its header, is discarded. The
                ' result is True, the same as after a commit.
                Save = True
            Else

                ' COMMIT is added only on this path. The finished batch is then sent in one call,
                ' so every queued change is applied together.
                stMsg = stMsg & " COMMIT TRANSACTION " & vbNewLine
                ' mdWait(True) here and mdWait(False) at the end bracket the database call and the
                ' refresh of the globals.
                Call mdUtil.mdWait(True)
                ' The whole batch, from begin transaction to COMMIT, goes to the database in this
                ' single call.
                Call mdSqlComm.mdSQLTransEndRet(stMsg, False)

                ' The in-memory globals are refreshed only after the batch is sent. The tax and
                ' service charge are read from the text boxes, so they keep the typed rate even
                ' when the GST switch rewrote the stored rate in the same batch.
                gdecTaxFee = mdVal(txtGovTax.Text)
                ' These globals take their values straight from the controls, matching what was
                ' just written for comid 150, 101 and 154.
                gbUseAdvanceSearch = ckUseAdvanceSch.Checked
                gReceiptPaperType = cbRcpPaperType.SelectedIndex
                gbOpenDrawerNeedPermission = ckOpenDrawerNeedPermission.Checked
                gdecSvcChgFee = mdVal(txtSvcChg.Text)

                ' gdtTimeDayShift takes the picker's full DateTime, the same value compared and
                ' written for comid 4.
                gdtTimeDayShift = dpDayShiftedTime.Value
                ' DoSyncNow runs only after the batch has been sent, never in check mode or when
                ' nothing changed.
                Call clsCommon.DoSyncNow()

                ' After a commit the result is True, the same value a normal save returns when
                ' there was nothing to write.
                Save = True

                ' Closes the wait started before the batch was sent.
                Call mdUtil.mdWait(False)

            End If
        End If

    End Function

End Class

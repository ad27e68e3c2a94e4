' Writes the item being edited on this form back to the database and reports whether the write
' succeeded. Save first checks the form input. It then compares the controls with the loaded row
' in _dtMnItem and with the _Dirty flags to decide which tables need writing. Next it builds one
' T-SQL batch: row-version checks, duplicate checks, then a transaction that rewrites the item row
' and its category, price, property and stock-item mappings for one branch or for every branch of
' a group-edit selection. The batch returns either the item id or a message string, and Save tells
' the two apart by the returned type.
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Office.Utils
Imports Newtonsoft.Json.Linq

Partial Public Class dlgMnItmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when nothing changed or when the batch committed, and False on failed
    ''' validation, a cancelled prompt or a server message. On success a new item's id is written
    ''' back into _nId, so a second call updates that row instead of inserting another.
    ''' </summary>
    Private Function Save() As Boolean
        Dim bRet As Boolean
        Dim szSQL As String
        Dim nMnItemId As Object
        Dim szField As String
        Dim szValue As String
        Dim szUpdate As String
        ' Set when any column of the TMnItem row itself must be written; this is separate from the
        ' _Dirty flags, which cover the mapping tables.
        Dim bItemDirty As Boolean
        ' Only read after a successful save, to decide whether to click btWebInfo.
        Dim bDoNotRefreshTime As Boolean

        bItemDirty = False
        bDoNotRefreshTime = False
        bRet = False

        ' Validation runs before any SQL is built, so each early Return leaves the database
        ' untouched and never turns the wait cursor on.
        If txtName.Text.Trim() = "" Then
            MsgBox(mdTools.mdGetLangString("resLang", "ItemNameCannotEmpty", ""), MsgBoxStyle.Exclamation)
            Return bRet
        End If

        ' The SST and classification checks apply only while their combos are visible; hidden
        ' combos are skipped here and handled separately when the row is written.
        If cbSSTCode.Visible Then
            If cbSSTCode.EditValue Is Nothing OrElse cbSSTCode.EditValue = 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "SSTCodeCannotEmpty", "SST Code Cannot Empty"), MsgBoxStyle.Exclamation)
                Return bRet
            End If
        End If

        If cbClassificationCode.Visible Then
            If cbClassificationCode.EditValue Is Nothing OrElse cbClassificationCode.EditValue Is DBNull.Value OrElse String.IsNullOrEmpty(cbClassificationCode.EditValue) Then
                MsgBox(mdTools.mdGetLangString("Global", "ClassificationCodeCannotEmpty", "Classification Code Cannot Empty"), MsgBoxStyle.Exclamation)
                Return bRet
            End If
        End If

        ' In use-rate mode (index 1), a rate of zero or less makes Save return False without
        ' showing any message.
        If cbPriceType.SelectedIndex = 1 Then
            If mdUtil.mdVal(txtPriceUseRate.Text) <= 0 Then Return bRet
        End If

        ' In multiple-price mode (index 0) at least one price row is required. Each row priced at
        ' 0 gets its own OK/Cancel prompt. For example, with three rows of which two are 0, the
        ' user sees up to two prompts, and cancelling either one aborts the save.
        If cbPriceType.SelectedIndex = 0 Then
            If _dtItmPrice.Rows.Count = 0 Then
                MsgBox(mdTools.mdGetLangString("resLang", "PriceCannotEmpty", ""), MsgBoxStyle.Exclamation)
                Return bRet
            End If
            For i As Integer = 0 To _dtItmPrice.Rows.Count - 1
                If _dtItmPrice.Rows(i)("mapItmPricePrice") = 0 Then
                    If MsgBox(mdTools.mdGetLangString("Global", "PriceIsEmptyDoYouWantToSave", ""), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) = vbCancel Then
                        Return bRet
                    End If
                End If
            Next
        End If

        ' An empty receipt name takes the trimmed item name, so it is filled in before the dirty
        ' comparison and before the insert.
        If txtRcpName.Text.Trim() = "" Then
            txtRcpName.Text = txtName.Text.Trim()
        End If

        ' For an existing item, each loaded column is compared with its control; any single
        ' difference marks the item row dirty. A new item (_nId = 0) skips the comparison and
        ' forces both the item row and the prices to be written.
        If _nId <> 0 Then
            If _dtMnItem.Rows(0)("mnitmName") <> txtName.Text.Trim Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmRcpName") <> txtRcpName.Text.Trim Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmKtnName") <> txtKtnName.Text.Trim Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmPLU") <> txtPLU.Text.Trim Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmActive") <> ckActive.Checked Then bItemDirty = True
            ' A stored colour of 0 together with a button showing the form's own back colour
            ' counts as no colour, and no comparison is made. For example, stored 0 with an
            ' unchanged button is not dirty. Stored 0 with a button the user recoloured compares
            ' the nonzero ToArgb value with 0 and is dirty.
            If _dtMnItem.Rows(0)("mnitmBackColor") <> 0 OrElse btColor.BackColor <> Me.BackColor Then
                If _dtMnItem.Rows(0)("mnitmBackColor") <> btColor.BackColor.ToArgb() Then bItemDirty = True
            End If
            If _dtMnItem.Rows(0)("mnitmStyle") <> txtStyle.Text.Trim() Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmCommission") <> mdUtil.mdVal(txtCommission.Text) Then bItemDirty = True
            ' The boolean column is compared with the result of testing combo index 0, so index 0
            ' corresponds to a stored True.
            If _dtMnItem.Rows(0)("mnitmTypeCommissionPercent") <> (cbTypeCommissionPercent.SelectedIndex = 0) Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmPointPrice") <> mdUtil.mdVal(txtPointPrice.Text) Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmTypePointPricePercent") <> (cbTypePointPricePercent.SelectedIndex = 0) Then bItemDirty = True
            If cbSSTCode.Visible Then
                If _dtMnItem.Rows(0)("sstaccid") <> cbSSTCode.EditValue Then bItemDirty = True
            End If
            If cbClassificationCode.Visible Then
                ' A NULL stored classification always counts as a change while the combo is
                ' visible, because a NULL cannot be compared with the combo's value.
                If _dtMnItem.Rows(0)("mnitmClassificationCode") Is DBNull.Value OrElse _dtMnItem.Rows(0)("mnitmClassificationCode") <> cbClassificationCode.EditValue Then bItemDirty = True
            End If

            If _dtMnItem.Rows(0)("mnitmSvcChg") <> ckSvcChg.Checked Then bItemDirty = True
            If _dtMnItem.Rows(0)("mnitmGovTax") <> ckGovTax.Checked Then bItemDirty = True
            ' Both sides pass through mdVal, so a NULL or empty stored duration and an empty text
            ' box are compared as numbers rather than as raw values.
            If mdUtil.mdVal(_dtMnItem.Rows(0)("mnitmDuration")) <> mdUtil.mdVal(txtDuration.Text) Then bItemDirty = True
            ' The price group is compared only when GetKeyCode returns this exact literal; the
            ' same test guards writing mnpricegrpid and the group price copy further down.
            If clsKeyCode.GetKeyCode = "K3yHt6" Then
                If mdUtil.mdVal(_dtMnItem.Rows(0)("mnpricegrpid")) <> mdUtil.mdVal(cbPriceGrp.EditValue) Then bItemDirty = True
            End If
            If _dtMnItem.Rows(0)("mnitmHide") <> ckHide.Checked Then bItemDirty = True

            ' Switching the price type forces every price mapping row to be rewritten, even if the
            ' price grid itself was not touched.
            If _nPriceType <> cbPriceType.SelectedIndex Then _DirtyPrice = True

            ' With nothing dirty, Save returns True without contacting the database, and the sync
            ' and web-info steps are skipped.
            If Not _DirtyProp AndAlso Not _DirtyCat AndAlso Not _DirtyPrice AndAlso Not bItemDirty AndAlso Not _DirtyStore Then
                bRet = True
                Return bRet
            End If
            ' Every path that reaches the SQL below has set this flag to True, so the btWebInfo
            ' click after a successful save depends only on that button being visible.
            bDoNotRefreshTime = True
        Else
            bItemDirty = True
            _DirtyPrice = True
            bDoNotRefreshTime = True
        End If

        ' Line breaks in the name become spaces after the dirty comparison but before the name is
        ' used in the duplicate check and the insert.
        If Not _bCanUseNewLineInItemName Then
            txtName.Text = txtName.Text.Replace(vbCrLf, " ")
            txtName.Text = txtName.Text.Replace(vbLf, " ")
        End If

        ' The same szField, szValue and szUpdate buffers are reused by every table section below,
        ' so each mapping row clears them before it adds its own columns.
        szField = ""
        szValue = ""
        szUpdate = ""
        szSQL = ""

        ' From here on, every exit goes through Exit_Function, which turns the wait state off
        ' again.
        mdUtil.mdWait(True)
        ' All the variables of the batch are declared once at its top, because the later sections
        ' add statements to the same script that refer to them.
        szSQL += " declare @mnitmid int " & vbCrLf
        szSQL += " declare @Count int " & vbCrLf
        szSQL += " declare @subid int " & vbCrLf
        szSQL += " declare @maxidOrder int " & vbCrLf
        szSQL += " declare @maxidKtn int " & vbCrLf
        szSQL += " declare @maxidRcp int " & vbCrLf
        szSQL += " declare @mapItmPriceIndex int " & vbCrLf
        szSQL += " DECLARE @NumberRecords int " & vbCrLf
        szSQL += " DECLARE @RowCount int " & vbCrLf
        szSQL += " DECLARE @mappriceid int " & vbCrLf

        ' Optimistic concurrency check: for each row version captured when the data was loaded,
        ' the batch counts the rows that still carry that version. A count of 0 means the row was
        ' changed or deleted since, so the batch returns the refresh message before the
        ' transaction starts. For example, two loaded category versions add two check pairs.
        For i As Integer = 0 To _dtMnCatRowVer.Rows.Count - 1
            szSQL += " select @Count=(Select count(*) From TMnCat Where mnCatRowVer=" & _dtMnCatRowVer.Rows(i)("mnCatRowVer64") & ") " & vbCrLf
            szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
        Next

        For i As Integer = 0 To _dtMnPriceRowVer.Rows.Count - 1
            szSQL += " select @Count=(Select count(*) From TMnPrice Where mnPriceRowVer=" & _dtMnPriceRowVer.Rows(i)("mnPriceRowVer64") & ") " & vbCrLf
            szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
        Next

        ' Property versions are only checked when fewer than 100 were loaded; at 100 or more these
        ' checks are left out of the script.
        If _dtMnPropRowVer.Rows.Count < 100 Then
            For i As Integer = 0 To _dtMnPropRowVer.Rows.Count - 1
                szSQL += " select @Count=(Select count(*) From TMnProp Where mnpropRowVer=" & _dtMnPropRowVer.Rows(i)("mnpropRowVer64") & ") " & vbCrLf
                szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
            Next
        End If

        For i As Integer = 0 To _dtMapItmCatRowVer.Rows.Count - 1
            ' Category mapping rows whose version is DBNull are skipped, so only rows that carry a
            ' version are checked.
            If _dtMapItmCatRowVer.Rows(i)("mapItmCatRowVer64") IsNot DBNull.Value Then
                szSQL += " select @Count=(Select count(*) From TMapItmCat Where mapItmCatRowVer=" & _dtMapItmCatRowVer.Rows(i)("mapItmCatRowVer64") & ") " & vbCrLf
                szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
            End If
        Next

        For i As Integer = 0 To _dtMapItmPriceRowVer.Rows.Count - 1
            szSQL += " select @Count=(Select count(*) From TMapItmPrice Where mapItmPriceRowVer=" & _dtMapItmPriceRowVer.Rows(i)("mapItmPriceRowVer64") & ") " & vbCrLf
            szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
        Next

        If _dtMapItmPropRowVer.Rows.Count < 100 Then
            For i As Integer = 0 To _dtMapItmPropRowVer.Rows.Count - 1
                szSQL += " select @Count=(Select count(*) From TMapItmProp Where mapitmpropRowVer=" & _dtMapItmPropRowVer.Rows(i)("mapitmpropRowVer64") & ") " & vbCrLf
                szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
            Next
        End If

        For i As Integer = 0 To _dtMapMnItmStoItmRowVer.Rows.Count - 1
            szSQL += " select @Count=(Select count(*) From TMapMnItmStoItm Where mapMnItmStoItmRowVer=" & _dtMapMnItmStoItmRowVer.Rows(i)("mapMnItmStoItmRowVer64") & ") " & vbCrLf
            szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
        Next

        ' The item's own version is checked only when one was captured (nonzero); a new item has
        ' none.
        If _nRowVer <> 0 Then
            szSQL += " select @Count=(Select count(*) From TMnItem Where mnitmRowVer=" & _nRowVer & ") " & vbCrLf
            szSQL += " if @Count=0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
        End If

        ' A new item's id is computed inside the batch as the highest existing mnitmid plus 1; an
        ' empty table gives ISNULL(...,0) + 1 = 1. An existing item reuses _nId, so every later
        ' statement can refer to @mnitmid either way.
        If _nId = 0 Then
            szSQL += " select @mnitmid=(ISNULL((Select max(mnitmid) From TMnItem),0)); " & vbCrLf
            szSQL += " select @mnitmid=@mnitmid + 1; " & vbCrLf
        Else
            szSQL += " select @mnitmid=" & _nId & vbCrLf
        End If

        ' Unless the local-machine setting AllowDuplicatePLU is something other than "0" (its
        ' default), a non-empty PLU is rejected if a stock item uses it, or if another menu item
        ' does; the item itself is excluded through mnitmid<>@mnitmid.
        If mdRegistry.mdRegGetLocalMachineString("AllowDuplicatePLU", "0") = "0" Then
            If txtPLU.Text.Trim() <> "" Then
                szSQL += " select @Count=(Select count(*) From TStoItmAcc Where stoitmPLU=N'" & mdDBUtil.mdSQLMkStr(txtPLU.Text.Trim()) & "'); " & vbCrLf
                szSQL += " if @Count>0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "SQLPLUAlreadyInUseSto", "")) & "' RETURN END; " & vbCrLf
                szSQL += " select @Count=(Select count(*) From TMnItem Where mnitmPLU=N'" & mdDBUtil.mdSQLMkStr(txtPLU.Text.Trim()) & "' and mnitmid<>@mnitmid); " & vbCrLf
                szSQL += " if @Count>0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "SQLPLUAlreadyInUse", "")) & "' RETURN END; " & vbCrLf
            End If
        End If

        ' The index is computed once for the whole batch, so every price row inserted in this save
        ' shares one value. For example, with a current maximum of 41, all of them get 42.
        szSQL += " select @mapItmPriceIndex=(ISNULL((Select max(mapItmPriceIndex) From TMapItmPrice),0)) " & vbCrLf
        szSQL += " select @mapItmPriceIndex=@mapItmPriceIndex + 1; " & vbCrLf

        ' A new item is placed after every existing item in all three sort orders (the maximum
        ' plus 1 in each).
        If _nId = 0 Then
            szSQL += " select @maxidOrder=(ISNULL((Select max(mnitmSortOrder) From TMnItem),0)) " & vbCrLf
            szSQL += " select @maxidOrder=@maxidOrder + 1; " & vbCrLf
            szSQL += " select @maxidKtn=(ISNULL((Select max(mnitmSortKtn) From TMnItem),0)) " & vbCrLf
            szSQL += " select @maxidKtn=@maxidKtn + 1; " & vbCrLf
            szSQL += " select @maxidRcp=(ISNULL((Select max(mnitmSortRcp) From TMnItem),0)) " & vbCrLf
            szSQL += " select @maxidRcp=@maxidRcp + 1; " & vbCrLf
            ' Names must be unique within the same ktnid. When editing, the item's own row is
            ' excluded from the check so that keeping the name passes.
            szSQL += " if EXISTS(Select * From TMnItem Where ktnid=" & _nKtnId & " AND mnitmName=N'" & mdDBUtil.mdSQLMkStr(txtName.Text.Trim()) & "') BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemAlreadyExist", "Item Already Exist")) & "' RETURN END " & vbCrLf
        Else
            szSQL += " if EXISTS(Select * From TMnItem Where ktnid=" & _nKtnId & " AND mnitmName=N'" & mdDBUtil.mdSQLMkStr(txtName.Text.Trim()) & "' and mnitmid<>" & _nId & ") BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemAlreadyExist", "Item Already Exist")) & "' RETURN END " & vbCrLf
        End If

        ' All validation SELECTs above end with RETURN before this point, so a failed check never
        ' opens the transaction.
        szSQL += " begin transaction " & vbCrLf

        If bItemDirty = True Then

            ' Each call adds one column to szField/szValue for an insert and to szUpdate for an
            ' update. Which of these the SQL uses depends on whether _nId is 0 further down.
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmName", txtName.Text.Trim(), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmRcpName", txtRcpName.Text.Trim(), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmKtnName", txtKtnName.Text.Trim(), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmPLU", txtPLU.Text.Trim(), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmActive", ckActive.Checked, szUpdate, False)
            ' These columns get fixed values on every write regardless of the form: the split flag
            ' is False and gstaccid is 1 or 2 depending on ckGovTax.
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmKtnRcpSplit", False, szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "gstaccid", If(ckGovTax.Checked, 1, 2), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmSvcChg", ckSvcChg.Checked, szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmGovTax", ckGovTax.Checked, szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmHide", ckHide.Checked, szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmCommission", mdUtil.mdVal(txtCommission.Text), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmTypeCommissionPercent", If(cbTypeCommissionPercent.SelectedIndex = 0, 1, 0), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmPointPrice", mdUtil.mdVal(txtPointPrice.Text), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmTypePointPricePercent", If(cbTypePointPricePercent.SelectedIndex = 0, 1, 0), szUpdate, False)
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmDuration", mdUtil.mdVal(txtDuration.Text), szUpdate, False)
            ' sstaccid is written only when the combo has a value; otherwise the column is left
            ' out of the statement.
            If cbSSTCode.EditValue IsNot Nothing Then
                mdDBUtil.mdDBInstString(szField, szValue, "sstaccid", cbSSTCode.EditValue, szUpdate, False)
            End If
            ' With the classification combo hidden, the fixed code "022" is written instead of the
            ' combo's value.
            If cbClassificationCode.Visible Then
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmClassificationCode", cbClassificationCode.EditValue, szUpdate, False)
            Else
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmClassificationCode", "022", szUpdate, False)
            End If
            ' A button still showing the form's own fore and back colours is stored as 0/0; this
            ' is the same "no colour" rule the dirty check above relies on.
            If btColor.ForeColor = Me.ForeColor AndAlso btColor.BackColor = Me.BackColor Then
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmBackColor", 0, szUpdate, False)
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmForeColor", 0, szUpdate, False)
            Else
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmBackColor", btColor.BackColor.ToArgb(), szUpdate, False)
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmForeColor", btColor.ForeColor.ToArgb(), szUpdate, False)
            End If
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmStyle", mdUtil.mdVal(txtStyle.Text), szUpdate, False)
            ' Every write of the item row resets mnitmSyncFlag to 0; the mapping rows below do the
            ' same with their own SyncFlag columns.
            mdDBUtil.mdDBInstString(szField, szValue, "mnitmSyncFlag", 0, szUpdate, False)

            If clsKeyCode.GetKeyCode = "K3yHt6" Then
                ' An empty or zero price group is written as NULL. The True argument is also used
                ' for @-variables, so these values go in as SQL expressions rather than quoted
                ' text.
                If cbPriceGrp.EditValue Is Nothing OrElse cbPriceGrp.EditValue = 0 Then
                    mdDBUtil.mdDBInstString(szField, szValue, "mnpricegrpid", "NULL", szUpdate, True)
                Else
                    mdDBUtil.mdDBInstString(szField, szValue, "mnpricegrpid", cbPriceGrp.EditValue, szUpdate, False)
                End If
            End If

            ' Only an insert needs the id, the sort orders and ktnid; an update keeps the existing
            ' values and filters on mnitmid=@mnitmid.
            If _nId = 0 Then
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmid", "@mnitmid", szUpdate, True)
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmSortOrder", "@maxidOrder", szUpdate, True)
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmSortKtn", "@maxidKtn", szUpdate, True)
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmSortRcp", "@maxidRcp", szUpdate, True)
                mdDBUtil.mdDBInstString(szField, szValue, "ktnid", _nKtnId, szUpdate, False)
                ' Without a group-edit name, the item goes to the single branch _nRefBchid. With
                ' one, a copy goes to bchid 9999 and then one copy to each branch of every checked
                ' group.
                If _szGrpEditName = "" Then
                    mdDBUtil.mdDBInstString(szField, szValue, "bchid", _nRefBchid, szUpdate, False)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMnItem", szField, szValue)
                Else
                    ' The copies keep the shared column list free of bchid, so each branch insert
                    ' starts from the same base and adds only its own branch.
                    Dim szField2 As String = szField
                    Dim szValue2 As String = szValue
                    mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", 9999, szUpdate, False)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMnItem", szField2, szValue2)

                    For i As Integer = 0 To lstGrpEdit.ItemCount - 1
                        If lstGrpEdit.GetItemChecked(i) Then
                            Dim dtr As DataRow()
                            dtr = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(i)) & "'")
                            For j As Integer = 0 To dtr.Length - 1
                                ' Branch 9999 is skipped inside the loop because its row was
                                ' already inserted above; this prevents a duplicate when a group
                                ' also contains 9999.
                                If dtr(j)("bchid") <> 9999 Then
                                    szField2 = szField
                                    szValue2 = szValue
                                    mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dtr(j)("bchid"), "|", False)
                                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMnItem", szField2, szValue2)
                                End If
                            Next
                        End If
                    Next
                End If
            Else
                ' An existing item is updated in place. Its group-edit branches are not looped
                ' over here, so the item row is written once, whatever the group selection.
                mdSqlTSql.mdSQLTransSet(szSQL, "TMnItem", szUpdate, "mnitmid=@mnitmid")
            End If
        End If

        ' Each mapping table is written by deleting the old rows and inserting the edited set. In
        ' single-branch mode, or for a new item, every row of this item is deleted. When editing
        ' inside a group, only rows of that group's branches are deleted, so other branches keep
        ' theirs.
        If _DirtyCat Then
            If _szGrpEditName = "" Then
                mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmCat", "mnitmid=@mnitmid")
            Else
                If _nId = 0 Then
                    mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmCat", "mnitmid=@mnitmid")
                Else
                    Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                    For i As Integer = 0 To dr.Length - 1
                        mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmCat", "mnitmid=@mnitmid and bchid=" & dr(i)("bchid"))
                    Next
                End If
            End If

            ' One insert per row of _dtItmCat; an empty table simply leaves the item with no
            ' category mappings after the delete.
            For i As Integer = 0 To _dtItmCat.Rows.Count - 1
                szField = ""
                szValue = ""
                ' mnitmid refers to the batch variable, so category rows of a new item point at
                ' the id computed earlier in the same script.
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szField, szValue, "mncatid", _dtItmCat.Rows(i)("mncatid"), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "ktnid", _dtItmCat.Rows(i)("ktnid"), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmCatSyncFlag", 0, "|", False)
                If _szGrpEditName = "" Then
                    mdDBUtil.mdDBInstString(szField, szValue, "bchid", _nRefBchid, szUpdate, False)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmCat", szField, szValue)
                Else
                    Dim szField2 As String = szField
                    Dim szValue2 As String = szValue
                    If _nId = 0 Then
                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", 9999, szUpdate, False)
                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmCat", szField2, szValue2)
                        ' In group mode each branch insert is followed by an mdDBUpdateChangeTable
                        ' call for that branch; the single-branch path makes no such call.
                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmCat", "9999")
                        Dim dr As DataRow()
                        ' A new item is copied to every checked group's branches, while an
                        ' existing item (the Else below) is written only to the branches of
                        ' _szGrpEditName.
                        For j As Integer = 0 To lstGrpEdit.ItemCount - 1
                            If lstGrpEdit.GetItemChecked(j) Then
                                dr = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(j)) & "'")
                                For k As Integer = 0 To dr.Length - 1
                                    If dr(k)("bchid") <> 9999 Then
                                        szField2 = szField
                                        szValue2 = szValue
                                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(k)("bchid"), "|", False)
                                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmCat", szField2, szValue2)
                                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmCat", dr(k)("bchid"))
                                    End If
                                Next
                            End If
                        Next
                    Else
                        Dim dr As DataRow() = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                        For j As Integer = 0 To dr.Length - 1
                            szField2 = szField
                            szValue2 = szValue
                            mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), szUpdate, False)
                            mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmCat", szField2, szValue2)
                            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmCat", dr(j)("bchid"))
                        Next
                    End If
                End If
            Next
        End If

        ' The delete runs whichever price type is chosen, so switching types removes the old
        ' mode's rows before the new mode's rows go in.
        If _DirtyPrice Then
            If _szGrpEditName = "" Then
                mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmPrice", "mnitmid=@mnitmid")
            Else
                If _nId = 0 Then
                    mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmPrice", "mnitmid=@mnitmid")
                Else
                    Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                    For i As Integer = 0 To dr.Length - 1
                        mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmPrice", "mnitmid=@mnitmid and bchid=" & dr(i)("bchid"))
                    Next
                End If
            End If

            ' Use-rate mode stores one default row with price 0 and mnPriceid 0. The rate, base
            ' and unit come from the text boxes and carry the meaning.
            If cbPriceType.SelectedIndex = 1 Then

                szField = ""
                szValue = ""
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szField, szValue, "mnPriceid", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPricePrice", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceDefault", 1, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceCatName", "-", "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "ktnid", _nKtnId, "|", False)
                ' Every price row of this save uses the same @mapItmPriceIndex computed at the top
                ' of the batch.
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceIndex", "@mapItmPriceIndex", "|", True)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceType", mdConst.enumMnItmPriceType.UseRate, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceRate", mdUtil.mdVal(txtPriceUseRate.Text), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceBase", mdUtil.mdVal(txtPriceUseBase.Text), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceUnit", txtPriceUseUnit.Text, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceSyncFlag", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceCommission", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceTypeCommissionPercent", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPricePointRedeem", 0, "|", False)

                If _szGrpEditName = "" Then
                    mdDBUtil.mdDBInstString(szField, szValue, "bchid", _nRefBchid, szUpdate, False)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField, szValue)
                Else
                    Dim szField2 As String = szField
                    Dim szValue2 As String = szValue
                    If _nId = 0 Then
                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", 9999, szUpdate, False)
                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", "9999")
                        Dim dr As DataRow()
                        For i As Integer = 0 To lstGrpEdit.ItemCount - 1
                            If lstGrpEdit.GetItemChecked(i) Then
                                dr = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(i)) & "'")
                                For j As Integer = 0 To dr.Length - 1
                                    If dr(j)("bchid") <> 9999 Then
                                        szField2 = szField
                                        szValue2 = szValue
                                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), "|", False)
                                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", dr(j)("bchid"))
                                    End If
                                Next
                            End If
                        Next
                    Else
                        Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                        For j As Integer = 0 To dr.Length - 1
                            szField2 = szField
                            szValue2 = szValue
                            mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), szUpdate, False)
                            mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", dr(j)("bchid"))
                        Next
                    End If
                End If

            ElseIf cbPriceType.SelectedIndex = 0 Then

                ' Multiple-price mode inserts one row per grid row. The rate is fixed at 1, base
                ' and unit are empty, and the commission and point values are taken from the grid.
                For i As Integer = 0 To _dtItmPrice.Rows.Count - 1

                    szField = ""
                    szValue = ""
                    mdDBUtil.mdDBInstString(szField, szValue, "mnitmid", "@mnitmid", "|", True)
                    mdDBUtil.mdDBInstString(szField, szValue, "mnPriceid", _dtItmPrice.Rows(i)("mnPriceid"), "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPricePrice", _dtItmPrice.Rows(i)("mapItmPricePrice"), "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceDefault", _dtItmPrice.Rows(i)("mapItmPriceDefault"), "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceCatName", _dtItmPrice.Rows(i)("mapItmPriceCatName"), "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "ktnid", _nKtnId, "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceIndex", "@mapItmPriceIndex", "|", True)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceType", mdConst.enumMnItmPriceType.MultiplePrice, "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceRate", 1, "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceBase", "", "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceUnit", "", "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceSyncFlag", 0, "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceCommission", _dtItmPrice.Rows(i)("mapItmPriceCommission"), "|", False)
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceTypeCommissionPercent", 0, "|", False)
                    ' mdVal turns an empty or DBNull point value into a number before it is
                    ' written.
                    mdDBUtil.mdDBInstString(szField, szValue, "mapItmPricePointRedeem", mdUtil.mdVal(_dtItmPrice.Rows(i)("mapItmPricePointRedeem")), "|", False)

                    If _szGrpEditName = "" Then
                        mdDBUtil.mdDBInstString(szField, szValue, "bchid", _nRefBchid, szUpdate, False)
                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField, szValue)
                    Else
                        Dim szField2 As String = szField
                        Dim szValue2 As String = szValue
                        If _nId = 0 Then
                            mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", 9999, szUpdate, False)
                            mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", "9999")
                            Dim dr As DataRow()
                            For j As Integer = 0 To lstGrpEdit.ItemCount - 1
                                If lstGrpEdit.GetItemChecked(j) Then
                                    dr = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(j)) & "'")
                                    For k As Integer = 0 To dr.Length - 1
                                        If dr(k)("bchid") <> 9999 Then
                                            szField2 = szField
                                            szValue2 = szValue
                                            mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(k)("bchid"), "|", False)
                                            mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                                            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", dr(k)("bchid"))
                                        End If
                                    Next
                                End If
                            Next
                        Else
                            Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                            For j As Integer = 0 To dr.Length - 1
                                szField2 = szField
                                szValue2 = szValue
                                mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), szUpdate, False)
                                mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                                mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", dr(j)("bchid"))
                            Next
                        End If
                    End If
                Next

            ElseIf cbPriceType.SelectedIndex = 2 Then

                ' Custom-price mode (index 2) stores one default row with every amount set to 0.
                ' Any other combo index writes no price rows at all after the delete.
                szField = ""
                szValue = ""
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szField, szValue, "mnPriceid", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPricePrice", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceDefault", 1, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceCatName", "-", "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "ktnid", _nKtnId, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceIndex", "@mapItmPriceIndex", "|", True)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceType", mdConst.enumMnItmPriceType.CustomPrice, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceRate", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceBase", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceUnit", "", "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceSyncFlag", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceCommission", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPriceTypeCommissionPercent", 0, "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapItmPricePointRedeem", 0, "|", False)

                ' The branch handling for prices repeats the category pattern: a single branch, or
                ' for a new item 9999 plus the checked groups, or for an existing item the edited
                ' group's branches.
                If _szGrpEditName = "" Then
                    mdDBUtil.mdDBInstString(szField, szValue, "bchid", _nRefBchid, szUpdate, False)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField, szValue)
                Else
                    Dim szField2 As String = szField
                    Dim szValue2 As String = szValue
                    If _nId = 0 Then
                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", 9999, szUpdate, False)
                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", "9999")
                        Dim dr As DataRow()
                        For i As Integer = 0 To lstGrpEdit.ItemCount - 1
                            If lstGrpEdit.GetItemChecked(i) Then
                                dr = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(i)) & "'")
                                For j As Integer = 0 To dr.Length - 1
                                    If dr(j)("bchid") <> 9999 Then
                                        szField2 = szField
                                        szValue2 = szValue
                                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), "|", False)
                                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", dr(j)("bchid"))
                                    End If
                                Next
                            End If
                        Next
                    Else
                        Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                        For j As Integer = 0 To dr.Length - 1
                            szField2 = szField
                            szValue2 = szValue
                            mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), szUpdate, False)
                            mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmPrice", szField2, szValue2)
                            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmPrice", dr(j)("bchid"))
                        Next
                    End If
                End If
            End If
        End If

        ' Properties follow the same delete-and-reinsert pattern, with one row per entry in
        ' _dtItmProp.
        If _DirtyProp Then
            If _szGrpEditName = "" Then
                mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmProp", "mnitmid=@mnitmid")
            Else
                If _nId = 0 Then
                    mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmProp", "mnitmid=@mnitmid")
                Else
                    Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                    For i As Integer = 0 To dr.Length - 1
                        mdSqlTSql.mdSQLTransDelete(szSQL, "TMapItmProp", "mnitmid=@mnitmid and bchid=" & dr(i)("bchid"))
                    Next
                End If
            End If

            For i As Integer = 0 To _dtItmProp.Rows.Count - 1
                szField = ""
                szValue = ""
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szField, szValue, "mnpropid", _dtItmProp.Rows(i)("mnpropid"), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapitmpropSyncFlag", 0, "|", False)
                If _szGrpEditName = "" Then
                    mdDBUtil.mdDBInstString(szField, szValue, "bchid", _nRefBchid, szUpdate, False)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmProp", szField, szValue)
                Else
                    Dim szField2 As String = szField
                    Dim szValue2 As String = szValue
                    If _nId = 0 Then
                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", 9999, szUpdate, False)
                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmProp", szField2, szValue2)
                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmProp", "9999")
                        Dim dr As DataRow()
                        For j As Integer = 0 To lstGrpEdit.ItemCount - 1
                            If lstGrpEdit.GetItemChecked(j) Then
                                dr = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(j)) & "'")
                                For k As Integer = 0 To dr.Length - 1
                                    If dr(k)("bchid") <> 9999 Then
                                        szField2 = szField
                                        szValue2 = szValue
                                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(k)("bchid"), "|", False)
                                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmProp", szField2, szValue2)
                                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmProp", dr(k)("bchid"))
                                    End If
                                Next
                            End If
                        Next
                    Else
                        Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                        For j As Integer = 0 To dr.Length - 1
                            szField2 = szField
                            szValue2 = szValue
                            mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), szUpdate, False)
                            mdSqlTSql.mdSQLTransInsert(szSQL, "TMapItmProp", szField2, szValue2)
                            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapItmProp", dr(j)("bchid"))
                        Next
                    End If
                End If
            Next
        End If

        ' Stock-item links follow the same pattern; quantity and memo are copied from
        ' _dtMapMnItmStoItm as they are.
        If _DirtyStore Then
            If _szGrpEditName = "" Then
                mdSqlTSql.mdSQLTransDelete(szSQL, "TMapMnItmStoItm", "mnitmid=@mnitmid")
            Else
                If _nId = 0 Then
                    mdSqlTSql.mdSQLTransDelete(szSQL, "TMapMnItmStoItm", "mnitmid=@mnitmid")
                Else
                    Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                    For i As Integer = 0 To dr.Length - 1
                        mdSqlTSql.mdSQLTransDelete(szSQL, "TMapMnItmStoItm", "mnitmid=@mnitmid and bchid=" & dr(i)("bchid"))
                    Next
                End If
            End If

            For i As Integer = 0 To _dtMapMnItmStoItm.Rows.Count - 1
                szField = ""
                szValue = ""
                mdDBUtil.mdDBInstString(szField, szValue, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szField, szValue, "stoitmid", _dtMapMnItmStoItm.Rows(i)("stoitmid"), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapMnItmStoItmQty", _dtMapMnItmStoItm.Rows(i)("mapMnItmStoItmQty"), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapMnItmStoItmMemo", _dtMapMnItmStoItm.Rows(i)("mapMnItmStoItmMemo"), "|", False)
                mdDBUtil.mdDBInstString(szField, szValue, "mapMnItmStoItmSyncFlag", 0, "|", False)
                If _szGrpEditName = "" Then
                    mdDBUtil.mdDBInstString(szField, szValue, "bchid", _nRefBchid, szUpdate, False)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMapMnItmStoItm", szField, szValue)
                Else
                    Dim szField2 As String = szField
                    Dim szValue2 As String = szValue
                    If _nId = 0 Then
                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", 9999, szUpdate, False)
                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapMnItmStoItm", szField2, szValue2)
                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapMnItmStoItm", "9999")
                        Dim dr As DataRow()
                        For j As Integer = 0 To lstGrpEdit.ItemCount - 1
                            If lstGrpEdit.GetItemChecked(j) Then
                                dr = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(j)) & "'")
                                For k As Integer = 0 To dr.Length - 1
                                    If dr(k)("bchid") <> 9999 Then
                                        szField2 = szField
                                        szValue2 = szValue
                                        mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(k)("bchid"), "|", False)
                                        mdSqlTSql.mdSQLTransInsert(szSQL, "TMapMnItmStoItm", szField2, szValue2)
                                        mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapMnItmStoItm", dr(k)("bchid"))
                                    End If
                                Next
                            End If
                        Next
                    Else
                        Dim dr() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                        For j As Integer = 0 To dr.Length - 1
                            szField2 = szField
                            szValue2 = szValue
                            mdDBUtil.mdDBInstString(szField2, szValue2, "bchid", dr(j)("bchid"), szUpdate, False)
                            mdSqlTSql.mdSQLTransInsert(szSQL, "TMapMnItmStoItm", szField2, szValue2)
                            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TMapMnItmStoItm", dr(j)("bchid"))
                        Next
                    End If
                End If
            Next
        End If

        'copy the prices to the other items of the same price group
        If clsKeyCode.GetKeyCode = "K3yHt6" Then
            ' Runs whenever a price group above 0 is selected, even if _DirtyPrice is False, so
            ' the item's current prices are copied to its group again on each save.
            If cbPriceGrp.EditValue IsNot Nothing AndAlso cbPriceGrp.EditValue > 0 Then
                Dim mapsType = New List(Of String)
                mapsType.Add("mapItmPriceid")
                mapsType.Add("mnitmid")
                ' The column list is built from TMapItmPrice with mapItmPriceid and mnitmid passed
                ' in, and is then used after an explicit mnitmid in both the INSERT and the
                ' SELECT.
                Dim szFieldPrice As String = clsDBExec.GetTableColumn("TMapItmPrice", mapsType)
                ' Numbers every other item in the same price group from 1 into #tmpItem.
                ' @@ROWCOUNT right after that statement gives the number of rows to loop over.
                szSQL += " SELECT ROW_NUMBER() OVER(ORDER BY mnitmid) as rowno, mnitmid INTO #tmpItem FROM TMnItem WHERE mnitmid<>@mnitmid AND mnpricegrpid=" & cbPriceGrp.EditValue & vbCrLf
                szSQL += " SET @NumberRecords=@@ROWCOUNT " & vbCrLf
                szSQL += " SET @RowCount=1 " & vbCrLf
                ' All price rows of the other group items are removed in one statement before the
                ' loop, so each of them ends up with exactly this item's price rows.
                szSQL += " DELETE FROM TMapItmPrice WHERE mnitmid IN (SELECT mnitmid FROM #tmpItem) " & vbCrLf
                szSQL += " WHILE @RowCount <= @NumberRecords " & vbCrLf
                szSQL += " BEGIN " & vbCrLf
                szSQL += "  SET @mappriceid=(SELECT mnitmid FROM #tmpItem WHERE rowno=@RowCount) " & vbCrLf
                szSQL += "  INSERT INTO TMapItmPrice(mnitmid," & szFieldPrice & ") " & vbCrLf
                ' Copies this item's price rows, which were already rewritten earlier in the same
                ' transaction, to the item numbered @RowCount. For example, three group members
                ' run the loop three times.
                szSQL += "  SELECT @mappriceid," & szFieldPrice & " FROM TMapItmPrice WHERE mnitmid=@mnitmid " & vbCrLf
                szSQL += "  SET @RowCount = @RowCount + 1 " & vbCrLf
                szSQL += " END " & vbCrLf
            End If
        End If

        ' Both TCommon updates are limited to the current branch mdConst.gnBchid: comid 6 gets the
        ' server time and comid 45 is incremented by 1.
        szSQL += " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & mdConst.gnBchid & vbCrLf
        szSQL += " Update TCommon set comInt32=comInt32+1 where comid=" & 45 & " and bchid=" & mdConst.gnBchid & vbCrLf
        szSQL += " COMMIT TRANSACTION " & vbCrLf
        ' The final SELECT is the batch's only integer result. Every failure path above instead
        ' selects a message string and stops.
        szSQL += " Select @mnitmid " & vbCrLf

        ' The whole script is sent in one call. The returned object is either the id or the
        ' message text of the first check that failed.
        nMnItemId = mdSqlComm.mdSQLTransEndRet(szSQL, False)
        ' An Integer result means the transaction committed. Its value becomes _nId, even for a
        ' new item whose id was only decided on the server.
        If TypeOf nMnItemId Is Integer Then
            _nId = nMnItemId
            'DoSyncNow
            clsCommon.DoSyncNow()
            ' btWebInfo is clicked only when it is visible; Enabled is set first so the click goes
            ' through.
            If btWebInfo.Visible Then
                If bDoNotRefreshTime Then
                    btWebInfo.Enabled = True
                    btWebInfo.PerformClick()
                End If
            End If
        Else
            ' Any non-integer result is shown as the message, and Save returns False through the
            ' shared exit so the wait state is cleared.
            MsgBox(nMnItemId, MsgBoxStyle.Exclamation)
            GoTo Exit_Function
        End If

        bRet = True
' Both the success and the failure paths after mdWait(True) pass through this label.
Exit_Function:
        mdUtil.mdWait(False)
        Return bRet
    End Function
End Class

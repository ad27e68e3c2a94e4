''' <summary>
''' Edits one promotion schedule: a header (name, date and time window, active flag, day-of-week
''' mask, optional member criteria, optional reference promotion and branch) plus a grid of detail
''' rows. Load sets up the controls from startup and module globals, then DispDetail either seeds
''' defaults for a new schedule (_pmtschdhdrid = 0) or loads the header and detail rows into two
''' typed tables. The Add, Edit and Delete buttons change _dtPmtSchdDtl only in memory; Add and Edit
''' hand that same table to dlgPmtSchdDtl. Save checks the inputs and sends one transactional SQL
''' batch that writes the header, deletes and re-inserts every detail row for the branch, and
''' returns the header id, after which the dialog closes with OK.
''' </summary>
Public Class dlgPmtSchdInfo
    ''' <summary>
    ''' Header id to edit, set by the caller before the dialog is shown; 0 means a new schedule.
    ''' After a successful Save it holds the id returned by the batch, including a newly generated
    ''' one.
    ''' </summary>
    Public _pmtschdhdrid As Integer
    ''' <summary>
    ''' Detail rows bound to gcList and shared by reference with dlgPmtSchdDtl, so rows that dialog
    ''' adds or edits appear here directly. The table is recreated on each DispDetail, and Save
    ''' writes every row not in the Deleted state.
    ''' </summary>
    Private _dtPmtSchdDtl As dsCom.TPmtSchdDtlDataTable
    ''' <summary>
    ''' Holds the single loaded header row. For a new schedule it stays empty, and Save uses it only
    ''' for its column names.
    ''' </summary>
    Private _dtPmtSchdHdr As dsCom.TPmtSchdHdrDataTable
    Private _dtGrpEdit As DataTable
    ''' <summary>
    ''' True only for the four retail POS startup types, when the key code differs from the compared
    ''' value and the AdvancePromotion module bit is set. It controls whether the promotion-name
    ''' lookup is shown, loaded and saved, and it is passed on to dlgPmtSchdDtl.
    ''' </summary>
    Private _bIsBuyFreePmt As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog closes only when Save returns True. A False result leaves it open with every
        ' input kept.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here: _bIsBuyFreePmt and InitBranch must run before DispDetail, because
    ''' DispDetail reads the flag to fill sluPmtName and sets sluBch.EditValue, which needs the
    ''' branch data source already bound.
    ''' </summary>
    Private Sub dlgPmtSchdInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Promotion Schedule Info"
        Call mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgPmtSchdInfo))

        ' Save tests this Visible flag. When the module bit is off, Save writes the non-member
        ' defaults even if the loaded header had member criteria.
        grpMemberPmt.Visible = (mdConst.gModuleType And mdConst.enumModuleType.MemberPromotion) <> 0

        If mdConst.gStartUpType = mdConst.enumStartUpType.POS_RetailBarcode OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_RetailNoInventory OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_RetailTouchScreen OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_RetailTouchScreenNoInventory Then
            If clsKeyCode.GetKeyCode() = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
                _bIsBuyFreePmt = False
            ElseIf (mdConst.gModuleType And mdConst.enumModuleType.AdvancePromotion) = 0 Then
                _bIsBuyFreePmt = False
            Else
                _bIsBuyFreePmt = True
            End If
        Else
            _bIsBuyFreePmt = False
        End If

        ' Save writes header and detail rows only for branch ids 9999 and 0. Every other branch id
        ' can open the dialog but has no button that calls Save.
        If mdConst.gnBchid = 9999 Or mdConst.gnBchid = 0 Then
            OK_Button.Visible = True
        Else
            OK_Button.Visible = False
        End If

        Call InitBranch()
        ' DispName and DispType are not database columns. DispDetail's loop fills them for loaded
        ' rows.
        Call clsDevEx.SearchlookupeditAddColumn(gvList, "DispName", mdTools.mdGetLangString(Me.Name, "DispName", "Name"), True, False)
        Call clsDevEx.SearchlookupeditAddColumn(gvList, "DispType", mdTools.mdGetLangString(Me.Name, "DispType", "Type"), True, False)

        ' Date editors are fixed to day/month/year for display, editing and masked input, whatever
        ' culture mdChgCulture applied above.
        dpDateFrom.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dpDateFrom.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpDateFrom.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        dpDateFrom.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpDateFrom.Properties.Mask.EditMask = "dd/MM/yyyy"
        dpDateFrom.Properties.Mask.UseMaskAsDisplayFormat = True
        dpDateTo.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dpDateTo.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpDateTo.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        dpDateTo.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpDateTo.Properties.Mask.EditMask = "dd/MM/yyyy"
        dpDateTo.Properties.Mask.UseMaskAsDisplayFormat = True

        ' Time editors use 24-hour hour:minute. Save reads only Hour and Minute from them when
        ' checking the time order.
        dpTimeFrom.Properties.DisplayFormat.FormatString = "HH:mm"
        dpTimeFrom.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpTimeFrom.Properties.EditFormat.FormatString = "HH:mm"
        dpTimeFrom.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpTimeFrom.Properties.Mask.EditMask = "HH:mm"
        dpTimeFrom.Properties.Mask.UseMaskAsDisplayFormat = True
        dpTimeTo.Properties.DisplayFormat.FormatString = "HH:mm"
        dpTimeTo.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpTimeTo.Properties.EditFormat.FormatString = "HH:mm"
        dpTimeTo.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpTimeTo.Properties.Mask.EditMask = "HH:mm"
        dpTimeTo.Properties.Mask.UseMaskAsDisplayFormat = True

        dpBirthdateFrom.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dpBirthdateFrom.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpBirthdateFrom.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        dpBirthdateFrom.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpBirthdateFrom.Properties.Mask.EditMask = "dd/MM/yyyy"
        dpBirthdateFrom.Properties.Mask.UseMaskAsDisplayFormat = True


        dpBirthdateTo.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dpBirthdateTo.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpBirthdateTo.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        dpBirthdateTo.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dpBirthdateTo.Properties.Mask.EditMask = "dd/MM/yyyy"
        dpBirthdateTo.Properties.Mask.UseMaskAsDisplayFormat = True

        Dim dtTmp As New DataTable
        ' Reference promotions for the current branch fill the lookup. The lookup and its label
        ' stay hidden unless _bIsBuyFreePmt is set.
        mdSqlComm.mdSQLFillData(" Select pmtschdrefid,pmtschdrefName from TPmtSchdRef where  bchid=" & mdConst.gnBchid & "; ", dtTmp, False, Nothing)
        sluPmtName.Properties.DataSource = dtTmp.DefaultView
        sluPmtName.Properties.ValueMember = "pmtschdrefid"
        sluPmtName.Properties.DisplayMember = "pmtschdrefName"
        Call clsDevEx.SearchlookupeditAddColumn(sluPmtNameView, "pmtschdrefName", "Name", True, False)
        lbPmtName.Visible = _bIsBuyFreePmt
        sluPmtName.Visible = _bIsBuyFreePmt

        Call DispDetail()
        ' Called directly with Nothing arguments to apply the enabled state of the member controls
        ' once. For a new schedule ckIsMbrPmt is never changed, so its CheckedChanged event would
        ' not run.
        Call ckIsMbrPmt_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Only branch id 9999 gets a visible branch picker, filled from active TBchInfo rows under
    ''' that id. For any other id, Save and the Add/Edit handlers take the branch from gnBchid.
    ''' </summary>
    Private Sub InitBranch()
        If mdConst.gnBchid = 9999 Then
            Dim ds As New DataSet
            Call mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & mdConst.gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoName"
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Visible = True
            lbBch.Visible = True

        Else
            sluBch.Visible = False
            lbBch.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clears both typed tables, then either applies new-record defaults or loads the record with a
    ''' two-statement batch. Either way it binds the grid and returns True.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim strSql As String
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim nIdx As Integer


        _dtPmtSchdHdr = New dsCom.TPmtSchdHdrDataTable
        _dtPmtSchdDtl = New dsCom.TPmtSchdDtlDataTable
        ' A new schedule starts active, with all seven days, birthday-month mode and both genders
        ' checked. The grid is bound to the empty detail table so that Add can append rows.
        If _pmtschdhdrid = 0 Then
            ckActive.Checked = True
            ckDow1.Checked = True
            ckDow2.Checked = True
            ckDow3.Checked = True
            ckDow4.Checked = True
            ckDow5.Checked = True
            ckDow6.Checked = True
            ckDow7.Checked = True
            ckBirthdayMonth.Checked = True
            ckMale.Checked = True
            ckFemale.Checked = True
            gcList.DataSource = _dtPmtSchdDtl
            Return True
        End If

        ' Both SELECTs go out in one batch: Tables(0) receives the header row and Tables(1) the
        ' VPmtSchdDtl rows, which carry the name columns read below.
        strSql = " select * from TPmtSchdHdr  where pmtschdhdrid=" & _pmtschdhdrid & "  " & vbCrLf
        strSql = strSql & " select * from VPmtSchdDtl  where pmtschdhdrid=" & _pmtschdhdrid & "  " & vbCrLf

        Call mdSqlComm.mdSQLFillData(strSql, ds, False, Nothing)

        ' The loop below indexes ds.Tables(1) and _dtPmtSchdDtl with the same nIdx, so it relies
        ' on the merged rows keeping the source order.
        _dtPmtSchdHdr.Merge(ds.Tables(0))
        _dtPmtSchdDtl.Merge(ds.Tables(1))

        Dim dispName As String

        ' DispName takes the first non-null name in a fixed order: stoitmCatName, mnitmName,
        ' mncatName, stoitmName, itmtypeName, itmgrpName, then "All Item" when pmtschdAllItem is
        ' non-null, then the type name for HeaderExtraDiscount, and otherwise an empty string. For
        ' example, a row with both mnitmName and stoitmName shows mnitmName.
        For nIdx = 0 To ds.Tables(1).Rows.Count - 1
            dr = ds.Tables(1).Rows(nIdx)
            If dr("stoitmCatName") IsNot DBNull.Value Then
                dispName = dr("stoitmCatName")
            ElseIf dr("mnitmName") IsNot DBNull.Value Then
                dispName = dr("mnitmName")
            ElseIf dr("mncatName") IsNot DBNull.Value Then
                dispName = dr("mncatName")
            ElseIf dr("stoitmName") IsNot DBNull.Value Then
                dispName = dr("stoitmName")
            ElseIf dr("itmtypeName") IsNot DBNull.Value Then
                dispName = dr("itmtypeName")
            ElseIf dr("itmgrpName") IsNot DBNull.Value Then
                dispName = dr("itmgrpName")
            ElseIf dr("pmtschdAllItem") IsNot DBNull.Value Then
                dispName = "All Item"
            ElseIf dr("pmtschdItmType") = dlgPmtSchdDtl.enumPmtItemType.HeaderExtraDiscount Then
                dispName = dlgPmtSchdDtl.GetTypeName(dr("pmtschdItmType"))
            Else
                dispName = ""
            End If

            _dtPmtSchdDtl(nIdx).DispName = dispName
            ' DispType always comes from pmtschdItmType, whichever branch set DispName.
            _dtPmtSchdDtl(nIdx).DispType = dlgPmtSchdDtl.GetTypeName(dr("pmtschdItmType"))
        Next
        ' _pmtschdhdrid must name an existing header. With no header row, the index 0 access on
        ' the typed table throws.
        txtName.Text = _dtPmtSchdHdr(0).pmtschdhdrName
        dpDateFrom.EditValue = _dtPmtSchdHdr(0).pmtschdhdrDateFrom
        dpDateTo.EditValue = _dtPmtSchdHdr(0).pmtschdhdrDateTo
        dpTimeFrom.EditValue = _dtPmtSchdHdr(0).pmtschdhdrTimeFrom
        dpTimeTo.EditValue = _dtPmtSchdHdr(0).pmtschdhdrTimeTo
        ckActive.Checked = _dtPmtSchdHdr(0).pmtschdhdrActive
        ckIsMbrPmt.Checked = _dtPmtSchdHdr(0).pmtschdhdrIsMbrPmt
        ' Birthday and gender fields are restored only for member promotions. Null birthday fields
        ' leave the controls as they were. Gender null or 0 checks both boxes, 1 checks only
        ' ckMale and 2 checks only ckFemale, matching the codes Save writes.
        If _dtPmtSchdHdr(0).pmtschdhdrIsMbrPmt Then
            If Not _dtPmtSchdHdr(0).IspmtschdhdrBirthdayMonthNull Then
                ckBirthdayMonth.Checked = _dtPmtSchdHdr(0).pmtschdhdrBirthdayMonth
            End If
            If Not _dtPmtSchdHdr(0).IspmtschdhdrBirthDateFromNull Then
                dpBirthdateFrom.EditValue = _dtPmtSchdHdr(0).pmtschdhdrBirthDateFrom
            End If
            If Not _dtPmtSchdHdr(0).IspmtschdhdrBirthDateToNull Then
                dpBirthdateTo.EditValue = _dtPmtSchdHdr(0).pmtschdhdrBirthDateTo
            End If
            If _dtPmtSchdHdr(0).IspmtschdhdrGenderNull OrElse
                _dtPmtSchdHdr(0).pmtschdhdrGender = 0 Then
                ckMale.Checked = True
                ckFemale.Checked = True
            ElseIf _dtPmtSchdHdr(0).pmtschdhdrGender = 1 Then
                ckMale.Checked = True
                ckFemale.Checked = False
            ElseIf _dtPmtSchdHdr(0).pmtschdhdrGender = 2 Then
                ckMale.Checked = False
                ckFemale.Checked = True
            End If
        End If
        If _bIsBuyFreePmt Then
            sluPmtName.EditValue = _dtPmtSchdHdr(0).pmtschdrefid
        End If

        ' The branch of an existing schedule is locked, because Save deletes and re-inserts
        ' details filtered by the branch in sluBch.
        If mdConst.gnBchid = 9999 Then
            sluBch.EditValue = _dtPmtSchdHdr(0).bchid
            sluBch.Properties.ReadOnly = True
        End If

        Dim nDow As Integer
        ' Each bit of the day mask checks one box: 1 checks ckDow1, 2 checks ckDow2, and so on up
        ' to 64 for ckDow7. For example, 65 = 1 + 64 checks ckDow1 and ckDow7. Boxes are only ever
        ' set to True here, never cleared.
        nDow = _dtPmtSchdHdr(0).pmtschdhdrDOW

        If (nDow And 1) Then
            ckDow1.Checked = True
        End If
        If (nDow And 2) Then
            ckDow2.Checked = True
        End If
        If (nDow And 4) Then
            ckDow3.Checked = True
        End If
        If (nDow And 8) Then
            ckDow4.Checked = True
        End If
        If (nDow And 16) Then
            ckDow5.Checked = True
        End If
        If (nDow And 32) Then
            ckDow6.Checked = True
        End If
        If (nDow And 64) Then
            ckDow7.Checked = True
        End If

        gcList.DataSource = _dtPmtSchdDtl
        Return True
    End Function

    ''' <summary>
    ''' Returns False with no message when there are no detail rows, the name is blank or either
    ''' date is empty. It shows a message when the branch, the promotion name or the time order is
    ''' wrong. On success it stores the saved header id.
    ''' </summary>
    Private Function Save() As Boolean
        Dim bOk As Boolean = False

        If _dtPmtSchdDtl.Rows.Count = 0 OrElse txtName.Text.Trim = "" OrElse
            dpDateFrom.EditValue Is Nothing OrElse
            dpDateTo.EditValue Is Nothing Then
            Return bOk
        End If

        If mdConst.gnBchid = 9999 Then
            If sluBch.EditValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString("Global", "BranchCannotEmpty", ""), MsgBoxStyle.Exclamation)
                Return bOk
            End If
        End If

        If _bIsBuyFreePmt Then
            If sluPmtName.EditValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString("Global", "PromotionNameCannotEmpty", ""), MsgBoxStyle.Exclamation)
                Return bOk
            End If
        End If

        Dim datetimefrom As Date
        Dim datetimeto As Date
        ' Both times are placed on today's date so that only hour and minute are compared. If both
        ' are 00:00 the check is skipped; otherwise From must be strictly earlier. For example,
        ' 09:00–17:00 passes, 09:00–09:00 and 22:00–02:00 are rejected, and 00:00–00:00 passes.
        datetimefrom = New Date(Now.Year, Now.Month, Now.Day, dpTimeFrom.Time.Hour, dpTimeFrom.Time.Minute, 0)
        datetimeto = New Date(Now.Year, Now.Month, Now.Day, dpTimeTo.Time.Hour, dpTimeTo.Time.Minute, 0)
        If Not (datetimefrom.Hour = 0 And datetimefrom.Minute = 0 And (datetimeto.Hour = 0 And datetimeto.Minute = 0)) Then
            If DateTime.Compare(datetimefrom, datetimeto) >= 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "TimeError", ""), MsgBoxStyle.Exclamation)
                Return bOk
            End If
        End If


        Dim nDOW As Integer
        Dim strSql As String
        Dim strField As String
        Dim strValue As String
        Dim strUpdate As String
        Dim strWhere As String

        nDOW = 0
        strSql = ""
        strField = ""
        strValue = ""
        strUpdate = ""
        strWhere = ""

        ' The day mask is the sum of powers of two for the checked boxes, the inverse of
        ' DispDetail's decoding. For example, ckDow1, ckDow3 and ckDow7 give 1 + 4 + 64 = 69.
        If ckDow1.Checked Then
            nDOW = nDOW + 1
        End If
        If ckDow2.Checked Then
            nDOW = nDOW + 2
        End If
        If ckDow3.Checked Then
            nDOW = nDOW + 4
        End If
        If ckDow4.Checked Then
            nDOW = nDOW + 8
        End If
        If ckDow5.Checked Then
            nDOW = nDOW + 16
        End If
        If ckDow6.Checked Then
            nDOW = nDOW + 32
        End If
        If ckDow7.Checked Then
            nDOW = nDOW + 64
        End If

        ' The statements below are appended to strSql and sent as one command at the end, inside a
        ' single transaction closed by COMMIT, followed by a SELECT of the id.
        strSql = " declare @pmtschdhdrid int " & vbCrLf
        strSql = strSql & " begin transaction " & vbCrLf
        If _pmtschdhdrid = 0 Then
            ' A new id is the current maximum plus 1, or 1 when the table is empty. UPDLOCK and
            ' HOLDLOCK keep the lock until commit, so a concurrent batch waits instead of reading
            ' the same maximum.
            strSql = strSql & " select @pmtschdhdrid=(ISNULL((Select max(pmtschdhdrid) From TPmtSchdHdr WITH (UPDLOCK, HOLDLOCK)),0)) " & vbCrLf
            strSql = strSql & " select @pmtschdhdrid=@pmtschdhdrid + 1 " & vbCrLf
        Else
            strSql = strSql & " select @pmtschdhdrid= " & _pmtschdhdrid & vbCrLf
        End If

        ' Each call adds a column and value to strField and strValue for an INSERT, and to
        ' strUpdate for an UPDATE, so one sequence of calls serves both paths. The last argument
        ' is True where the value is SQL text such as NULL or @pmtschdhdrid.
        mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrNameColumn.ColumnName, txtName.Text.Trim, strUpdate, False)
        mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrDateFromColumn.ColumnName, dpDateFrom.EditValue, strUpdate, False)
        mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrDateToColumn.ColumnName, dpDateTo.EditValue, strUpdate, False)
        mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrTimeFromColumn.ColumnName, dpTimeFrom.EditValue, strUpdate, False)
        mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrTimeToColumn.ColumnName, dpTimeTo.EditValue, strUpdate, False)
        mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrActiveColumn.ColumnName, ckActive.Checked, strUpdate, False)
        mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrDOWColumn.ColumnName, nDOW, strUpdate, False)
        ' Member criteria are written only when the group is visible and checked. Otherwise the
        ' member flag, birthday fields and gender are reset to False, NULL and 0, so no stale
        ' criteria remain on the header.
        If grpMemberPmt.Visible AndAlso ckIsMbrPmt.Checked Then
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrIsMbrPmtColumn.ColumnName, ckIsMbrPmt.Checked, strUpdate, False)
            ' Birthday-month mode stores NULL for the explicit birth-date range. Outside that
            ' mode, an empty date editor also stores NULL.
            If ckBirthdayMonth.Checked Then
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthdayMonthColumn.ColumnName, ckBirthdayMonth.Checked, strUpdate, False)
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateFromColumn.ColumnName, "NULL", strUpdate, True)
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateToColumn.ColumnName, "NULL", strUpdate, True)
            Else
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthdayMonthColumn.ColumnName, ckBirthdayMonth.Checked, strUpdate, False)
                If dpBirthdateFrom.EditValue Is Nothing Then
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateFromColumn.ColumnName, "NULL", strUpdate, True)
                Else
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateFromColumn.ColumnName, dpBirthdateFrom.EditValue, strUpdate, False)
                End If

                If dpBirthdateTo.EditValue Is Nothing Then
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateToColumn.ColumnName, "NULL", strUpdate, True)
                Else
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateToColumn.ColumnName, dpBirthdateTo.EditValue, strUpdate, False)
                End If
            End If
            ' Gender codes: only male gives 1, only female gives 2, and both or neither give 0,
            ' which DispDetail reloads as both boxes checked.
            If ckMale.Checked AndAlso
                Not ckFemale.Checked Then
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrGenderColumn.ColumnName, 1, strUpdate, False)
            ElseIf Not ckMale.Checked AndAlso
                ckFemale.Checked Then
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrGenderColumn.ColumnName, 2, strUpdate, False)
            Else
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrGenderColumn.ColumnName, 0, strUpdate, False)
            End If
        Else
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrIsMbrPmtColumn.ColumnName, False, strUpdate, False)
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthdayMonthColumn.ColumnName, False, strUpdate, False)
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateFromColumn.ColumnName, "NULL", strUpdate, True)
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrBirthDateToColumn.ColumnName, "NULL", strUpdate, True)
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdrGenderColumn.ColumnName, 0, strUpdate, False)
        End If

        ' pmtschdrefid is written as 0 when the buy-free lookup is not in use.
        If _bIsBuyFreePmt Then
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdrefidColumn.ColumnName, sluPmtName.EditValue, strUpdate, False)
        Else
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdrefidColumn.ColumnName, 0, strUpdate, False)
        End If

        ' For branch 9999 an insert takes bchid from the picker; for branch 0 it writes gnBchid
        ' itself. The id and bchid are passed with "|" in place of strUpdate, so they go into the
        ' INSERT lists but an UPDATE never changes them.
        If mdConst.gnBchid = 9999 Then
            If _pmtschdhdrid = 0 Then
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdridColumn.ColumnName, "@pmtschdhdrid", "|", True)
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.bchidColumn.ColumnName, sluBch.EditValue, "|", False)
                mdSqlTSql.mdSQLTransInsert(strSql, "TPmtSchdHdr", strField, strValue)
            Else
                mdSqlTSql.mdSQLTransSet(strSql, "TPmtSchdHdr", strUpdate, "pmtschdhdrid=@pmtschdhdrid")
            End If
        ElseIf mdConst.gnBchid = 0 Then
            If _pmtschdhdrid = 0 Then
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.bchidColumn.ColumnName, mdConst.gnBchid, strUpdate, False)
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdHdr.pmtschdhdridColumn.ColumnName, "@pmtschdhdrid", "|", True)
                mdSqlTSql.mdSQLTransInsert(strSql, "TPmtSchdHdr", strField, strValue)
            Else
                mdSqlTSql.mdSQLTransSet(strSql, "TPmtSchdHdr", strUpdate, "pmtschdhdrid=@pmtschdhdrid")
            End If
        End If

        ' Details are replaced as a whole: every stored row for this header and branch is deleted,
        ' then each current grid row is inserted. This makes grid edits and removals take effect.
        ' For a new header the delete matches nothing.
        If mdConst.gnBchid = 9999 Then
            mdSqlTSql.mdSQLTransDelete(strSql, "TPmtSchdDtl", "pmtschdhdrid=@pmtschdhdrid and bchid=" & sluBch.EditValue)
        Else
            mdSqlTSql.mdSQLTransDelete(strSql, "TPmtSchdDtl", "pmtschdhdrid=@pmtschdhdrid and bchid=" & mdConst.gnBchid)
        End If

        ' Detail ids are renumbered from nIdx + 1 in the current table order, so any row skipped
        ' as Deleted leaves a gap in the numbering. The three string builders are reset for each
        ' row.
        For nIdx As Integer = 0 To _dtPmtSchdDtl.Rows.Count - 1
            strField = ""
            strValue = ""
            strUpdate = ""
            If _dtPmtSchdDtl.Rows(nIdx).RowState = DataRowState.Deleted Then
                Continue For
            End If

            ' The eight price-book columns are written only when the pricing type is 2. The
            ' pricing type itself is always written.
            If Not _dtPmtSchdDtl(nIdx).pmtschdItmPricingType = 1 Then
                If _dtPmtSchdDtl(nIdx).pmtschdItmPricingType = 2 Then
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookPrice1Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookPrice1, "|", False)
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookPrice2Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookPrice2, "|", False)
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookPrice3Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookPrice3, "|", False)
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookPrice4Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookPrice4, "|", False)
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookQty1Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookQty1, "|", False)
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookQty2Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookQty2, "|", False)
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookQty3Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookQty3, "|", False)
                    mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookQty4Column.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookQty4, "|", False)
                End If
            End If
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdItmPricingTypeColumn.ColumnName, _dtPmtSchdDtl(nIdx).pmtschdItmPricingType, "|", False)

            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschddtlidColumn.ColumnName, nIdx + 1, "|", False)
            mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.pmtschdhdridColumn.ColumnName, "@pmtschdhdrid", "|", True)
            Dim dObj As Object
            ' For each nullable column, the typed Is…Null check chooses between the literal "null"
            ' and the row value, and mdDBInstStringDoNull receives whichever was chosen.
            dObj = If(_dtPmtSchdDtl(nIdx).IspmtschdItmPriceBookUseDiscountNull, "null", _dtPmtSchdDtl(nIdx).pmtschdItmPriceBookUseDiscount)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.pmtschdItmPriceBookUseDiscountColumn.ColumnName, dObj, "|")
            dObj = If(_dtPmtSchdDtl(nIdx).IspmtschdItmSinglePriceNull, "null", _dtPmtSchdDtl(nIdx).pmtschdItmSinglePrice)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.pmtschdItmSinglePriceColumn.ColumnName, dObj, "|")
            dObj = If(_dtPmtSchdDtl(nIdx).IspmtschdItmSinglePriceUseDiscountNull, "null", _dtPmtSchdDtl(nIdx).pmtschdItmSinglePriceUseDiscount)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.pmtschdItmSinglePriceUseDiscountColumn.ColumnName, dObj, "|")
            dObj = If(_dtPmtSchdDtl(nIdx).IspmtschdItmTypeNull, "null", _dtPmtSchdDtl(nIdx).pmtschdItmType)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.pmtschdItmTypeColumn.ColumnName, dObj, "|")

            dObj = If(_dtPmtSchdDtl(nIdx).IsstoitmCatidNull, "null", _dtPmtSchdDtl(nIdx).stoitmCatid)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.stoitmCatidColumn.ColumnName, dObj, "|")
            dObj = If(_dtPmtSchdDtl(nIdx).IsstoitmidNull, "null", _dtPmtSchdDtl(nIdx).stoitmid)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.stoitmidColumn.ColumnName, dObj, "|")
            dObj = If(_dtPmtSchdDtl(nIdx).IsitmgrpidNull, "null", _dtPmtSchdDtl(nIdx).itmgrpid)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.itmgrpidColumn.ColumnName, dObj, "|")
            dObj = If(_dtPmtSchdDtl(nIdx).IsitmtypeidNull, "null", _dtPmtSchdDtl(nIdx).itmtypeid)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.itmtypeidColumn.ColumnName, dObj, "|")

            dObj = If(_dtPmtSchdDtl(nIdx).IsmncatidNull, "null", _dtPmtSchdDtl(nIdx).mncatid)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.mncatidColumn.ColumnName, dObj, "|")
            dObj = If(_dtPmtSchdDtl(nIdx).IsmnitmidNull, "null", _dtPmtSchdDtl(nIdx).mnitmid)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.mnitmidColumn.ColumnName, dObj, "|")

            dObj = If(_dtPmtSchdDtl(nIdx).IspmtschdAllItemNull, "null", _dtPmtSchdDtl(nIdx).pmtschdAllItem)
            mdDBUtil.mdDBInstStringDoNull(strField, strValue, _dtPmtSchdDtl.pmtschdAllItemColumn.ColumnName, dObj, "|")

            ' Each detail row gets the same branch used in the delete filter above, so a later
            ' save's delete will find it again.
            If mdConst.gnBchid = 9999 Then
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.bchidColumn.ColumnName, sluBch.EditValue, "|", False)
                mdSqlTSql.mdSQLTransInsert(strSql, "TPmtSchdDtl", strField, strValue)
            ElseIf mdConst.gnBchid = 0 Then
                mdDBUtil.mdDBInstString(strField, strValue, _dtPmtSchdDtl.bchidColumn.ColumnName, mdConst.gnBchid, strUpdate, False)
                mdSqlTSql.mdSQLTransInsert(strSql, "TPmtSchdDtl", strField, strValue)
            End If

        Next

        ' COMMIT ends the transaction. The final SELECT makes the fill return a single row holding
        ' the header id, either the existing id or the one generated above.
        strSql = strSql & " COMMIT TRANSACTION " & vbCrLf
        strSql = strSql & " Select @pmtschdhdrid " & vbCrLf

        '===Get Data===
        mdUtil.mdWait(True)
        Dim ds As New DataTable
        Call mdSqlComm.mdSQLFillData(strSql, ds, False, Nothing)
        ' Storing the returned id lets the caller read which header was saved, including the id of
        ' a newly created schedule.
        _pmtschdhdrid = ds.Rows(0).Item(0)
        Call clsCommon.DoSyncNow()
        bOk = True
        mdUtil.mdWait(False)

        Return bOk
    End Function

    ''' <summary>
    ''' Under branch 9999 a branch must be chosen first, because the child dialog receives it as
    ''' _nBchid. The shared table is passed in, and _bNew = True with _dr = Nothing puts the child
    ''' in add mode; its new row shows in the grid through the binding.
    ''' </summary>
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        If mdConst.gnBchid = 9999 Then
            If sluBch.EditValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString("Global", "PleaseSelectBranchFirst", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        Dim [oF] As New dlgPmtSchdDtl
        [oF]._dtPmtSchdDtl = Me._dtPmtSchdDtl
        [oF]._bNew = True
        [oF]._dr = Nothing
        [oF]._bIsMbrPmt = ckIsMbrPmt.Checked
        [oF]._bIsBuyFreePmt = _bIsBuyFreePmt
        If mdConst.gnBchid = 9999 Then
            [oF]._nBchid = sluBch.EditValue
        Else
            [oF]._nBchid = mdConst.gnBchid
        End If
        [oF].ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Edit does nothing without a grid selection. Otherwise it passes the first selected row as
    ''' _dr, so the child dialog edits that row of the shared table in place.
    ''' </summary>
    Private Sub btEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEdit.Click
        If mdConst.gnBchid = 9999 Then
            If sluBch.EditValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString("Global", "PleaseSelectBranchFirst", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        If gvList.GetSelectedRows().Length = 0 Then
            Exit Sub
        End If

        Dim dr As dsCom.TPmtSchdDtlRow
        dr = gvList.GetDataRow(gvList.GetSelectedRows(0))

        Dim [oF] As New dlgPmtSchdDtl
        [oF]._dtPmtSchdDtl = Me._dtPmtSchdDtl
        [oF]._bNew = False
        [oF]._dr = dr
        [oF]._bIsMbrPmt = ckIsMbrPmt.Checked
        [oF]._bIsBuyFreePmt = _bIsBuyFreePmt
        If mdConst.gnBchid = 9999 Then
            [oF]._nBchid = sluBch.EditValue
        Else
            [oF]._nBchid = mdConst.gnBchid
        End If
        [oF].ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The row is removed from the table at once, with no confirmation. Save's delete-and-reinsert
    ''' then drops it from the database, and the grid's change is lost if the dialog is cancelled.
    ''' </summary>
    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If gvList.GetSelectedRows().Length = 0 Then
            Exit Sub
        End If

        Dim dr As dsCom.TPmtSchdDtlRow
        dr = gvList.GetDataRow(gvList.GetSelectedRows(0))

        _dtPmtSchdDtl.RemoveTPmtSchdDtlRow(dr)
    End Sub

    ''' <summary>
    ''' Birthday-month and gender boxes are enabled only with ckIsMbrPmt. The explicit birth-date
    ''' range is also disabled in birthday-month mode, matching Save, which writes NULL for the
    ''' range in that mode.
    ''' </summary>
    Private Sub ckIsMbrPmt_CheckedChanged(sender As Object, e As EventArgs) Handles ckIsMbrPmt.CheckedChanged
        ckBirthdayMonth.Enabled = ckIsMbrPmt.Checked
        ckMale.Enabled = ckIsMbrPmt.Checked
        ckFemale.Enabled = ckIsMbrPmt.Checked
        dpBirthdateFrom.Enabled = ckIsMbrPmt.Checked AndAlso Not ckBirthdayMonth.Checked
        dpBirthdateTo.Enabled = ckIsMbrPmt.Checked AndAlso Not ckBirthdayMonth.Checked
    End Sub

    ''' <summary>
    ''' Recomputes the same birth-date enable rule as ckIsMbrPmt_CheckedChanged whenever
    ''' birthday-month mode is toggled.
    ''' </summary>
    Private Sub ckBirthdayMonth_CheckedChanged(sender As Object, e As EventArgs) Handles ckBirthdayMonth.CheckedChanged
        dpBirthdateFrom.Enabled = ckIsMbrPmt.Checked AndAlso Not ckBirthdayMonth.Checked
        dpBirthdateTo.Enabled = ckIsMbrPmt.Checked AndAlso Not ckBirthdayMonth.Checked
    End Sub
End Class

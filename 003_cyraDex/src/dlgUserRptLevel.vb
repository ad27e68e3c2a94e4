' Lets a user view and edit other users' access rights, which are held as four 64-bit masks per
' user, and copy them to and from named templates. LoadDetail fills the user grid from VUser.
' Selecting a user makes LoadVal expand that user's masks into one checkbox row per labelled bit
' that EnableVal allows. SaveDtl folds the checkboxes back into the user's row and flags it
' Modify. _drSel links the two grids, so SaveDtl has to run before _drSel moves to another user
' and before saving. Save then writes every flagged user in one batch, together with a log entry
' for each.
Imports DevExpress.XtraPrinting.BarCode
Imports Newtonsoft.Json.Serialization

Public Class dlgUserRptLevel
    ''' <summary>
    ''' One row per user loaded by LoadDetail, plus the display-only Active column and the Modify
    ''' flag that Save checks.
    ''' </summary>
    Public _dtListHdr As New DataTable
    ''' <summary>
    ''' One row per shown access bit of the selected user; Field names which of the four masks the
    ''' bit belongs to, and Level holds the bit value.
    ''' </summary>
    Public _dtListDtl As New DataTable
    Public _lstMapID As List(Of Integer)
    Public _nKtnId As Integer = 0
    Public _nMnItmId As Integer = 0
    ''' <summary>
    ''' Stays False until the load sequence has filled both tables, so dgLVHdr_SelectionChanged
    ''' ignores the selection events raised while the grid is bound.
    ''' </summary>
    Public _bInit As Boolean = False
    ''' <summary>
    ''' The user row currently shown in the detail grid; SaveDtl writes into it and the template
    ''' buttons read from it.
    ''' </summary>
    Dim _drSel As DataRow
    ''' <summary>
    ''' Read once on load so that EnableVal does not call clsCommon for every bit it checks.
    ''' </summary>
    Dim _bIsMultiCashier As Boolean
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' SyncNow and closing happen only when Save reports success; SaveDtl runs inside Save, so
        ' pending checkbox edits are included.
        If Save() Then
            clsCommon.DoSyncNow()
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgUserRptLevel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "User Level"
        ' The order matters: tables and columns are created before LoadDetail fills them, and
        ' _bInit is set only after loading. The manual SelectionChanged call at the end then loads
        ' the detail of the first selected user.
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgUserRptLevel))
        _bIsMultiCashier = clsCommon.IsMultiCashier()
        InitListStyleHdr()
        InitListStyleDtl()
        InitListItemHdr()
        InitListItemDtl()
        LoadDetail()
        ' Saving is possible only when gnBchid is 9999 or 0; for any other branch the OK button is
        ' hidden and the dialog can only be cancelled.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then
            OK_Button.Visible = False
        End If
        _bInit = True
        ' On this first call _dtListDtl is still empty, so SaveDtl returns before it touches
        ' _drSel, which is still Nothing.
        dgLVHdr_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Header grid is read-only with single full-row selection, so exactly one user drives the
    ''' detail grid at a time.
    ''' </summary>
    Private Sub InitListStyleHdr()
        dgLVHdr.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLVHdr.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVHdr.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVHdr.RowHeadersVisible = False
        dgLVHdr.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLVHdr.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLVHdr.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVHdr.AllowUserToResizeRows = False
        dgLVHdr.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLVHdr.MultiSelect = False
        dgLVHdr.AllowUserToOrderColumns = True
        dgLVHdr.StandardTab = False
        dgLVHdr.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLVHdr.ShowCellToolTips = False
        dgLVHdr.AllowUserToDeleteRows = True
        dgLVHdr.AllowUserToAddRows = False
        dgLVHdr.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Detail grid is editable cell by cell, so the Active checkboxes can be toggled directly;
    ''' every other column is made read-only in InitListItemDtl.
    ''' </summary>
    Private Sub InitListStyleDtl()
        dgLVDtl.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgLVDtl.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVDtl.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVDtl.RowHeadersVisible = False
        dgLVDtl.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLVDtl.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLVDtl.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVDtl.AllowUserToResizeRows = False
        dgLVDtl.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgLVDtl.MultiSelect = False
        dgLVDtl.AllowUserToOrderColumns = True
        dgLVDtl.StandardTab = False
        dgLVDtl.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLVDtl.ShowCellToolTips = False
        dgLVDtl.AllowUserToDeleteRows = True
        dgLVDtl.AllowUserToAddRows = False
        dgLVDtl.ReadOnly = False
    End Sub

    Private Sub InitListItemHdr()
        ' The view is created before the columns exist and picks them up as they are added. The
        ' grid generates its columns when DataSource is set, which is why the lookups by column
        ' name below succeed.
        Dim dv As DataView = New DataView(_dtListHdr)
        _dtListHdr.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        _dtListHdr.Columns.Add("usrid", Type.GetType("System.Int32"))
        _dtListHdr.Columns.Add("bchid", Type.GetType("System.Int32"))
        _dtListHdr.Columns.Add("usrName", Type.GetType("System.String"))
        _dtListHdr.Columns.Add("usrActive", Type.GetType("System.Boolean"))
        _dtListHdr.Columns.Add("Modify", Type.GetType("System.Boolean"))
        _dtListHdr.Columns.Add("usrLevelTemplateName", Type.GetType("System.String"))
        _dtListHdr.Columns.Add("Active", Type.GetType("System.String"))
        _dtListHdr.Columns.Add("usrLevel", Type.GetType("System.Int64"))
        _dtListHdr.Columns.Add("usrRptLevel", Type.GetType("System.Int64"))
        _dtListHdr.Columns.Add("usrLevel2", Type.GetType("System.Int64"))
        _dtListHdr.Columns.Add("usrRptLevel2", Type.GetType("System.Int64"))
        dv.AllowNew = True
        dgLVHdr.DataSource = dv
        dgLVHdr.AutoGenerateColumns = False
        ' When gnBchid is 0 the branch code column is hidden.
        If gnBchid = 0 Then dgLVHdr.Columns("bchinfoCode").Visible = False
        dgLVHdr.Columns("usrActive").Visible = False
        dgLVHdr.Columns("usrid").Visible = False
        dgLVHdr.Columns("bchid").Visible = False
        dgLVHdr.Columns("Modify").Visible = False
        ' Only for this key code are the raw mask values shown, as read-only columns; otherwise
        ' users see just the name, template and active mark.
        If clsKeyCode.GetKeyCode() = "pKhG54" Then
            dgLVHdr.Columns("usrLevel").HeaderText = "Level Code 1"
            dgLVHdr.Columns("usrLevel").ReadOnly = True
            dgLVHdr.Columns("usrRptLevel").HeaderText = "Level Code 2"
            dgLVHdr.Columns("usrRptLevel").ReadOnly = True
            dgLVHdr.Columns("usrLevel2").HeaderText = "Level Code 3"
            dgLVHdr.Columns("usrLevel2").ReadOnly = True
            dgLVHdr.Columns("usrRptLevel2").HeaderText = "Level Code 4"
            dgLVHdr.Columns("usrRptLevel2").ReadOnly = True
        Else
            dgLVHdr.Columns("usrLevel").Visible = False
            dgLVHdr.Columns("usrRptLevel").Visible = False
            dgLVHdr.Columns("usrLevel2").Visible = False
            dgLVHdr.Columns("usrRptLevel2").Visible = False
        End If
        dgLVHdr.Columns("usrName").ReadOnly = True
        dgLVHdr.Columns("usrName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "Name")
        dgLVHdr.Columns("usrLevelTemplateName").ReadOnly = True
        dgLVHdr.Columns("usrLevelTemplateName").HeaderText = mdTools.mdGetLangString(Me.Name, "TemplateName", "Template Name")
        dgLVHdr.Columns("bchinfoCode").HeaderText = mdTools.mdGetLangString(Me.Name, "Branch", "Branch")

        Dim style As DataGridViewCellStyle = dgLVHdr.Columns("Active").DefaultCellStyle

        ' If the column has no font of its own, the grid font is cloned so that its size and unit
        ' can seed the new font.
        If (style.Font Is Nothing) Then style.Font = CType(dgLVHdr.Font.Clone(), Font)
        ' The Active column is drawn in Wingdings 2, so the "P" that LVRefreshHeader writes
        ' appears as that font's glyph and not as a letter.
        Dim newFont As Font = New Font("Wingdings 2", style.Font.Size, FontStyle.Bold, style.Font.Unit)

        ' A fresh style copied from the old one is assigned back to the column, so the change does
        ' not depend on editing the shared DefaultCellStyle in place.
        style = New DataGridViewCellStyle(dgLVHdr.Columns("Active").DefaultCellStyle)
        style.Font = newFont
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLVHdr.Columns("Active").DefaultCellStyle = style
        dgLVHdr.Columns("Active").HeaderText = mdTools.mdGetLangString(Me.Name, "Active", "Active")

        dgLVHdr.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLVHdr.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(&HF9, &HF4, &HE8)

    End Sub
    ''' <summary>
    ''' Level and Field are hidden because SaveDtl needs them only to rebuild the masks; the user
    ''' sees just the label and the checkbox.
    ''' </summary>
    Private Sub InitListItemDtl()
        Dim dv As DataView = New DataView(_dtListDtl)
        _dtListDtl.Columns.Add("Level", Type.GetType("System.Int64"))
        _dtListDtl.Columns.Add("Name", Type.GetType("System.String"))
        _dtListDtl.Columns.Add("Field", Type.GetType("System.String"))
        _dtListDtl.Columns.Add("Active", Type.GetType("System.Boolean"))
        dv.AllowNew = True
        dgLVDtl.DataSource = dv
        dgLVDtl.AutoGenerateColumns = False
        dgLVDtl.Columns("Level").Visible = False
        dgLVDtl.Columns("Field").Visible = False
        dgLVDtl.Columns("Name").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "Name")
        dgLVDtl.Columns("Name").ReadOnly = True
        dgLVDtl.Columns("Active").HeaderText = mdTools.mdGetLangString(Me.Name, "Active", "Active")
        dgLVDtl.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLVDtl.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(&HF9, &HF4, &HE8)

    End Sub


    ''' <summary>
    ''' Builds one SQL batch: BEGIN TRANSACTION, then for each row flagged Modify a TUser statement
    ''' keyed on usrid and a TElog insert, then COMMIT and "select 1". Rows without the flag add
    ''' nothing, so if no row changed the batch holds only the transaction statements.
    ''' </summary>
    Private Function Save() As Boolean
        Dim fRet As Boolean = False
        Dim szFields As String
        Dim szValue As String
        Dim szSQL As String
        Dim szSQLTemp As String = ""

        ' Commits the checkbox state of the currently shown user into _drSel first; otherwise
        ' edits made since the last selection change would not be flagged.
        SaveDtl()
        mdUtil.mdWait(True)
        szSQL = ""
        szSQLTemp = " begin transaction " & vbCrLf
        For i As Integer = 0 To _dtListHdr.Rows.Count - 1
            ' Modify is set by SaveDtl, by btSetFromTemplate_Click and by UpdateTempleteValue;
            ' LoadDetail loads it as 0 for every row.
            If _dtListHdr.Rows(i)("Modify") Then
                szFields = ""
                szValue = ""
                szSQL = ""
                ' The masks are passed as Int64, so a mask with the top bit set is written as a
                ' negative number.
                mdDBUtil.mdDBInstString(szFields, szValue, "usrLevel", CLng(_dtListHdr.Rows(i)("usrLevel")), szSQL, False)
                mdDBUtil.mdDBInstString(szFields, szValue, "usrRptLevel", CLng(_dtListHdr.Rows(i)("usrRptLevel")), szSQL, False)
                mdDBUtil.mdDBInstString(szFields, szValue, "usrLevel2", CLng(_dtListHdr.Rows(i)("usrLevel2")), szSQL, False)
                mdDBUtil.mdDBInstString(szFields, szValue, "usrRptLevel2", CLng(_dtListHdr.Rows(i)("usrRptLevel2")), szSQL, False)
                mdDBUtil.mdDBInstString(szFields, szValue, "usrLevelTemplateName", _dtListHdr.Rows(i)("usrLevelTemplateName"), szSQL, False)

                mdSqlTSql.mdSQLTransSet(szSQLTemp, "TUser", szSQL, "usrid=" & _dtListHdr.Rows(i)("usrid"))
                Dim szMsg As String = mdConst.glUsrName & " - Change User Access Right for User : " & _dtListHdr.Rows(i)("usrName") & " (" & _dtListHdr.Rows(i)("bchid") & ")"
                ' The log message names the acting user, the target user and the target's bchid,
                ' while the bchid column of the log row is the current gnBchid.
                szSQLTemp += " INSERT TElog(elogTime,elogServerName,elogMsg,bchid) Values(getdate(),'" & mdDBUtil.mdSQLMkStr(System.Environment.MachineName) _
                                                             & "','" & mdDBUtil.mdSQLMkStr(szMsg) _
                                                             & "'," & gnBchid _
                                                             & ")" & vbCrLf

            End If
        Next

        szSQLTemp += " COMMIT TRANSACTION " + vbCrLf
        szSQLTemp += " select 1 " + vbCrLf
        mdSqlComm.mdSQLTransEndRet(szSQLTemp, False)
        fRet = True
        mdUtil.mdWait(False)
        Return fRet
    End Function


    Private Sub LoadDetail()
        ' The user named Admin is excluded, so its rights cannot be changed here. Modify starts at
        ' 0 for every row.
        mdSqlComm.mdSQLFillData(" Select bchinfoCode,bchid,usrid,usrName,usrActive,usrLevel,usrRptLevel,usrLevel2,usrRptLevel2,usrLevelTemplateName,0 as Modify from VUser where usrName<>N'Admin' Order by usrName", _dtListHdr, False, Nothing)
        LVRefreshHeader()
    End Sub

    Private Sub LVRefreshHeader()
        For i As Integer = 0 To _dtListHdr.Rows.Count - 1
            ' A DBNull usrActive counts as inactive and gets an empty mark.
            If Not IsDBNull(_dtListHdr.Rows(i)("usrActive")) _
                AndAlso _dtListHdr.Rows(i)("usrActive") = True Then
                _dtListHdr.Rows(i)("Active") = "P"
            Else
                _dtListHdr.Rows(i)("Active") = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds each of the four masks from the detail rows and writes it into _drSel only if it
    ''' changed. Each mask starts at -1 (all 64 bits set), and every unchecked row of that field
    ''' XORs its bit off. Bits that have no detail row, because their label is blank or EnableVal
    ''' hid them, therefore stay set. Example: rows for usrLevel with Level 1, 2 and 4, where only 2
    ''' is unchecked, give -1 Xor 2 = -3 (every bit except bit 1).
    ''' </summary>
    Private Sub SaveDtl()
        ' With no detail rows there is nothing to fold back. This is also what keeps _drSel from
        ' being used before any user has been shown.
        If _dtListDtl.Rows.Count = 0 Then Exit Sub
        Dim lvl As Int64 = -1
        Dim szField As String
        For j As Int32 = 0 To 3
            lvl = -1
            If j = 0 Then
                szField = "usrLevel"
            ElseIf j = 1 Then
                szField = "usrRptLevel"
            ElseIf j = 2 Then
                szField = "usrLevel2"
            Else
                szField = "usrRptLevel2"
            End If
            For i As Integer = 0 To _dtListDtl.Rows.Count - 1
                If _dtListDtl.Rows(i)("Active") = False And _dtListDtl.Rows(i)("Field") = szField Then
                    ' XOR clears the bit only because LoadVal adds each bit at most once per
                    ' field; the same bit appearing twice would cancel out.
                    lvl = lvl Xor _dtListDtl.Rows(i)("Level")
                End If
            Next
            ' Comparing first means that merely viewing a user never sets Modify; only a real
            ' difference in a mask marks the row.
            If _drSel(szField) <> lvl Then
                _drSel(szField) = lvl
                _drSel("Modify") = True
            End If
        Next
    End Sub

    Private Sub dgLVHdr_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgLVHdr.SelectionChanged
        If Not _bInit OrElse dgLVHdr.SelectedRows.Count = 0 Then Exit Sub
        ' Runs before _drSel is reassigned, so the edits made on the detail grid are stored in the
        ' previously selected user, not in the newly selected one.
        SaveDtl()
        _drSel = CType(dgLVHdr.SelectedRows(0).DataBoundItem, DataRowView).Row
        LoadVal(_drSel("usrLevel"), _drSel("usrRptLevel"), _drSel("usrLevel2"), _drSel("usrRptLevel2"))
    End Sub


    ''' <summary>
    ''' For each of the four masks, walks the single bits 1, 2, 4, and so on, and asks mdUsrLevelStr
    ''' for the label of each. A blank label skips the bit, "(End)" stops that mask, and otherwise a
    ''' row is added when EnableVal allows it. The row is checked when that bit is set in the user's
    ''' mask. For example, with usrLevel = 5, the rows for bits 1 and 4 are checked and the row for
    ''' bit 2 is not.
    ''' </summary>
    Private Sub LoadVal(usrLevel As Int64, usrRptLevel As Int64, usrLevel2 As Int64, usrRptLevel2 As Int64)
        ' Clearing first means the grid always reflects exactly one user; any unsaved checkbox
        ' edits must already have been taken by SaveDtl.
        _dtListDtl.Clear()
        Dim dr As DataRow
        Dim lvl As Int64
        Dim nLevelType As Int64
        Dim szField As String
        For j As Int32 = 0 To 3
            lvl = 1
            If j = 0 Then
                szField = "usrLevel"
                nLevelType = usrLevel
            ElseIf j = 1 Then
                szField = "usrRptLevel"
                nLevelType = usrRptLevel
            ElseIf j = 2 Then
                szField = "usrLevel2"
                nLevelType = usrLevel2
            Else
                szField = "usrRptLevel2"
                nLevelType = usrRptLevel2
            End If

            ' The loop runs at most 65 times per mask; the "(End)" label normally ends it earlier.
            For i As Integer = 0 To 64
                If mdConst.mdUsrLevelStr(lvl, szField) = "(End)" Then Exit For
                If mdConst.mdUsrLevelStr(lvl, szField) = "" Then
                    ' A blank label still advances to the next bit, so bit positions stay aligned
                    ' with the values stored in the masks.
                    lvl <<= 1
                Else
                    If EnableVal(lvl, szField) Then
                        dr = _dtListDtl.NewRow
                        dr("Level") = lvl
                        dr("Field") = szField
                        dr("Name") = mdConst.mdUsrLevelStr(lvl, szField)
                        dr("Active") = ((lvl And nLevelType) <> 0)
                        _dtListDtl.Rows.Add(dr)
                    End If
                    lvl <<= 1
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Decides whether a single bit of a given mask gets a checkbox, based on startup type, key
    ''' code, licensed modules and settings. The result starts as True and each matching rule only
    ''' sets it to False, so the order of the rules does not change the outcome. A hidden bit has no
    ''' detail row, which means SaveDtl leaves it set in the saved mask.
    ''' </summary>
    Private Function EnableVal(usrLevel As Int64, szField As String) As Boolean
        EnableVal = True
        ' The five retail-type startup values hide these usrLevel bits. POS_Eyewear is in this
        ' list and also has its own branch below, so both sets of rules apply to it.
        If gStartUpType = enumStartUpType.POS_RetailBarcode OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
            If szField = "usrLevel" Then
                If usrLevel = 4L Then EnableVal = False
                If usrLevel = 8L Then EnableVal = False
                If usrLevel = 536870912L Then EnableVal = False
                If usrLevel = 65536L Then EnableVal = False
                If usrLevel = 32L Then EnableVal = False
                If usrLevel = 262144L Then EnableVal = False
                If usrLevel = 524288L Then EnableVal = False
                If usrLevel = 2097152L Then EnableVal = False
                If usrLevel = 33554432L Then EnableVal = False
                If usrLevel = 16777216L Then EnableVal = False
                If usrLevel = 2L Then EnableVal = False
                If usrLevel = 549755813888L Then EnableVal = False
                If usrLevel = 2251799813685248L Then EnableVal = False
                If usrLevel = 1152921504606846976L Then EnableVal = False

            End If
        End If


        ' Only one branch of this If/ElseIf/Else applies: the key code branch is checked first,
        ' then POS_Eyewear, then the default.
        If clsKeyCode.GetKeyCode() = "pKhG54" Then
            If szField = "usrLevel" Then
                If usrLevel = 1024L Then EnableVal = False
                If usrLevel = 4194304L Then EnableVal = False
                If usrLevel = 134217728L Then EnableVal = False
                If usrLevel = 2048L Then EnableVal = False
                If usrLevel = 4096L Then EnableVal = False
                If usrLevel = 16L Then EnableVal = False
                If usrLevel = 512L Then EnableVal = False
                If usrLevel = 4398046511104L Then EnableVal = False
                If usrLevel = 8796093022208L Then EnableVal = False
                If usrLevel = 17592186044416L Then EnableVal = False
                If usrLevel = 70368744177664L Then EnableVal = False
                If usrLevel = 9007199254740992L Then EnableVal = False
            ElseIf szField = "usrRptLevel" Then
                If usrLevel = 1L Then EnableVal = False
                If usrLevel = 64L Then EnableVal = False
                If usrLevel = 4096L Then EnableVal = False
                If usrLevel = 8192L Then EnableVal = False
                If usrLevel = 16777216L Then EnableVal = False
                If usrLevel = 536870912L Then EnableVal = False
                If usrLevel = 34359738368L Then EnableVal = False
                If usrLevel = 33554432L Then EnableVal = False
                If usrLevel = 67108864L Then EnableVal = False
                If usrLevel = 32L Then EnableVal = False
                If usrLevel = 35184372088832L Then EnableVal = False
                If usrLevel = 140737488355328L Then EnableVal = False
                If usrLevel = 281474976710656L Then EnableVal = False
                If usrLevel = 562949953421312L Then EnableVal = False
                If usrLevel = 1125899906842624L Then EnableVal = False
                If usrLevel = 2251799813685248L Then EnableVal = False
                If usrLevel = 4503599627370496L Then EnableVal = False
                If usrLevel = 9007199254740992L Then EnableVal = False
                If usrLevel = 18014398509481984L Then EnableVal = False
                If usrLevel = 36028797018963968L Then EnableVal = False
                If usrLevel = 72057594037927936L Then EnableVal = False
                If usrLevel = 144115188075855872L Then EnableVal = False
                If usrLevel = 288230376151711744L Then EnableVal = False
                If usrLevel = 576460752303423488L Then EnableVal = False
            End If
        ElseIf gStartUpType = enumStartUpType.POS_Eyewear Then
            If szField = "usrLevel" Then
                If usrLevel = 1024L Then EnableVal = False
                If usrLevel = 4194304L Then EnableVal = False
                If usrLevel = 134217728L Then EnableVal = False
                If usrLevel = 2048L Then EnableVal = False
                If usrLevel = 4096L Then EnableVal = False
                If usrLevel = 16L Then EnableVal = False
                If usrLevel = 512L Then EnableVal = False
                If usrLevel = 4398046511104L Then EnableVal = False
                If usrLevel = 8796093022208L Then EnableVal = False
                If usrLevel = 17592186044416L Then EnableVal = False
                ' This bit stays visible only when gnBchid is 9999.
                If gnBchid <> 9999 AndAlso usrLevel = 70368744177664L Then EnableVal = False
            ElseIf szField = "usrRptLevel" Then
                If usrLevel = 64L Then EnableVal = False
                If usrLevel = 4096L Then EnableVal = False
                If usrLevel = 8192L Then EnableVal = False
                If usrLevel = 16777216L Then EnableVal = False
                If usrLevel = 536870912L Then EnableVal = False
                If usrLevel = 34359738368L Then EnableVal = False
                If usrLevel = 33554432L Then EnableVal = False
                If usrLevel = 67108864L Then EnableVal = False
                If usrLevel = 32L Then EnableVal = False
                If usrLevel = 35184372088832L Then EnableVal = False
                If usrLevel = 140737488355328L Then EnableVal = False
                If usrLevel = 281474976710656L Then EnableVal = False
            End If
        Else
            If szField = "usrLevel" Then
                ' In the default branch this bit is hidden outside branch 9999 only when the
                ' Invoicing module is also absent.
                If gnBchid <> 9999 AndAlso (gModuleType And enumModuleType.Invoicing) = 0 AndAlso usrLevel = 70368744177664L Then EnableVal = False
            ElseIf szField = "usrRptLevel" Then
                If usrLevel = 8589934592L Then EnableVal = False
                If usrLevel = 16L Then EnableVal = False
            End If
        End If


        If clsKeyCode.GetKeyCode() <> "cD5JP" Then
            If szField = "usrLevel" Then
                If usrLevel = 18014398509481984L Then EnableVal = False
                If usrLevel = 36028797018963968L Then EnableVal = False
            End If
        End If
        If clsKeyCode.GetKeyCode() <> "BkJ8" Then
            If szField = "usrLevel" Then
                If usrLevel = 288230376151711744L Then EnableVal = False
                If usrLevel = 576460752303423488L Then EnableVal = False
            ElseIf szField = "usrRptLevel" Then
                If usrLevel = 1152921504606846976L Then EnableVal = False
            End If
        End If

        ' The gModuleType checks below test single module flags, so each bit is hidden only when
        ' its module flag is not set.
        If (gModuleType And enumModuleType.Invoicing) = 0 Then
            If szField = "usrLevel" Then
                If usrLevel = 1099511627776L Then EnableVal = False
            ElseIf szField = "usrRptLevel" Then
                If usrLevel = 281474976710656L Then EnableVal = False
            End If
        End If

        If (gModuleType And enumModuleType.StockDeposit) = 0 Then
            If szField = "usrLevel" Then
                If usrLevel = 4398046511104L Then EnableVal = False
            End If
        End If

        If (gModuleType And enumModuleType.CustomerPoint) = 0 Then
            If szField = "usrLevel" Then
                If usrLevel = 144115188075855872L Then EnableVal = False
            End If
        End If

        ' Bit 128 of usrLevel2 stays visible when either top-up module is present; bit 256 below
        ' needs TopUpCard itself.
        If (gModuleType And enumModuleType.TopUpSms) = 0 AndAlso (gModuleType And enumModuleType.TopUpCard) = 0 Then
            If szField = "usrLevel2" Then
                If usrLevel = 128L Then EnableVal = False
            End If
        End If

        If (gModuleType And enumModuleType.TopUpCard) = 0 Then
            If szField = "usrLevel2" Then
                If usrLevel = 256L Then EnableVal = False
            End If
        End If

        If (gModuleType And enumModuleType.StockAssembly) = 0 Then
            If szField = "usrRptLevel" Then
                If usrLevel = 2305843009213693952L Then EnableVal = False
            End If
        End If
        If Not gbShowDuplicateCopyOnRcp Then
            If szField = "usrLevel" Then
                If usrLevel = 281474976710656L Then EnableVal = False
            End If
        End If

        If Not _bIsMultiCashier Then
            If szField = "usrLevel" Then
                If usrLevel = 2305843009213693952L Then EnableVal = False
            End If
        End If

        ' An empty merchant code or SMS key code hides the usrLevel2 bits tied to that setting.
        If gszEOderMchtCode = "" AndAlso szField = "usrLevel2" Then
            If usrLevel = 4L Then EnableVal = False
            If usrLevel = 32L Then EnableVal = False
        End If

        If gszSMSKeyCode = "" AndAlso szField = "usrLevel2" Then
            If usrLevel = 1024L Then EnableVal = False
        End If

    End Function

    ''' <summary>
    ''' Saves the selected user's four masks under a typed name as a type-1 TRefLocal row for the
    ''' current branch. If a row with that name already exists it is overwritten; otherwise a new
    ''' row is inserted. Returns False when the name dialog is cancelled.
    ''' </summary>
    Private Function btSaveAsTemplate_Click(sender As System.Object, e As System.EventArgs) As Object Handles btSaveAsTemplate.Click
        Dim fNew As Boolean
        Dim szFields As String
        Dim szValue As String
        Dim szSQL As String
        Dim szSQLTemp As String = ""
        Dim nCustid As Integer
        Dim dt As New DataTable
        Dim dlg As New dlgRptSaveAsName
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            dlg.Dispose()
            Return False
        End If

        ' Folds pending checkbox edits into _drSel first, so the template stores what is on
        ' screen.
        SaveDtl()

        fNew = False
        ' The lookup is by name, type 1 and gnBchid, so the same name can exist once per branch.
        szSQLTemp = " select RefLocalid from TRefLocal where RefLocalType=1 and RefLocalName=N'" & mdDBUtil.mdSQLMkStr(dlg.txtName.Text.Trim) & "' AND bchid=" & gnBchid & "; " & vbCrLf
        mdSqlComm.mdSQLFillData(szSQLTemp, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            fNew = True
            nCustid = 0
        Else
            fNew = False
            nCustid = dt.Rows(0).Item(0)
        End If
        szSQLTemp = " declare @RefLocalid int; " & vbCrLf
        szSQLTemp &= " set @RefLocalid=" & nCustid & "; " & vbCrLf

        szSQLTemp += " begin transaction; " & vbCrLf

        szFields = ""
        szValue = ""
        szSQL = ""
        mdDBUtil.mdDBInstString(szFields, szValue, "RefLocalType", 1, szSQL, False)
        mdDBUtil.mdDBInstString(szFields, szValue, "RefLocalName", dlg.txtName.Text.Trim, szSQL, False)
        mdDBUtil.mdDBInstString(szFields, szValue, "RefLocalValUInt641", CLng(_drSel("usrLevel")), szSQL, False)
        mdDBUtil.mdDBInstString(szFields, szValue, "RefLocalValUInt642", CLng(_drSel("usrRptLevel")), szSQL, False)
        mdDBUtil.mdDBInstString(szFields, szValue, "RefLocalValUInt643", CLng(_drSel("usrLevel2")), szSQL, False)
        mdDBUtil.mdDBInstString(szFields, szValue, "RefLocalValUInt644", CLng(_drSel("usrRptLevel2")), szSQL, False)
        mdDBUtil.mdDBInstString(szFields, szValue, "bchid", gnBchid, szSQL, False)
        ' An existing id selects an update keyed on @RefLocalid; otherwise the row is inserted and
        ' @@IDENTITY is captured into @RefLocalid, which the batch returns.
        If nCustid > 0 Then
            mdSqlTSql.mdSQLTransSet(szSQLTemp, "TRefLocal", szSQL, "RefLocalid=@RefLocalid")
        Else
            mdSqlTSql.mdSQLTransInsert(szSQLTemp, "TRefLocal", szFields, szValue)
            szSQLTemp += " Set @RefLocalid=CAST(@@IDENTITY  as int); " & vbCrLf
        End If

        szSQLTemp += " COMMIT TRANSACTION; " + vbCrLf
        szSQLTemp += " Select @RefLocalid " + vbCrLf

        mdUtil.mdWait(True)
        nCustid = CInt(mdSqlComm.mdSQLTransEndRet(szSQLTemp, False))
        ' When an existing template is overwritten, the new masks are pushed to every other user
        ' who carries that template name and those rows are flagged Modify; they reach the
        ' database only when OK runs Save.
        If Not fNew Then UpdateTempleteValue(dlg.txtName.Text, _drSel("usrid"), _drSel("usrLevel"), _drSel("usrRptLevel"), _drSel("usrLevel2"), _drSel("usrRptLevel2"))
        mdUtil.mdWait(False)
        dlg.Dispose()
        Return True

    End Function


    ''' <summary>
    ''' Copies the masks of a chosen template into the selected user, records the template name and
    ''' flags the row. LoadVal then rebuilds the checkboxes from the new values, discarding any
    ''' unsaved checkbox edits for this user. The query expects at least one matching template row
    ''' for the current branch.
    ''' </summary>
    Private Sub btSetFromTemplate_Click(sender As System.Object, e As System.EventArgs) Handles btSetFromTemplate.Click
        Dim dlg As New dlgUsrAccessTemplateSel
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            dlg.Dispose()
            Exit Sub
        End If

        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(" select RefLocalValUInt641,RefLocalValUInt642,RefLocalValUInt643,RefLocalValUInt644 from TRefLocal where RefLocalType=1 and RefLocalName=N'" & mdDBUtil.mdSQLMkStr(dlg._szSelName) & "' and bchid=" & gnBchid & "; " & vbCrLf, dt, False, Nothing)
        _drSel("usrLevel") = dt.Rows(0).Item("RefLocalValUInt641")
        _drSel("usrRptLevel") = dt.Rows(0).Item("RefLocalValUInt642")
        _drSel("usrLevel2") = dt.Rows(0).Item("RefLocalValUInt643")
        _drSel("usrRptLevel2") = dt.Rows(0).Item("RefLocalValUInt644")
        _drSel("usrLevelTemplateName") = dlg._szSelName
        _drSel("Modify") = True
        LoadVal(_drSel("usrLevel"), _drSel("usrRptLevel"), _drSel("usrLevel2"), _drSel("usrRptLevel2"))
        dlg.Dispose()
    End Sub

    Private Sub txtlvlSch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtlvlSch.TextChanged
        Dim dv As DataView = New DataView(_dtListDtl)
        ' Filtering only changes which rows the view shows; SaveDtl reads _dtListDtl directly, so
        ' filtered-out rows still count when the masks are rebuilt. Empty text binds an unfiltered
        ' view.
        If txtlvlSch.Text.Trim() <> "" Then _
            dv.RowFilter = "CONVERT(" & "Name" & ",System.String) LIKE '" & mdSqlTSql.mdSQLMakeSearchStringDefault(txtlvlSch.Text.Trim()) & "'"
        dgLVDtl.DataSource = dv
    End Sub

    Private Sub txtUsrSch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUsrSch.TextChanged
        ' Rebinding can change the selected user; dgLVHdr_SelectionChanged then saves the detail
        ' into the old _drSel before loading the new one.
        Dim dv As DataView = New DataView(_dtListHdr)
        If txtUsrSch.Text.Trim() <> "" Then _
            dv.RowFilter = "CONVERT(" & "usrName" & ",System.String) LIKE '" & mdSqlTSql.mdSQLMakeSearchStringDefault(txtUsrSch.Text.Trim()) & "'"
        dgLVHdr.DataSource = dv
    End Sub

    ''' <summary>
    ''' Applies a template's masks to each user whose template name matches szTempName, ignoring
    ''' case and surrounding spaces, and skips the user given by usrid. Each updated row is flagged
    ''' Modify so that the next Save writes it.
    ''' </summary>
    Public Sub UpdateTempleteValue(szTempName As String, usrid As Int32, usrLevel As Int64, usrRptLevel As Int64, usrLevel2 As Int64, usrRptLevel2 As Int64)
        Dim dr As DataRow
        For i As Integer = 0 To _dtListHdr.Rows.Count - 1
            dr = _dtListHdr.Rows(i)
            If Not dr("usrid") = usrid _
                AndAlso dr("usrLevelTemplateName").ToString.Trim.ToLower = szTempName.Trim.ToLower Then
                dr("usrLevel") = usrLevel
                dr("usrRptLevel") = usrRptLevel
                dr("usrLevel2") = usrLevel2
                dr("usrRptLevel2") = usrRptLevel2
                dr("Modify") = True
            End If
        Next
    End Sub

End Class

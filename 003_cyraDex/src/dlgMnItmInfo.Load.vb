' Prepares the menu item dialog as it loads. It reads branch settings, key-code checks, module
' flags and user level to decide which buttons and fields are shown or enabled. It fills the price
' group, SST and classification lookups, and builds the empty table schemas and grid bindings for
' categories, prices, properties and stock mapping. Load runs its steps in a fixed order:
' InitListStyle, the InitListItem methods, DispDetail, the new-record defaults, then
' DoVisibleItem. Later steps read form fields such as _nId, which earlier steps may change.
Imports DevExpress.XtraEditors.Controls

Partial Public Class dlgMnItmInfo
    Inherits System.Windows.Forms.Form

    Private Sub dlgMnItmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Culture and the localized title are applied first, so every later caption lookup uses
        ' the same language.
        mdTools.mdChgCulture(Me, GetType(dlgMnItmInfo))
        Text = mdGetLangString(Name, "Title", "Catering Menu Item Information")

        mdEventLogging(Me, True)

        cbTypeCommissionPercent.SelectedIndex = 0

        Dim ds As DataSet = New DataSet

        ' Setting 195 for the current branch decides whether item names may contain line breaks. A
        ' nonzero comInt32 converts to True, and if no row exists the field keeps its prior value.
        mdSQLFillData(" SELECT * FROM TCommon WHERE comid=" & 195 & " and bchid=" & gnBchid, ds, False, Nothing)
        If ds.Tables(0).Rows.Count > 0 Then
            _bCanUseNewLineInItemName = ds.Tables(0).Rows(0)("comInt32")
        End If

        ' For branch 9999 the web info button follows gEorderInfo.CanUse. For any other branch it
        ' appears only when an e-order merchant code is set.
        If gnBchid = 9999 Then
            btWebInfo.Visible = gEorderInfo.CanUse
        Else
            If gszEOderMchtCode = "" Then
                btWebInfo.Visible = False
            Else
                btWebInfo.Visible = True
            End If
        End If

        ' Branches other than 9999 and 0 get a view-only form: the save buttons are hidden and the
        ' buttons that change linked data are disabled. DoVisibleItem runs later and sets
        ' btStock.Enabled again.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then

            OK_Button.Visible = False
            btSaveAndNew.Visible = False

            btAddItmPrice.Enabled = False
            btAddItmProp.Enabled = False
            btAddMnCat.Enabled = False
            btStock.Enabled = False
            btCopyItmProp.Enabled = False
            cbPriceType.Enabled = False
            btColor.Enabled = False

        End If


        ' With no group-edit name, the current branch is its own reference branch. Otherwise the
        ' reference branch comes from the active TBchInfo rows of this branch.
        If _szGrpEditName = "" Then
            _nRefBchid = gnBchid
        Else
            ' Two statements return two tables: the active group rows for this branch, with
            ' bchinfoid aliased as bchid and newest first, and every distinct group name in name
            ' order.
            Dim szSQL As String = " Select bchinfoid as bchid,bchinfoGroupEditName from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid desc; " &
                                  " Select distinct bchinfoGroupEditName from TBchInfo order by bchinfoGroupEditName; "

            Dim dsData As DataSet = New DataSet
            mdSQLFillData(szSQL, dsData, False, Nothing)

            _dtGrpEdit = dsData.Tables(0).Copy

            Dim dr As DataRow()
            ' The group name goes through mdSQLMkStr before it is placed in the DataTable.Select
            ' filter expression, and the first matching row supplies _nRefBchid.
            dr = _dtGrpEdit.Select("bchinfoGroupEditName='" + mdSQLMkStr(_szGrpEditName) + "'")

            _nRefBchid = dr(0)("bchid")


            ' The first pass adds "HQ" at the top of the list, checked, with a third argument of
            ' False that no other item gets. It stops at the first match.
            For i As Integer = 0 To dsData.Tables(1).Rows.Count - 1
                Dim szGrpName As String = dsData.Tables(1)(i)("bchinfoGroupEditName")
                If szGrpName = "HQ" Then
                    lstGrpEdit.Items.Add(szGrpName, CheckState.Checked, False)
                    Exit For
                End If
            Next
            ' The second pass adds the remaining names in query order and checks only the current
            ' group. For names HQ, A, B with current group B, the list reads HQ (checked), A, B
            ' (checked).
            For i As Integer = 0 To dsData.Tables(1).Rows.Count - 1
                Dim szGrpName As String = dsData.Tables(1)(i)("bchinfoGroupEditName")
                If szGrpName <> "HQ" Then
                    If szGrpName = _szGrpEditName Then
                        lstGrpEdit.Items.Add(szGrpName, True)
                    Else
                        lstGrpEdit.Items.Add(szGrpName, False)
                    End If

                End If
            Next

        End If

        ' The price group lookup is shown only when the key code matches this one value; otherwise
        ' its label and editor are hidden.
        If clsKeyCode.GetKeyCode() = "K3yHt6" Then
            Dim szSQL As String = " Select mnpricegrpid, mnpricegrpName from TMnPriceGrp order by mnpricegrpName; "

            Dim dtCB As DataTable = New DataTable

            mdSQLFillData(szSQL, dtCB, False, Nothing)

            ' A "NON" row with id 0 is put at the top, so EditValue 0 selects it by default when
            ' the item has no price group.
            Dim dr As DataRow = dtCB.NewRow
            dr("mnpricegrpid") = 0
            dr("mnpricegrpName") = "NON"
            dtCB.Rows.InsertAt(dr, 0)

            cbPriceGrp.Properties.DataSource = dtCB.DefaultView
            cbPriceGrp.Properties.ValueMember = "mnpricegrpid"
            cbPriceGrp.Properties.DisplayMember = "mnpricegrpName"
            cbPriceGrp.Properties.ShowHeader = False

            cbPriceGrp.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

            cbPriceGrp.Properties.Columns.Add(New LookUpColumnInfo("mnpricegrpName", "Name"))
            cbPriceGrp.EditValue = 0
        Else
            lbPriceGrp.Visible = False
            cbPriceGrp.Visible = False
        End If

        ' When SST is enabled, the lookup lists the active SST accounts of the current branch,
        ' showing description and percent, with the id as the stored value.
        If gbUseSST Then
            Dim szSQL As String
            szSQL = " SELECT sstaccid, sstaccDesp, sstaccPercent FROM TSSTAcc WHERE sstaccActive=1 and bchid=" & gnBchid
            If szSQL Is Nothing Then szSQL = ""

            Dim dtCB As DataTable = New DataTable

            mdSQLFillData(szSQL, dtCB, False, Nothing)

            cbSSTCode.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            cbSSTCode.Properties.DataSource = dtCB.DefaultView
            cbSSTCode.Properties.ValueMember = "sstaccid"
            cbSSTCode.Properties.DisplayMember = "sstaccDesp"
            cbSSTCode.Properties.ShowHeader = True

            With cbSSTCode.Properties.Columns
                .Add(New LookUpColumnInfo("sstaccDesp", "Desp"))
                .Add(New LookUpColumnInfo("sstaccPercent", "Percent"))
            End With

            lbSstCode.Visible = True
            cbSSTCode.Visible = True

        Else
            lbSstCode.Visible = False
            cbSSTCode.Visible = False
        End If

        ' The flags are combined with a bitwise And, and any nonzero result turns on the
        ' classification code lookup fed from gdtItemClassificationCode.
        If (gModuleType And enumModuleType.eInvoiceSubmission) Then
            cbClassificationCode.Properties.DataSource = gdtItemClassificationCode
            cbClassificationCode.Properties.ValueMember = "Code"
            cbClassificationCode.Properties.DisplayMember = "Description"

            cbClassificationCode.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            cbClassificationCode.Properties.ShowHeader = True

            With cbClassificationCode.Properties.Columns
                .Add(New LookUpColumnInfo("Code", "Code", 5))
                .Add(New LookUpColumnInfo("Description", "Description"))
            End With

            lbClassificationCode.Visible = True
            cbClassificationCode.Visible = True
        Else
            lbClassificationCode.Visible = False
            cbClassificationCode.Visible = False
        End If


        ' The three price types are added in this order, so index 0 is always "Multiple Price"
        ' when the handler runs.
        cbPriceType.Items.Add("Multiple Price")
        cbPriceType.Items.Add("Use Rate")
        cbPriceType.Items.Add("Custom Price")
        cbPriceType.SelectedIndex = 0

        ' The handler is called directly with no sender, so the controls that depend on price type
        ' match the initial selection.
        Call cbPriceType_SelectedIndexChanged(Nothing, Nothing)

        ' The grid styles and table schemas are set up before DispDetail, so the tables and grids
        ' have their columns when the record is shown.
        InitListStyle(dgLVMnCat)
        InitListStyle(dgLVItmProp)
        InitListStyle(dgLVItmPrice)

        InitListItem_MnCat()
        InitListItem_MnPrice()
        InitListItem_MnProp()
        InitListItem_MnItem()

        DispDetail()

        ' When _nId is zero, new-item defaults are applied. Commission and point amounts use
        ' "##0.####", so 5 shows as "5" and 12.5 as "12.5", and a "%" type selects index 0 while
        ' anything else selects index 1.
        If _nId = 0 Then
            ckActive.Checked = True
            txtCommission.Text = Format(_decDefaultCommAmt, "##0.####")
            If _szDefaultCommType = "%" Then
                cbTypeCommissionPercent.SelectedIndex = 0
            Else
                cbTypeCommissionPercent.SelectedIndex = 1

            End If

            txtPointPrice.Text = Format(_decDefaultPointAmt, "##0.####")
            If _szDefaultPointType = "%" Then
                cbTypePointPricePercent.SelectedIndex = 0
            Else
                cbTypePointPricePercent.SelectedIndex = 1

            End If

            ' A new item starts with SST account id 3 and with government tax and service charge
            ' ticked. The web info button stays disabled until the item has an id.
            cbSSTCode.EditValue = 3
            ckGovTax.Checked = True
            ckSvcChg.Checked = True

            btWebInfo.Enabled = False
        Else
            btWebInfo.Enabled = True
        End If

        DoVisibleItem()

        ' The style field stays visible only for two key-code values. And evaluates both
        ' comparisons, so GetKeyCode is called twice.
        If clsKeyCode.GetKeyCode() <> "Zz99Aa11" And clsKeyCode.GetKeyCode() <> "ChkE46" Then
            lbStyle.Visible = False
            txtStyle.Visible = False
        End If

        ' A copy keeps the details DispDetail loaded, but marks every linked list dirty and clears
        ' _nId. This undoes the btWebInfo.Enabled = True set above for the source record.
        If _bNewCopy Then
            _DirtyProp = True
            _DirtyCat = True
            _DirtyPrice = True
            _DirtyStore = True

            _nId = 0
            btWebInfo.Enabled = False

        End If

        lbDuration.Visible = False
        txtDuration.Visible = False

        If gStartUpType = enumStartUpType.POS_MSSG Then
            lbDuration.Visible = True
            txtDuration.Visible = True
        End If

        ' Because _nId is already reset, a copy shows the group-edit panel like a new item
        ' whenever gbHasMultiGroupEdit is set. An existing item always hides it.
        If _nId = 0 Then
            SplitContainer1.Panel1Collapsed = Not gbHasMultiGroupEdit

        Else
            SplitContainer1.Panel1Collapsed = True
        End If

        ' Collapsing the panel frees about 45 pixels, so the container and the form both shrink by
        ' that much. The result is then capped at the primary screen's working area, so a
        ' 1100-pixel form on a 1040-pixel working area becomes 1040.
        If SplitContainer1.Panel1Collapsed = True Then
            SplitContainer1.Height -= 45
            Me.Height -= 45
        End If

        If Me.Height > Screen.PrimaryScreen.WorkingArea.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height
        End If

        ' After the fixed cutoff date the government tax box is hidden, but a new item still has
        ' it ticked from the defaults above.
        If Today > #6/1/2018# Then
            ckGovTax.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs after the branch restrictions, so its Enabled result replaces the one set for branches
    ''' other than 9999 and 0. Hiding depends only on gbUseStock.
    ''' </summary>
    Private Sub DoVisibleItem()
        ' check  gbUseStock or not
        If gbUseStock = False Then btStock.Visible = False

        ' Level
        If (glUsrLevel And enumUsrLevel.LevelCanEditMenuItemDeductFromStock) Then
            btStock.Enabled = True
        Else
            btStock.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared grid settings: single-cell selection, no row headers, fixed row heights, and rows
    ''' that users may delete but not add through the grid's own new row.
    ''' </summary>
    Private Sub InitListStyle(dgLV As DataGridView)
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
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False

        dgLV.ReadOnly = False

    End Sub

    ''' <summary>
    ''' Only the schemas of the stock mapping table and its row-version table are built here.
    ''' Neither is bound to a grid in this method.
    ''' </summary>
    Private Sub InitListItem_MnItem()

        _dtMapMnItmStoItm.Columns.Add("mncatid", Type.GetType("System.Int32"))
        _dtMapMnItmStoItm.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        _dtMapMnItmStoItm.Columns.Add("stoitmName", Type.GetType("System.String"))
        _dtMapMnItmStoItm.Columns.Add("mapMnItmStoItmQty", Type.GetType("System.Decimal"))
        _dtMapMnItmStoItm.Columns.Add("unitName", Type.GetType("System.String"))
        _dtMapMnItmStoItm.Columns.Add("mapMnItmStoItmMemo", Type.GetType("System.String"))
        _dtMapMnItmStoItm.Columns.Add("stoitmCatid", Type.GetType("System.Int32"))
        _dtMapMnItmStoItm.Columns.Add("stoitmid", Type.GetType("System.Int32"))

        _dtMapMnItmStoItmRowVer.Columns.Add("mapMnItmStoItmRowVer64", Type.GetType("System.Int64"))


    End Sub

    ''' <summary>
    ''' The DataView wraps _dtItmCat, so columns added to the table after the view is created still
    ''' appear in it.
    ''' </summary>
    Private Sub InitListItem_MnCat()

        Dim dv As DataView = New DataView(_dtItmCat)

        _dtItmCat.Columns.Add("mncatid", Type.GetType("System.Int32"))
        _dtItmCat.Columns.Add("mncatHierachyName", Type.GetType("System.String"))
        _dtItmCat.Columns.Add("ktnid", Type.GetType("System.Int32"))

        _dtMapItmCatRowVer.Columns.Add("mapItmCatRowVer64", Type.GetType("System.Int64"))
        _dtMnCatRowVer.Columns.Add("mnCatRowVer64", Type.GetType("System.Int64"))

        dv.AllowNew = True
        ' Binding generates the grid columns from the table, which is why the table's columns are
        ' added first. AutoGenerateColumns is turned off only after binding, so the generated
        ' columns remain and can be fetched by name below.
        dgLVMnCat.DataSource = dv
        dgLVMnCat.AutoGenerateColumns = False

        dgLVMnCat.Columns("mncatid").Visible = False
        dgLVMnCat.Columns("ktnid").Visible = False
        dgLVMnCat.Columns("mncatHierachyName").ReadOnly = True
        dgLVMnCat.Columns("mncatHierachyName").HeaderText = mdGetLangString(Name, "Name", "")
        dgLVMnCat.Columns("mncatHierachyName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLVMnCat.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Sub InitListItem_MnPrice()

        ' Same binding order as the category grid: the table columns are added first, the view is
        ' bound, then the generated columns are adjusted by name.
        Dim dv As DataView = New DataView(_dtItmPrice)

        _dtItmPrice.Columns.Add("mapItmPriceDefault", Type.GetType("System.Boolean"))
        _dtItmPrice.Columns.Add("mapItmPriceCatName", Type.GetType("System.String"))
        _dtItmPrice.Columns.Add("mnPriceid", Type.GetType("System.Int32"))
        _dtItmPrice.Columns.Add("mnPriceName", Type.GetType("System.String"))
        _dtItmPrice.Columns.Add("mapItmPricePointRedeem", Type.GetType("System.Int32"))
        _dtItmPrice.Columns.Add("mapItmPriceCommission", Type.GetType("System.Decimal"))
        _dtItmPrice.Columns.Add("mapItmPriceTypeCommissionPercent", Type.GetType("System.Boolean"))
        _dtItmPrice.Columns.Add("mapItmPricePrice", Type.GetType("System.Decimal"))
        _dtItmPrice.Columns.Add("mapItmPriceType", Type.GetType("System.Int32"))
        _dtItmPrice.Columns.Add("mapItmPriceRate", Type.GetType("System.Decimal"))
        _dtItmPrice.Columns.Add("mapItmPriceBase", Type.GetType("System.Decimal"))
        _dtItmPrice.Columns.Add("mapItmPriceUnit", Type.GetType("System.String"))

        _dtMapItmPriceRowVer.Columns.Add("mapItmPriceRowVer64", Type.GetType("System.Int64"))
        _dtMnPriceRowVer.Columns.Add("mnPriceRowVer64", Type.GetType("System.Int64"))

        dv.AllowNew = True
        dgLVItmPrice.DataSource = dv

        dgLVItmPrice.AutoGenerateColumns = False

        ' Type, rate, base, unit and category-default columns stay in the table for the record's
        ' data but are hidden from the grid. The category-default header is still localized.
        dgLVItmPrice.Columns("mapItmPriceTypeCommissionPercent").Visible = False
        dgLVItmPrice.Columns("mnPriceid").Visible = False
        dgLVItmPrice.Columns("mapItmPriceCatName").Visible = False
        dgLVItmPrice.Columns("mapItmPriceType").Visible = False
        dgLVItmPrice.Columns("mapItmPriceRate").Visible = False
        dgLVItmPrice.Columns("mapItmPriceBase").Visible = False
        dgLVItmPrice.Columns("mapItmPriceUnit").Visible = False

        dgLVItmPrice.Columns("mapItmPriceDefault").HeaderText = mdGetLangString(Name, "Default", "")
        dgLVItmPrice.Columns("mapItmPriceDefault").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLVItmPrice.Columns("mapItmPriceDefault").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLVItmPrice.Columns("mapItmPriceDefault").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


        dgLVItmPrice.Columns("mapItmPriceCatName").HeaderText = mdGetLangString(Name, "CategoryDefault", "")


        dgLVItmPrice.Columns("mnPriceName").HeaderText = mdGetLangString(Name, "Name", "")
        dgLVItmPrice.Columns("mnPriceName").ReadOnly = True

        dgLVItmPrice.Columns("mapItmPricePrice").HeaderText = mdGetLangString(Name, "Price", "")
        dgLVItmPrice.Columns("mapItmPricePrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Prices show two to four decimals with thousands separators, so 1234.5 shows as
        ' "1,234.50", 12.3456 as "12.3456" and -5 as "-5.00".
        dgLVItmPrice.Columns("mapItmPricePrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLVItmPrice.Columns("mapItmPricePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLVItmPrice.Columns("mapItmPriceCommission").HeaderText = mdGetLangString(Name, "Commission", "Commission")
        dgLVItmPrice.Columns("mapItmPriceCommission").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVItmPrice.Columns("mapItmPriceCommission").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLVItmPrice.Columns("mapItmPriceCommission").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The point-redeem column is shown only when the customer point module bit is set.
        If (gModuleType And enumModuleType.CustomerPoint) = 0 Then
            dgLVItmPrice.Columns("mapItmPricePointRedeem").Visible = False
        Else
            dgLVItmPrice.Columns("mapItmPricePointRedeem").HeaderText = mdGetLangString(Name, "PointRedeem", "")
            dgLVItmPrice.Columns("mapItmPricePointRedeem").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLVItmPrice.Columns("mapItmPricePointRedeem").DefaultCellStyle.Format = "##0.#"
            dgLVItmPrice.Columns("mapItmPricePointRedeem").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        dgLVItmPrice.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' The property grid shows name and price read-only, so only deleting rows changes this list
    ''' through the grid.
    ''' </summary>
    Private Sub InitListItem_MnProp()

        Dim dv As DataView = New DataView(_dtItmProp)

        _dtItmProp.Columns.Add("mnpropid", Type.GetType("System.Int32"))
        _dtItmProp.Columns.Add("mnpropName", Type.GetType("System.String"))
        _dtItmProp.Columns.Add("mnpropPrice", Type.GetType("System.Decimal"))

        _dtMapItmPropRowVer.Columns.Add("mapitmpropRowVer64", Type.GetType("System.Int64"))
        _dtMnPropRowVer.Columns.Add("mnpropRowVer64", Type.GetType("System.Int64"))

        dv.AllowNew = True
        dgLVItmProp.DataSource = dv
        dgLVItmProp.AutoGenerateColumns = False

        dgLVItmProp.Columns("mnpropid").Visible = False

        dgLVItmProp.Columns("mnpropName").ReadOnly = True
        dgLVItmProp.Columns("mnpropName").HeaderText = mdGetLangString(Name, "Name", "")

        dgLVItmProp.Columns("mnpropPrice").ReadOnly = True
        dgLVItmProp.Columns("mnpropPrice").HeaderText = mdGetLangString(Name, "Price", "")
        dgLVItmProp.Columns("mnpropPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVItmProp.Columns("mnpropPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLVItmProp.Columns("mnpropPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLVItmProp.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

End Class

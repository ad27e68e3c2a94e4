Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' HQ (branch 9999) picks the branch whose settings it edits; every other branch edits its own.
    ''' _bInit goes True last, so the branch handlers run only for the user's own choices.
    ''' </summary>
    Private Sub dlgAdvSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgAdvSetting))

        ' The lists and the e-invoice data sources are filled here, before DesplayDetail is called
        ' further down.
        InitComboItems()
        ' _nBchid starts as the login branch; a non-HQ branch keeps this value, and for HQ it
        ' matches the entry preselected in sluBch below.
        _nBchid = gnBchid
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            ' The @bchid parameter is gnBchid, which is 9999 on this path. So the picker lists
            ' only the active TBchInfo rows under that id, in bchinfoid order.
            mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=@bchid and bchinfoActive=1 order by bchinfoid ; ", ds, "@bchid", gnBchid)
            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            ' The search popup shows two columns, code then name, with captions from the language
            ' strings. The field itself shows bchinfoCode.
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            ' With the text editor hidden, a branch can only be chosen from the popup, not typed.
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            ' The preselection goes by ValueMember, so it picks the row whose bchinfoid equals
            ' gnBchid.
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        DesplayDetail()
        _bInit = True
    End Sub

    ''' <summary>
    ''' The choices of the setting lists; each list's index is the value stored for its setting,
    ''' in the order of the values the programs read (the enums of mdConst where there is one).
    ''' </summary>
    Private Sub InitComboItems()
        ' Each inner array holds the combo box first, then its captions. For cbPriceSel, "Use
        ' Rate" is index 0, "Custom Price" is 1 and "Multiple Price" is 2.
        Dim aItems As Object()() = {
            ({cbTaxRounding, "4 Decimal", "2 Decimal"}),
            ({cbCustDlgSchType, "Card No. Partial Match", "Exact Match"}),
            ({cbNegativeItemAmt, "Not Allow", "Allow"}),
            ({cbNegativeTtlAmt, "Not Allow", "Prompt Warning"}),
            ({cbPriceSel, "Use Rate", "Custom Price", "Multiple Price"}),
            ({cbMustEnterSalePerson, "None", "By Password", "By Selection (Reference)", "By Selection (User)", "By Card", "By Fingerprint"}),
            ({cbTimeFormat, "12 Hour", "24 Hour"}),
            ({cbPropScreenMode, "Normal", "Full Screen"}),
            ({cbMenuUIMode, "Classic PC", "Tile"}),
            ({cbPrintRcpPermission, "All Users", "With Permission"}),
            ({cbRcpPaperType, "Use Default", "Thermal Paper", "A4 Paper (Preview)"}),
            ({cbPntRcp, "No Ask", "Ask Before Print", "Auto Print", "Always Print"}),
            ({cbQueueNoType, "None", "Auto", "Manual"}),
            ({cbRcpRefundType, "Default", "Style 2"}),
            ({cbPropListType, "Comma", "New Line"}),
            ({cbTrnDtlDesp2, "None", "Show"}),
            ({cbReceiptFormat, "Default", "Style 2"}),
            ({cbRoundAmtType, "None", "0.05", "0.10", "Truncate 0.10"}),
            ({cbKtnListNameType, "Item Name", "Receipt Name", "Kitchen Name"}),
            ({cbKitchenHeaderStyle, "Default", "Style 2"}),
            ({cbKitchenPriceStyle, "No Price", "Line Amount", "Unit Price"}),
            ({cbKitchenStyle, "Big Detail", "Small Detail", "Big Detail 2", "Style D", "Custom"}),
            ({cbTblSort, "Table No.", "Order Time"}),
            ({cbOrderListType, "Item Name", "Receipt Name", "Kitchen Name"}),
            ({cbCustPointRedeemType, "Redeem Amount", "Redeem Item"}),
            ({cbCustPointType, "All", "Just In", "Point"}),
            ({cbTopupPymMth, "None", "By SMS"}),
            ({cbCpnCreateMethod, "None", "Auto"}),
            ({cbMultiCashierType, "None", "Computer Name"}),
            ({cbCostType, "Simple Cost", "Moving Average Cost", "Last Cost"}),
            ({cbRptEODPostchat, "Print Only", "Postchat And Print"}),
            ({cbRptCloseCashPostchat, "Print Only", "Postchat And Print"}),
            ({cbEinvIdentityType, "BRN", "NRIC", "PASSPORT", "ARMY"})}
        For Each a As Object() In aItems
            Dim cb As ComboBox = CType(a(0), ComboBox)
            ' Skip(1) drops the combo box itself, so only the captions are added. The Count check
            ' stops a second call from adding the items twice, and it leaves alone any box that
            ' already has items.
            If cb.Items.Count = 0 Then cb.Items.AddRange(a.Skip(1).ToArray())
        Next

        ' The e-invoice address takes the state and country codes.
        Dim dtState As New DataTable
        dtState.Columns.Add("Code")
        dtState.Columns.Add("Name")
        For Each sz As String In {"01|Johor", "02|Kedah", "03|Kelantan", "04|Melaka", "05|Negeri Sembilan", "06|Pahang", "07|Pulau Pinang", "08|Perak", "09|Perlis",
                                  "10|Selangor", "11|Terengganu", "12|Sabah", "13|Sarawak", "14|Wilayah Persekutuan Kuala Lumpur", "15|Wilayah Persekutuan Labuan",
                                  "16|Wilayah Persekutuan Putrajaya", "17|Not Applicable"}
            ' Splitting on "|" gives two strings for the two columns. For example, "10|Selangor"
            ' becomes Code "10" and Name "Selangor".
            dtState.Rows.Add(sz.Split("|"c))
        Next
        ' The box shows Name, while its SelectedValue is the two-digit Code string.
        cbEinvState.DataSource = dtState
        cbEinvState.DisplayMember = "Name"
        cbEinvState.ValueMember = "Code"
        Dim dtCountry As New DataTable
        dtCountry.Columns.Add("Code")
        dtCountry.Columns.Add("Name")
        ' The table has only this one row, so the country list offers a single choice.
        dtCountry.Rows.Add("MYS", "Malaysia")
        cbEinvCountry.DataSource = dtCountry
        cbEinvCountry.DisplayMember = "Name"
        cbEinvCountry.ValueMember = "Code"
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' The printer grids' current rows are ended first, as .NET's grid ends them when it loses
        ' the focus (Mono's keeps the row in edit, unchanged, and Save would skip it).
        For Each dg As DataGridView In {dgRcpPnt, dgDrw, dgPCKtnPnt, dgOdrPnt}
            ' The currency manager for each grid's DataSource commits the row being edited. This
            ' needs every grid's DataSource to be set by now.
            BindingContext(dg.DataSource).EndCurrentEdit()
        Next
        ' When Save returns False the method stops here, so the dialog stays open with the user's
        ' edits still in place.
        If Not Save(False) Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save is never called on this path, so closing with Cancel stores nothing.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dgDrw_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles dgDrw.RowPostPaint, dgRcpPnt.RowPostPaint
        ' This one handler serves both dgDrw and dgRcpPnt, so the grid is taken from sender rather
        ' than named.
        clsExcelCom.LVRowPostPaint(CType(sender, DataGridView), e)
    End Sub

    ''' <summary>
    ''' Delete is offered only for a saved row, not for the grid's new-row placeholder.
    ''' </summary>
    Private Sub dgDrw_SelectionChanged(sender As Object, e As EventArgs) Handles dgDrw.SelectionChanged, dgRcpPnt.SelectionChanged
        Dim dg As DataGridView = CType(sender, DataGridView)
        ' Only these two grids raise this event, so any sender other than dgDrw is dgRcpPnt, which
        ' is paired with btPntDel.
        Dim bt As Button = If(dg Is dgDrw, btDrwDel, btPntDel)
        ' CurrentRow is Nothing when the grid has no current cell, for example when it is empty,
        ' and the button is then disabled as well.
        bt.Enabled = dg.CurrentRow IsNot Nothing AndAlso Not dg.CurrentRow.IsNewRow
    End Sub

End Class

' Sets up and drives the stock price adjustment form. On load it relabels and hides the
' price-adjustment inputs according to the multi-pricing module flag, the eyewear start-up type,
' the branch id and the key code. It then builds the in-memory item list _dtList and the matching
' grid columns in gvList. The search and generate buttons hand off to DispDetail and
' CalPriceAdjust. The update, design and print buttons read _dtList, so InitList has to run first,
' and Load makes sure of that.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports

Partial Public Class frmStockPriceAdj
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disposes the helper object once and sets the field to Nothing, so a second FormClosing pass
    ''' (for example after a cancelled close) skips the Dispose call instead of repeating it on the
    ''' same instance.
    ''' </summary>
    Private Sub frmStockPriceAdj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStockPriceAdj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmStockPriceAdj))

        ' Limits the category lookup's popup filter to entries that start with the typed text, not
        ' entries that merely contain it.
        sluCat.Properties.PopupFilterMode = PopupFilterMode.StartsWith

        ' The same key-code-or-eyewear test recurs in InitList for the grid captions, so the
        ' labels here and the column headers there stay consistent; change both together.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            lbCat.Text = "Brand"
            lbType.Text = "Color"
            lbGroup.Text = "Type"
        End If


        ' Bit test on the module flags: any value of gModuleType with the MultiPricing bit set
        ' takes the first branch, whatever other bits are set. Without the bit, all four extra
        ' price rows (label, sign, value, type) are hidden as a block.
        If (gModuleType And enumModuleType.MultiPricing) <> 0 Then
            DisplayPricingGroupName()
        Else
            lbSellPrice1.Visible = False
            lbSellPrice2.Visible = False
            lbSellPrice3.Visible = False
            lbSellPrice4.Visible = False

            cbSignPrice1.Visible = False
            cbSignPrice2.Visible = False
            cbSignPrice3.Visible = False
            cbSignPrice4.Visible = False

            txtValPrice1.Visible = False
            txtValPrice2.Visible = False
            txtValPrice3.Visible = False
            txtValPrice4.Visible = False

            cbTypePrice1.Visible = False
            cbTypePrice2.Visible = False
            cbTypePrice3.Visible = False
            cbTypePrice4.Visible = False
        End If

        ' The group-edit selector is shown only when gnBchid equals 9999; for every other value it
        ' is hidden. The next line still sets its SelectedIndex either way.
        If gnBchid <> 9999 Then
            lbGrpEdit.Visible = False
            cbGrpEdit.Visible = False
        End If

        ' Under this key code the minimum-price adjustment row is hidden, matching the hidden
        ' stoitmMinPrice grid column in InitList.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            lbMinPrice.Visible = False
            cbSignMinPrice.Visible = False
            txtValMinPrice.Visible = False
            cbTypeMinPrice.Visible = False
        End If

        ' InitList copies its price-column captions from the current text of the lbSellPrice
        ' labels, so it runs after the culture change and the multi-pricing branch above have set
        ' those labels.
        InitList()
        InitVal()

        cbKtn.SelectedIndex = 0
        ' The handler is also called directly, because setting SelectedIndex to 0 raises
        ' SelectedIndexChanged only if the index actually changed. The handler must therefore
        ' accept Nothing for both sender and args.
        Call cbKtn_SelectedIndexChanged(Nothing, Nothing)

        cbGrpEdit.SelectedIndex = 0
        cbStockType.SelectedIndex = 0
        ' Same pattern as above: the date checkbox handler is invoked once so the controls it
        ' governs start in a state that matches the checkbox.
        Call ckDate_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        Dim oRptDsgn As clsRptDesigner
        Dim ds As DataSet

        ' Design needs only the table schema, so it checks columns rather than rows. The table
        ' built by InitList always has columns, so design can open on an empty list.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Design, print and manage all use the TypeRptStockBalance store type, so a layout saved
        ' in design is the one offered for print and manage.
        oRptDsgn = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockBalance, 0)

        If oRptDsgn.SelectReportid(dlgRptSelect.enumAction.Design) Then
            ' The dataset table name ItemTransactionList is what report layouts bind to. Designing
            ' and printing must use the same name, or saved layouts lose their data fields.
            ds = clsRptDesigner.CreateDataSet(_dtList, "ItemTransactionList", True, "")
            oRptDsgn.Run(ds)
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        Dim oRptDsgn As clsRptDesigner
        Dim ds As DataSet
        Dim report As XtraReport

        ' Unlike design, printing checks for rows, since a preview of an empty list has nothing to
        ' show.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        oRptDsgn = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockBalance, 0)

        If oRptDsgn.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The selected layout is loaded first, then the current _dtList is wrapped and bound
            ' as its data source just before the preview.
            report = oRptDsgn.LoadRpt()
            ds = clsRptDesigner.CreateDataSet(_dtList, "ItemTransactionList", True, "")
            report.DataSource = ds

            report.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(sender As Object, e As PrintDocumentEventArgs)
        ' Sends printing to the first entry in the machine's installed-printer list, regardless of
        ' the system default printer.
        e.PrintDocument.PrinterSettings.PrinterName = PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        Dim FrmDlgRptSelect As dlgRptSelect

        ' Loads the stored report definitions of this type. When none exist, the manage dialog is
        ' skipped silently, without a message.
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockBalance)

        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            FrmDlgRptSelect = New dlgRptSelect
            FrmDlgRptSelect._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockBalance
            FrmDlgRptSelect._dsXmlSto = ds
            FrmDlgRptSelect._Action = dlgRptSelect.enumAction.Manage
            ' Shown modally with this form as owner, then disposed right after it closes, since
            ' ShowDialog does not dispose the form by itself.
            FrmDlgRptSelect.ShowDialog(Me)
            FrmDlgRptSelect.Dispose()
        End If
    End Sub

    Private Sub btSch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DispDetail()
    End Sub

    Private Sub btGenNewPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenNewPrice.Click
        CalPriceAdjust()
    End Sub

    Private Sub btUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUpdate.Click
        ' With a Yes/No box, any result other than No means Yes, so the update proceeds only on
        ' Yes.
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToUpdatePrice", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
            ' Counts the rows ticked for update and picks the save routine by volume. For example,
            ' 1000 ticked rows go to Save and 1001 go to Save2. Either way, the completion message
            ' appears only when the chosen routine returns True.
            If CInt(mdUtil.mdVal(_dtList.Compute("COUNT(stoitmid)", "IsUpdate=True"))) > 1000 Then
                If Save2() = True Then
                    MsgBox(mdTools.mdGetLangString("Global", "UpdateComplete", ""), MsgBoxStyle.Information)
                End If
            Else
                If Save() = True Then
                    MsgBox(mdTools.mdGetLangString("Global", "UpdateComplete", ""), MsgBoxStyle.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh _dtList each call, dropping any earlier rows, and defines grid columns bound
    ''' to its field names by string. A field renamed here must also be renamed in the AddField
    ''' calls below and in any saved report layout.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable
        ' IsUpdate is the per-row selection flag counted by btUpdate_Click through the filter
        ' IsUpdate=True.
        _dtList.Columns.Add("IsUpdate", Type.GetType("System.Boolean"))
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stocommlvlid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmName", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        _dtList.Columns.Add("itmgrpName", Type.GetType("System.String"))
        _dtList.Columns.Add("itmtypeName", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmPrice1", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmPrice2", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmPrice3", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmPrice4", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmMinPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmCommission", Type.GetType("System.Decimal"))
        ' Each Int32 type code (commission, point price, commission 2 and 3, promo commission) has
        ' a String companion ending in Str; the grid shows only the string form, and the integer
        ' form stays as a hidden key.
        _dtList.Columns.Add("stoitmTypeCommissionPercent", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmTypeCommissionPercentStr", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmPointPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmTypePointPricePercent", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmTypePointPricePercentStr", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCommission2", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmTypeCommissionPercent2", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmTypeCommissionPercent2Str", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCommission3", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmTypeCommissionPercent3", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmTypeCommissionPercent3Str", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmPmtCommission", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmTypePmtCommPercent", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmTypePmtCommPercentStr", Type.GetType("System.String"))
        _dtList.Columns.Add("stocommlvlName", Type.GetType("System.String"))

        ' IsUpdate alone gets True, True in every case, while the id and type-code columns get
        ' False, False and the descriptive columns get True, False.
        clsDevEx.SearchlookupeditAddColumn(gvList, "IsUpdate", mdTools.mdGetLangString(Me.Name, "Update?", ""), True, True)

        clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmid", "stoitmid", False, False)
        clsDevEx.SearchlookupeditAddColumn(gvList, "stocommlvlid", "stocommlvlid", False, False)
        clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmTypeCommissionPercent", "stoitmTypeCommissionPercent", False, False)

        clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmTypePointPricePercent", "stoitmTypePointPricePercent", False, False)
        clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmTypePmtCommPercent", "stoitmTypePmtCommPercent", False, False)

        clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmCode", mdTools.mdGetLangString(Me.Name, "ItemCode", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmName", mdTools.mdGetLangString(Me.Name, "ItemName", ""), True, False)

        ' stocommlvlName gets True, True under this key code and False, False otherwise.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            clsDevEx.SearchlookupeditAddColumn(gvList, "stocommlvlName", mdTools.mdGetLangString(Me.Name, "CommLevelName", ""), True, True)
        Else
            clsDevEx.SearchlookupeditAddColumn(gvList, "stocommlvlName", mdTools.mdGetLangString(Me.Name, "CommLevelName", ""), False, False)
        End If

        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmCatName", mdTools.mdGetLangString(Me.Name, "Brand", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(gvList, "itmtypeName", mdTools.mdGetLangString(Me.Name, "Color", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(gvList, "itmgrpName", mdTools.mdGetLangString(Me.Name, "Type", ""), True, False)
        Else
            clsDevEx.SearchlookupeditAddColumn(gvList, "stoitmCatName", mdTools.mdGetLangString(Me.Name, "Category", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(gvList, "itmtypeName", mdTools.mdGetLangString(Me.Name, "ItemType", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(gvList, "itmgrpName", mdTools.mdGetLangString(Me.Name, "ItemGroup", ""), True, False)
        End If


        Dim Col As GridColumn

        ' The grid's MainView is cast to GridView to reach its column collection. Price columns
        ' are added one by one, so each can take a caption, a format and visibility rules of its
        ' own.
        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmPrice")
        Col.FieldName = "stoitmPrice"
        ' The caption is copied once from the label, so later changes to lbSellPrice.Text do not
        ' update this header.
        Col.Caption = lbSellPrice.Text
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        ' Numeric format with a thousands separator, at least two and at most four decimals. For
        ' example, 1234.5 shows as "1,234.50" and 0.12345 as "0.1235"; negatives get a leading
        ' minus.
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        ' All value columns are read-only here; only the IsUpdate column's settings differ.
        Col.OptionsColumn.AllowEdit = False
        Col.Visible = True

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmPrice1")
        Col.FieldName = "stoitmPrice1"
        Col.Caption = lbSellPrice1.Text
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        Col.OptionsColumn.AllowEdit = False

        ' Price levels 1 to 4 follow the same MultiPricing bit test as the input rows in Load, so
        ' the columns appear only where their inputs exist.
        If (gModuleType And enumModuleType.MultiPricing) <> 0 Then
            Col.Visible = True
        Else
            Col.Visible = False
        End If

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmPrice2")
        Col.FieldName = "stoitmPrice2"
        Col.Caption = lbSellPrice2.Text
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        Col.OptionsColumn.AllowEdit = False

        If (gModuleType And enumModuleType.MultiPricing) <> 0 Then
            Col.Visible = True
        Else
            Col.Visible = False
        End If

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmPrice3")
        Col.FieldName = "stoitmPrice3"
        Col.Caption = lbSellPrice3.Text
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        Col.OptionsColumn.AllowEdit = False

        If (gModuleType And enumModuleType.MultiPricing) <> 0 Then
            Col.Visible = True
        Else
            Col.Visible = False
        End If

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmPrice4")
        Col.FieldName = "stoitmPrice4"
        Col.Caption = lbSellPrice4.Text
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        Col.OptionsColumn.AllowEdit = False

        If (gModuleType And enumModuleType.MultiPricing) <> 0 Then
            Col.Visible = True
        Else
            Col.Visible = False
        End If

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmMinPrice")
        Col.FieldName = "stoitmMinPrice"
        Col.Caption = mdTools.mdGetLangString(Me.Name, "MinSellingPrice", "")
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        Col.OptionsColumn.AllowEdit = False

        ' Hidden under this key code, like the minimum-price input row in Load.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            Col.Visible = False
        Else
            Col.Visible = True
        End If

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmCommission")
        Col.FieldName = "stoitmCommission"
        Col.Caption = mdTools.mdGetLangString(Me.Name, "Commission", "")
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        Col.OptionsColumn.AllowEdit = False
        Col.Visible = True

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmTypeCommissionPercentStr")
        Col.FieldName = "stoitmTypeCommissionPercentStr"
        Col.Caption = mdTools.mdGetLangString(Me.Name, "CommType", "")
        Col.OptionsColumn.AllowEdit = False
        Col.Visible = True

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmPointPrice")
        Col.FieldName = "stoitmPointPrice"
        Col.Caption = mdTools.mdGetLangString(Me.Name, "LoyaltyPoint", "")
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        ' Loyalty points use exactly two decimals, unlike the price columns. For example, 12.3
        ' shows as "12.30".
        Col.DisplayFormat.FormatString = "{0:#,##0.00;-#,##0.00}"
        Col.OptionsColumn.AllowEdit = False
        Col.Visible = True

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmTypePointPricePercentStr")
        Col.FieldName = "stoitmTypePointPricePercentStr"
        Col.Caption = mdTools.mdGetLangString(Me.Name, "LoyaltyPointType", "")
        Col.OptionsColumn.AllowEdit = False
        Col.Visible = True



        ' The second and third commission columns are added to the grid only under this key code.
        ' Otherwise the DataTable still carries those fields, but no grid column shows them.
        If clsKeyCode.GetKeyCode = "pKhG54" Then


            Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmCommission2")
            Col.FieldName = "stoitmCommission2"
            Col.Caption = mdTools.mdGetLangString(Me.Name, "Commission2", "")
            Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
            Col.OptionsColumn.AllowEdit = False
            Col.Visible = True


            Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmTypeCommissionPercent2Str")
            Col.FieldName = "stoitmTypeCommissionPercent2Str"
            Col.Caption = mdTools.mdGetLangString(Me.Name, "CommType2", "")
            Col.OptionsColumn.AllowEdit = False
            Col.Visible = True

            Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmCommission3")
            Col.FieldName = "stoitmCommission3"
            Col.Caption = mdTools.mdGetLangString(Me.Name, "Commission3", "")
            Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
            Col.OptionsColumn.AllowEdit = False
            Col.Visible = True

            Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmTypeCommissionPercent3Str")
            Col.FieldName = "stoitmTypeCommissionPercent3Str"
            Col.Caption = mdTools.mdGetLangString(Me.Name, "CommType3", "")
            Col.OptionsColumn.AllowEdit = False
            Col.Visible = True

        End If

        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmPmtCommission")
        Col.FieldName = "stoitmPmtCommission"
        Col.Caption = mdTools.mdGetLangString(Me.Name, "PromoComm", "")
        Col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Col.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
        Col.OptionsColumn.AllowEdit = False

        ' The key code is tested before the start-up type, so it hides the promo commission column
        ' even when the start-up type is POS_Eyewear. Outside that key code, the column shows only
        ' for POS_Eyewear.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            Col.Visible = False
        ElseIf gStartUpType = enumStartUpType.POS_Eyewear Then
            Col.Visible = True
        Else
            Col.Visible = False
        End If


        Col = DirectCast(Me.gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("stoitmTypePmtCommPercentStr")
        Col.FieldName = "stoitmTypePmtCommPercentStr"
        Col.Caption = mdTools.mdGetLangString(Me.Name, "PromoCommType", "")
        Col.OptionsColumn.AllowEdit = False

        ' Same ordering as the promo commission column, so the value column and its type column
        ' are always shown or hidden together.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            Col.Visible = False
        ElseIf gStartUpType = enumStartUpType.POS_Eyewear Then
            Col.Visible = True
        Else
            Col.Visible = False
        End If

    End Sub

End Class

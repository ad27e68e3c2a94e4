Imports DevExpress.XtraEditors.Controls

Partial Public Class dlgStoItmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the pickers from the reference branch (_nRefBchid): departments, units, suppliers,
    ''' groups, types and the categories of the department; the GST, SST and classification codes
    ''' when they are in use; and the default point and commission of a new item (TSyncCommon comid
    ''' 19 and 20).
    ''' </summary>
    Private Sub InitVal()
        Dim ds As New DataSet
        Dim szSQL As String =
            " SELECT ktnid, ktnName FROM TKitchen WHERE bchid=@bchid ORDER BY ktnIndex, ktnName; " &
            " SELECT unitID, unitName FROM TUnit WHERE bchid=@bchid ORDER BY unitIndex, unitName; " &
            " SELECT cstsprName FROM TCstSpr WHERE bchid=@bchid AND cstsprIsCst=0 AND cstsprActive=1 ORDER BY cstsprName; " &
            " SELECT itmgrpName FROM TItmGrp WHERE bchid=@bchid ORDER BY itmgrpName; " &
            " SELECT itmtypeName FROM TItmType WHERE bchid=@bchid ORDER BY itmtypeName; " &
            " SELECT gstaccid, gstaccCode, gstaccDesp, gstaccPercent, gstaccIsPurchaseCode FROM TGSTAcc WHERE bchid=@bchid ORDER BY gstaccCode; " &
            " SELECT sstaccid, sstaccDesp, sstaccPercent FROM TSSTAcc WHERE sstaccActive=1 AND bchid=@bchid; " &
            " SELECT * FROM TSyncCommon WHERE comid=19; " &
            " SELECT * FROM TSyncCommon WHERE comid=20; "
        mdSQLFillParam(szSQL, ds, "@bchid", _nRefBchid)

        ' Binding selects the first department (cbDept_SelectedIndexChanged), so the one asked for
        ' is kept aside.
        Dim nKtnId As Integer = _nKtnId
        cbDept.DataSource = ds.Tables(0)
        cbDept.DisplayMember = "ktnName"
        cbDept.ValueMember = "ktnid"
        If nKtnId <> 0 Then cbDept.SelectedValue = nKtnId
        If cbDept.SelectedValue IsNot Nothing Then _nKtnId = CInt(cbDept.SelectedValue)
        LoadCategory()

        cbUnit.DataSource = ds.Tables(1)
        cbUnit.DisplayMember = "unitName"
        cbUnit.ValueMember = "unitID"

        FillItems(cbSpr, ds.Tables(2))
        FillItems(cbGroup, ds.Tables(3))
        FillItems(cbType, ds.Tables(4))

        If gbUseGST Then
            sluGSTPchCode.Properties.DataSource = New DataView(ds.Tables(5), "gstaccIsPurchaseCode=1", "gstaccCode", DataViewRowState.CurrentRows)
            sluGSTSalesCode.Properties.DataSource = New DataView(ds.Tables(5), "gstaccIsPurchaseCode=0", "gstaccCode", DataViewRowState.CurrentRows)
            For Each slu As DevExpress.XtraEditors.SearchLookUpEdit In New DevExpress.XtraEditors.SearchLookUpEdit() {sluGSTPchCode, sluGSTSalesCode}
                slu.Properties.ValueMember = "gstaccid"
                slu.Properties.DisplayMember = "gstaccCode"
                slu.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            Next
            For Each gv As DevExpress.XtraGrid.Views.Grid.GridView In New DevExpress.XtraGrid.Views.Grid.GridView() {sluGSTPchCodeView, sluGSTSpyCodeView}
                clsDevEx.SearchlookupeditAddColumn(gv, "gstaccCode", mdTools.mdGetLangString("Global", "Code", "Code"), True, False)
                clsDevEx.SearchlookupeditAddColumn(gv, "gstaccDesp", mdTools.mdGetLangString("Global", "Description", "Description"), True, False)
                clsDevEx.SearchlookupeditAddColumn(gv, "gstaccPercent", "%", True, False)
            Next
        Else
            lbGSTPchCode.Visible = False
            sluGSTPchCode.Visible = False
            lbGSTSalesCode.Visible = False
            sluGSTSalesCode.Visible = False
        End If

        If gbUseSST Then
            cbSSTCode.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            cbSSTCode.Properties.DataSource = ds.Tables(6).DefaultView
            cbSSTCode.Properties.ValueMember = "sstaccid"
            cbSSTCode.Properties.DisplayMember = "sstaccDesp"
            cbSSTCode.Properties.ShowHeader = True
            cbSSTCode.Properties.Columns.Clear()
            cbSSTCode.Properties.Columns.Add(New LookUpColumnInfo("sstaccDesp", "Desp"))
            cbSSTCode.Properties.Columns.Add(New LookUpColumnInfo("sstaccPercent", "Percent"))
        Else
            lbSstCode.Visible = False
            cbSSTCode.Visible = False
        End If

        If (gModuleType And enumModuleType.eInvoiceSubmission) <> 0 Then
            cbClassificationCode.Properties.DataSource = gdtItemClassificationCode
            cbClassificationCode.Properties.ValueMember = "Code"
            cbClassificationCode.Properties.DisplayMember = "Description"
            cbClassificationCode.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            cbClassificationCode.Properties.ShowHeader = True
            cbClassificationCode.Properties.Columns.Clear()
            cbClassificationCode.Properties.Columns.Add(New LookUpColumnInfo("Code", "Code", 5))
            cbClassificationCode.Properties.Columns.Add(New LookUpColumnInfo("Description", "Description"))
        Else
            lbClassificationCode.Visible = False
            cbClassificationCode.Visible = False
        End If

        ' A default is taken only when its row and field exist.
        If ds.Tables(7).Rows.Count > 0 Then
            If ds.Tables(7).Rows(0).Item("comMoney") IsNot DBNull.Value Then _decDefaultPointAmt = mdVal(ds.Tables(7).Rows(0).Item("comMoney"))
            If ds.Tables(7).Rows(0).Item("comString") IsNot DBNull.Value Then _szDefaultPointType = ds.Tables(7).Rows(0).Item("comString")
        End If
        If ds.Tables(8).Rows.Count > 0 Then
            If ds.Tables(8).Rows(0).Item("comMoney") IsNot DBNull.Value Then _decDefaultCommAmt = mdVal(ds.Tables(8).Rows(0).Item("comMoney"))
            If ds.Tables(8).Rows(0).Item("comString") IsNot DBNull.Value Then _szDefaultCommType = ds.Tables(8).Rows(0).Item("comString")
        End If
    End Sub

    ''' <summary>
    ''' The department decides the categories offered and where a new category goes (Save and
    ''' cbCat_LostFocus key on _nKtnId). It follows the department that DispDetail or a new item
    ''' sets too; while the list is being bound the value is not yet a department id.
    ''' </summary>
    Private Sub cbDept_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDept.SelectedIndexChanged
        If cbDept.SelectedValue Is Nothing OrElse Not IsNumeric(cbDept.SelectedValue) Then Exit Sub
        _nKtnId = CInt(cbDept.SelectedValue)
        LoadCategory()
    End Sub

    Private Shared Sub FillItems(ByVal cb As DevExpress.XtraEditors.ComboBoxEdit, ByVal dt As DataTable)
        cb.Properties.Items.Clear()
        For Each dr As DataRow In dt.Rows
            If dr(0) IsNot DBNull.Value Then cb.Properties.Items.Add(CStr(dr(0)))
        Next
    End Sub

    ''' <summary>
    ''' The categories of the chosen department.
    ''' </summary>
    Private Sub LoadCategory()
        Dim dt As New DataTable
        mdSQLFillParam(" SELECT stoitmCatName FROM TStoItmCat WHERE bchid=@bchid AND ktnid=@ktnid ORDER BY stoitmCatIndex, stoitmCatName ", dt, "@bchid", _nRefBchid, "@ktnid", _nKtnId)
        Dim szCat As String = cbCat.Text
        FillItems(cbCat, dt)
        cbCat.Text = szCat
    End Sub

    ''' <summary>
    ''' Shows the fields that the item's stock type uses: stock items their stock quantities,
    ''' expenses their cost and no selling fields, BOM and assembly items their component list. A
    ''' saved item keeps its type (shown as text); a new one picks it. The edit group list shows only
    ''' when head office edits a group.
    ''' </summary>
    Private Sub InitFormLayout()
        Dim bNew As Boolean = (_nId = 0)
        Dim szType As String = If(bNew, cbStoItmType.Text, txtStoItmType.Text)
        If bNew AndAlso szType = "" AndAlso cbStoItmType.Properties.Items.Count > 0 Then
            cbStoItmType.SelectedIndex = 0
            szType = cbStoItmType.Text
        End If
        cbStoItmType.Visible = bNew
        txtStoItmType.Visible = Not bNew

        Dim bStock As Boolean = (szType = "Stock Item" OrElse szType = "BOM" OrElse szType = "Assembly" OrElse szType = "")
        Dim bExpenses As Boolean = (szType = "Expenses")
        Dim bSell As Boolean = Not bExpenses

        lbQtyInStore.Visible = bStock
        txtQtyInStore.Visible = bStock
        ' The opening quantity is entered only for a new item; later it follows the stock moves.
        txtQtyInStore.ReadOnly = Not bNew
        lbReOrder.Visible = bStock
        txtReOrder.Visible = bStock
        lbOrderQty.Visible = bStock
        txtOrderQty.Visible = bStock
        lbMvAvg.Visible = bStock AndAlso Not bNew
        txtMvAvg.Visible = bStock AndAlso Not bNew
        btMvAvg.Visible = bStock AndAlso Not bNew

        ' A cost is entered for a new item (its opening stock) and for expenses.
        lbCostPrice.Visible = bNew OrElse bExpenses
        txtCostPrice.Visible = bNew OrElse bExpenses

        For Each ctl As Control In New Control() {lbSellPrice, txtSellPrice, lbMinSellPrice, txtMinSellPrice, lbCommission, txtCommission, cbTypeCommissionPercent,
                                                  lbPoint, txtPointPrice, cbTypePointPricePercent, ckCanSell, ckCanPrint, ckSvcChg, ckGovTax}
            ctl.Visible = bSell
        Next
        If (gModuleType And enumModuleType.MultiPricing) <> 0 Then
            For Each ctl As Control In New Control() {lbSellPrice1, txtSellPrice1, lbSellPrice2, txtSellPrice2, lbSellPrice3, txtSellPrice3, lbSellPrice4, txtSellPrice4}
                ctl.Visible = bSell
            Next
        Else
            For Each ctl As Control In New Control() {lbSellPrice1, txtSellPrice1, lbSellPrice2, txtSellPrice2, lbSellPrice3, txtSellPrice3, lbSellPrice4, txtSellPrice4}
                ctl.Visible = False
            Next
        End If

        btBOM.Visible = (szType = "BOM" OrElse szType = "Assembly") AndAlso (gModuleType And enumModuleType.BOM) = enumModuleType.BOM
        btUOM.Visible = bStock AndAlso (gModuleType And enumModuleType.UOM) = enumModuleType.UOM

        SplitContainer1.Panel1Collapsed = (_szGrpEditName = "")
        SplitContainer1.Height = _nPanelHeight
        Me.Height = _nFormHeight
    End Sub

End Class

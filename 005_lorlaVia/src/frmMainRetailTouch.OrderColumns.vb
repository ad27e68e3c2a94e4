' Builds the in-memory schema behind the order screen and binds the order-line grid to it. One
' method adds typed columns to the order-line, order-header, transaction-header and row-version
' tables, seeds the transaction header with a single sales row, then binds a view of the order
' lines to dgOrder so that the grid's columns come from that schema. It then hides most
' bookkeeping columns, labels and formats the visible ones, and applies per-machine registry
' settings: whether the item name can be edited, extra columns to hide and saved column widths.
' The table columns must exist before binding, and because re-adding a column name fails, the
' method can run only once for a given set of tables.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.ServiceProcess
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Drawing2D
Imports System.ComponentModel



Imports Microsoft.AspNet.SignalR.Client
Imports Microsoft.AspNet.SignalR.Client.Transports


Imports System.Management
Imports System.Printing
Imports libzkfpcsharp

Imports SecuGen.FDxSDKPro.Windows
Imports DevExpress.XtraGrid.Columns
Imports System.Data.SqlTypes
Imports DevExpress.Office.Utils


Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defines the columns of the shared order tables, binds the order-line grid, then shapes the
    ''' grid. Each grid lookup by name below relies on a column added here. If a name is missing,
    ''' Columns(name) returns Nothing and the property access that follows throws.
    ''' </summary>
    Private Sub InitListItem_Order()

        ' The view wraps the order-line table itself, not a copy of its schema, so columns added
        ' below still appear when the view is bound further down.
        Dim dv As New DataView(_dtOdrDtl)

        ' The row-version table gets only one 64-bit column, and it shares its name with the
        ' odrdtlRowVer64 column added to the order-line table later on.
        _dtOdrDtlRowVer.Columns.Add("odrdtlRowVer64", Type.GetType("System.Int64"))


        ' Columns.Add throws DuplicateNameException when a name already exists in the table, so a
        ' second call on the same table instances fails here, before anything is bound.
        _dtOdrDtl.Columns.Add("Barcode", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlKtnEnd", Type.GetType("System.Boolean"))
        _dtOdrDtl.Columns.Add("odrdtlCreateUserDocid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("KtnEnd", Type.GetType("System.String"))


        _dtOdrDtl.Columns.Add("odrdtlid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlIndex", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlDesp1id", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlDesp2id", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlDesp3id", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlDisp", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlDesp1", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlDesp2", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlDesp3", Type.GetType("System.String"))
        ' Quantities are Double while prices and amounts are Decimal; in VB, multiplying an
        ' odrdtlQty value by an odrdtlPrice value gives a Double, so code that stores the result
        ' back into a Decimal column converts it.
        _dtOdrDtl.Columns.Add("odrdtlQtyPaid", Type.GetType("System.Double"))
        _dtOdrDtl.Columns.Add("odrdtlQty", Type.GetType("System.Double"))
        _dtOdrDtl.Columns.Add("odrdtlUnitName", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlPrice", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlDiscount", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlTakeAway", Type.GetType("System.Boolean"))
        ' The bill number is a Byte, so it holds only 0 to 255, and assigning a larger value to
        ' this column fails.
        _dtOdrDtl.Columns.Add("odrdtlBillNo", Type.GetType("System.Byte"))
        _dtOdrDtl.Columns.Add("TakeAway", Type.GetType("System.String"))


        _dtOdrDtl.Columns.Add("pnthdrid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("pntdtlIndex", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("mnitmid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("catitmid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlSpCat", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlCreateUser", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlKtnTime", Type.GetType("System.DateTime"))
        _dtOdrDtl.Columns.Add("odrdtlCreateTime", Type.GetType("System.DateTime"))
        _dtOdrDtl.Columns.Add("odrdtlcatMaxPrice", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlRowVer64", Type.GetType("System.Int64"))
        _dtOdrDtl.Columns.Add("odrdtlKtnPrepared", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("Prepared", Type.GetType("System.String"))

        _dtOdrDtl.Columns.Add("odrdtlPropAddAmt", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlPropMinusAmt", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlPropMinusPercent", Type.GetType("System.Double"))
        _dtOdrDtl.Columns.Add("odrdtlLineAmt", Type.GetType("System.Decimal"))

        _dtOdrDtl.Columns.Add("odrdtlPK", Type.GetType("System.Int32"))     'pk from table , not keyin from application
        ' The line type is also a Byte. Its values are compared with enum members elsewhere, as
        ' trnhdrType is set from enumTrnHdrLineType below.
        _dtOdrDtl.Columns.Add("odrdtlLineType", Type.GetType("System.Byte"))
        _dtOdrDtl.Columns.Add("odrdtlInt1", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlInt2", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlInt3", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlCmbParent", Type.GetType("System.Boolean"))
        _dtOdrDtl.Columns.Add("odrdtlCmbGp", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("OdrDtlPKWeb", Type.GetType("System.Int32"))


        _dtOdrDtl.Columns.Add("odrdtlRdmPoint", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlRdmPhoneNumber", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlRdmMbinfid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlRdmPsvid", Type.GetType("System.Int32"))

        _dtOdrDtl.Columns.Add("odrdtlIsSvcChg", Type.GetType("System.Boolean"))
        _dtOdrDtl.Columns.Add("odrdtlIsGovTax", Type.GetType("System.Boolean"))

        _dtOdrDtl.Columns.Add("odrdtlDuration", Type.GetType("System.Int32"))

        _dtOdrDtl.Columns.Add("odrdtlSSTPercent", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSSTAmt", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSSTCode", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlUomRate", Type.GetType("System.Decimal"))


        _dtOdrDtl.Columns.Add("odrdtlReadOnly", Type.GetType("System.Boolean"))
        _dtOdrDtl.Columns.Add("odrdtlOrgPrice", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("pmtschdrefid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlPmtCheck", Type.GetType("System.Int32"))

        _dtOdrDtl.Columns.Add("odrdtlSvcChgPercent", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSvcChgAmt", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSvcTaxPercent", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSvcTaxAmt", Type.GetType("System.Decimal"))


        _dtOdrDtl.Columns.Add("itmgrpid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("itmtypeid", Type.GetType("System.Int32"))

        _dtOdrDtl.Columns.Add("odrdtlRfnHdrId", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlRfnDtlId", Type.GetType("System.Int32"))

        _dtOdrDtl.Columns.Add("odrdtlClassificationCode", Type.GetType("System.String"))


        ' Order-header columns hold one order's identity, timing, staff, customer and header-level
        ' discounts; pax is a Double like the line quantities.
        _dtOdrHdr.Columns.Add("odrhdrRowVer64", Type.GetType("System.Int64"))
        _dtOdrHdr.Columns.Add("odrhdrid", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("odrhdrFinish", Type.GetType("System.Boolean"))
        _dtOdrHdr.Columns.Add("odrhdrSplitBill", Type.GetType("System.Boolean"))
        _dtOdrHdr.Columns.Add("odrhdrMultiTableBill", Type.GetType("System.Boolean"))
        _dtOdrHdr.Columns.Add("odrhdrOrderNo", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrTime", Type.GetType("System.DateTime"))
        _dtOdrHdr.Columns.Add("odrhdrCreateUserDocid", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("CreateUserName", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrPax", Type.GetType("System.Double"))
        _dtOdrHdr.Columns.Add("odrhdrKtnSeq", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("odrhdrTblGrp", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("cstid", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("cstDispName", Type.GetType("System.String"))

        'for trasaction  purpose
        _dtOdrHdr.Columns.Add("odrhdrPntBill", Type.GetType("System.Boolean"))
        _dtOdrHdr.Columns.Add("odrhdrBillUserDocid", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("BillUserName", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrMinusAmtBeforeTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrMinusAmtAfterTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrDiscountAmtBeforeTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrDiscountAmtAfterTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrDuration", Type.GetType("System.Int32"))

        _dtOdrHdr.Columns.Add("DepositAmt", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrBirthdayClaim", Type.GetType("System.Int32"))


        ' Transaction-header columns hold the bill totals, rounding, received and change amounts
        ' and the payment type for one transaction.
        _dtTrnHdr.Columns.Add("trnhdrTaxFee", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrServiceFee", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrPymType", Type.GetType("System.Int32"))
        _dtTrnHdr.Columns.Add("trnhdrPymNoDocid", Type.GetType("System.Int32"))
        _dtTrnHdr.Columns.Add("trnhdrRoundAmt", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrTotalAmt", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrPymRecvAmt", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrPymChgAmt", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("CardNum", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnhdrServicePercent", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrTaxPercent", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrGrossAmt", Type.GetType("System.Decimal"))
        _dtTrnHdr.Columns.Add("trnhdrHide", Type.GetType("System.Boolean"))
        _dtTrnHdr.Columns.Add("trnhdrType", Type.GetType("System.Int32"))
        _dtTrnHdr.Columns.Add("trnhdrRefNo", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnhdrCollectDate", Type.GetType("System.DateTime"))
        _dtTrnHdr.Columns.Add("trnhdrDpstRefid", Type.GetType("System.Int32"))
        _dtTrnHdr.Columns.Add("trnhdrRemarks", Type.GetType("System.String"))


        ' Card-payment reply fields are all stored as strings, apart from the card type, so
        ' whatever the terminal returns is kept as text.
        _dtTrnHdr.Columns.Add("trnpymUniqueId", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymTerminalId", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymApprovalCode", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymInvNo", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymIssuerId", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymIssuerName", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymTranId", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymRefNo", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymStan", Type.GetType("System.String"))
        _dtTrnHdr.Columns.Add("trnpymCCType", Type.GetType("System.Int32"))

        ' Seeds exactly one transaction-header row typed as a sales line; every other column in it
        ' starts as DBNull until payment code fills it in.
        Dim _drNew As DataRow = _dtTrnHdr.NewRow()
        _drNew("trnhdrType") = enumTrnHdrLineType.HdrLineSales
        _dtTrnHdr.Rows.Add(_drNew)

        ' With AllowNew off, the grid shows no blank new-row placeholder, so order lines can only
        ' be added to _dtOdrDtl through code.
        dv.AllowNew = False
        ' Binding generates one grid column per table column, with the same names
        ' (AutoGenerateColumns already defaults to True). This is why every column had to be added
        ' before this point.
        Me.dgOrder.DataSource = dv
        Me.dgOrder.AutoGenerateColumns = True


        Dim oStyle As DataGridViewCellStyle

        ' Reads the TakeAway column's style and, if it has no font of its own, gives it a clone of
        ' the grid font, so the size and unit read on the next line are never taken from Nothing.
        oStyle = dgOrder.Columns("TakeAway").DefaultCellStyle
        If oStyle.Font Is Nothing Then
            oStyle.Font = CType(dgOrder.Font.Clone, Font)
        End If

        'to currently font
        Dim newFont As Font
        ' The TakeAway and KtnEnd cells are drawn in the Wingdings 2 symbol font, bold, at the
        ' same size and unit as the current column font.
        newFont = New Font("Wingdings 2", oStyle.Font.Size, FontStyle.Bold, oStyle.Font.Unit)

        ' Copies the column's existing style before changing font and alignment, so all other
        ' style settings carry over to the new style.
        oStyle = New DataGridViewCellStyle(dgOrder.Columns("TakeAway").DefaultCellStyle)
        oStyle.Font = newFont
        oStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("TakeAway").DefaultCellStyle = oStyle
        dgOrder.Columns("TakeAway").HeaderText = mdTools.mdGetLangString(Me.Name, "TakeAway", "")
        dgOrder.Columns("TakeAway").ReadOnly = True
        dgOrder.Columns("TakeAway").Visible = False

        ' KtnEnd is given the same style object as TakeAway, not a copy. Later changes through
        ' either column's DefaultCellStyle, such as the alignment set on TakeAway further down,
        ' therefore apply to both.
        dgOrder.Columns("KtnEnd").DefaultCellStyle = oStyle
        dgOrder.Columns("KtnEnd").HeaderText = mdTools.mdGetLangString(Me.Name, "KtnEnd", "")
        dgOrder.Columns("KtnEnd").ReadOnly = True
        dgOrder.Columns("KtnEnd").Visible = False

        ' Hides the ids, keys, flags, tax and service-charge figures, redemption and refund links,
        ' which stay in the table for calculation and saving but are not shown to the cashier.
        dgOrder.Columns("odrdtlInt1").Visible = False
        dgOrder.Columns("odrdtlInt2").Visible = False
        dgOrder.Columns("odrdtlInt3").Visible = False
        dgOrder.Columns("odrdtlPK").Visible = False
        dgOrder.Columns("odrdtlSpCat").Visible = False

        dgOrder.Columns("odrdtlid").Visible = False
        dgOrder.Columns("odrdtlcatMaxPrice").Visible = False
        dgOrder.Columns("catitmid").Visible = False

        dgOrder.Columns("odrdtlKtnPrepared").Visible = False
        dgOrder.Columns("Prepared").Visible = False
        dgOrder.Columns("odrdtlIndex").Visible = False

        dgOrder.Columns("odrdtlDesp1id").Visible = False
        dgOrder.Columns("odrdtlDesp2id").Visible = False
        dgOrder.Columns("odrdtlDesp3id").Visible = False
        dgOrder.Columns("odrdtlTakeAway").Visible = False
        dgOrder.Columns("odrdtlBillNo").Visible = False


        dgOrder.Columns("pnthdrid").Visible = False
        dgOrder.Columns("pntdtlIndex").Visible = False
        dgOrder.Columns("ktnid").Visible = False

        dgOrder.Columns("mnitmid").Visible = False
        dgOrder.Columns("stoitmid").Visible = False
        dgOrder.Columns("odrdtlLineType").Visible = False
        dgOrder.Columns("odrdtlRowVer64").Visible = False

        dgOrder.Columns("odrdtlQtyPaid").Visible = False
        dgOrder.Columns("odrdtlKtnEnd").Visible = False
        dgOrder.Columns("KtnEnd").Visible = False


        dgOrder.Columns("odrdtlCreateUserDocid").Visible = False
        dgOrder.Columns("odrdtlCreateTime").Visible = False

        dgOrder.Columns("odrdtlDesp1").Visible = False
        dgOrder.Columns("odrdtlDesp2").Visible = False
        dgOrder.Columns("odrdtlDesp3").Visible = False
        dgOrder.Columns("TakeAway").Visible = False

        dgOrder.Columns("odrdtlKtnTime").Visible = False
        dgOrder.Columns("odrdtlCreateUser").Visible = False

        dgOrder.Columns("odrdtlPropAddAmt").Visible = False
        dgOrder.Columns("odrdtlPropMinusAmt").Visible = False
        dgOrder.Columns("odrdtlPropMinusPercent").Visible = False

        dgOrder.Columns("odrdtlIsSvcChg").Visible = False
        dgOrder.Columns("odrdtlIsGovTax").Visible = False

        dgOrder.Columns("odrdtlCmbParent").Visible = False
        dgOrder.Columns("odrdtlCmbGp").Visible = False
        dgOrder.Columns("OdrDtlPKWeb").Visible = False

        dgOrder.Columns("odrdtlRdmPoint").Visible = False
        dgOrder.Columns("odrdtlRdmPhoneNumber").Visible = False
        dgOrder.Columns("odrdtlRdmMbinfid").Visible = False
        dgOrder.Columns("odrdtlRdmPsvid").Visible = False

        dgOrder.Columns("odrdtlDuration").Visible = False

        dgOrder.Columns("odrdtlSSTPercent").Visible = False
        dgOrder.Columns("odrdtlSSTAmt").Visible = False
        dgOrder.Columns("odrdtlUomRate").Visible = False


        dgOrder.Columns("odrdtlReadOnly").Visible = False
        dgOrder.Columns("odrdtlOrgPrice").Visible = False
        dgOrder.Columns("pmtschdrefid").Visible = False
        dgOrder.Columns("odrdtlPmtCheck").Visible = False


        dgOrder.Columns("odrdtlSvcChgPercent").Visible = False
        dgOrder.Columns("odrdtlSvcChgAmt").Visible = False
        dgOrder.Columns("odrdtlSvcTaxPercent").Visible = False
        dgOrder.Columns("odrdtlSvcTaxAmt").Visible = False

        dgOrder.Columns("itmgrpid").Visible = False
        dgOrder.Columns("itmtypeid").Visible = False

        dgOrder.Columns("odrdtlRfnHdrId").Visible = False
        dgOrder.Columns("odrdtlRfnDtlId").Visible = False

        dgOrder.Columns("odrdtlClassificationCode").Visible = False


        ' The item description column is the main visible column; like the other shown columns it
        ' is made unsortable, so the grid keeps the order of the table rows.
        dgOrder.Columns("odrdtlDisp").HeaderText = "Item"
        dgOrder.Columns("odrdtlDisp").SortMode = DataGridViewColumnSortMode.NotSortable

        ' Item names can be edited in the grid only when the local-machine registry value is
        ' exactly "1"; the default "0" or any other value keeps them read-only.
        If mdRegistry.mdRegGetLocalMachineString("AllowChangeItemName", "0") = "1" Then
            dgOrder.Columns("odrdtlDisp").ReadOnly = False
        Else
            dgOrder.Columns("odrdtlDisp").ReadOnly = True
        End If


        ' The discount column is hidden when the licence key code equals this one literal value;
        ' for every other key it is shown as a narrow read-only column.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            dgOrder.Columns("odrdtlDiscount").Visible = False
        Else
            dgOrder.Columns("odrdtlDiscount").HeaderText = "Discount"
            dgOrder.Columns("odrdtlDiscount").SortMode = DataGridViewColumnSortMode.NotSortable
            dgOrder.Columns("odrdtlDiscount").ReadOnly = True
            dgOrder.Columns("odrdtlDiscount").Width = 30
        End If

        dgOrder.Columns("odrdtlSSTCode").Visible = False


        'UseUOM to show or hide the unit column
        If _bUseUOM Then
            ' The unit column is shown only when the unit-of-measure option is on; otherwise it
            ' stays hidden.
            dgOrder.Columns("odrdtlUnitName").HeaderText = "Unit"
            dgOrder.Columns("odrdtlUnitName").SortMode = DataGridViewColumnSortMode.NotSortable
            dgOrder.Columns("odrdtlUnitName").ReadOnly = True
            dgOrder.Columns("odrdtlUnitName").Width = 30
        Else
            dgOrder.Columns("odrdtlUnitName").Visible = False
        End If


        ' Header texts come from the language table for this form, keyed by column name, with the
        ' given fallback text. Quantity is the only amount column left editable.
        dgOrder.Columns("odrdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlQty", "Qty")

        dgOrder.Columns("odrdtlQty").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlQty").ReadOnly = False
        dgOrder.Columns("odrdtlQty").Width = 50


        ' Shows up to four decimals without trailing zeros, for example 3 as "3", 2.5 as "2.5" and
        ' 1.23456 as "1.2346".
        dgOrder.Columns("odrdtlQty").DefaultCellStyle.Format = "##0.####"
        dgOrder.Columns("odrdtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The paid-quantity column is formatted like quantity but centred, and it stays hidden.
        dgOrder.Columns("odrdtlQtyPaid").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlQtyPaid", "")
        dgOrder.Columns("odrdtlQtyPaid").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlQtyPaid").ReadOnly = True

        dgOrder.Columns("odrdtlQtyPaid").DefaultCellStyle.Format = "##0.####"
        dgOrder.Columns("odrdtlQtyPaid").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("odrdtlQtyPaid").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("odrdtlQtyPaid").Visible = False

        dgOrder.Columns("odrdtlPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlPrice", "U.Price")
        ' Two decimals are always shown and up to two more when present, with thousands
        ' separators: 1234.5 shows "1,234.50", 12.3456 shows "12.3456" and -3 shows "-3.00".
        dgOrder.Columns("odrdtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgOrder.Columns("odrdtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlPrice").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlPrice").Width = 100

        dgOrder.Columns("odrdtlLineAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlLineAmt", "Amount")
        ' Line amounts always show exactly two decimals, rounded, for example 1234.567 shows
        ' "1,234.57" and -5 shows "-5.00".
        dgOrder.Columns("odrdtlLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgOrder.Columns("odrdtlLineAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlLineAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlLineAmt").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlLineAmt").ReadOnly = True
        dgOrder.Columns("odrdtlLineAmt").Width = 100

        dgOrder.Columns("odrdtlDesp1").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlDesp1", "")
        dgOrder.Columns("odrdtlDesp1").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlDesp1").ReadOnly = True
        dgOrder.Columns("odrdtlDesp1").Visible = False

        dgOrder.Columns("odrdtlDesp2").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlDesp2", "")
        dgOrder.Columns("odrdtlDesp2").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlDesp2").ReadOnly = True
        dgOrder.Columns("odrdtlDesp2").Visible = False

        dgOrder.Columns("odrdtlDesp3").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlDesp3", "")
        dgOrder.Columns("odrdtlDesp3").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlDesp3").ReadOnly = True
        dgOrder.Columns("odrdtlDesp3").Visible = False

        ' The barcode column is titled through the ItemCode language key, with "Code" as fallback,
        ' and is explicitly made visible.
        dgOrder.Columns("Barcode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Code")
        dgOrder.Columns("Barcode").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("Barcode").ReadOnly = True
        dgOrder.Columns("Barcode").Visible = True

        dgOrder.Columns("TakeAway").HeaderText = mdTools.mdGetLangString(Me.Name, "TakeAway", "")
        dgOrder.Columns("TakeAway").SortMode = DataGridViewColumnSortMode.NotSortable
        ' Because TakeAway and KtnEnd share one style object, this alignment change also applies
        ' to KtnEnd.
        dgOrder.Columns("TakeAway").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("TakeAway").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("TakeAway").ReadOnly = True
        dgOrder.Columns("TakeAway").Visible = False

        dgOrder.Columns("odrdtlKtnTime").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlKtnTime", "")
        ' Kitchen times use the application-wide time format string; the column is set up fully
        ' but left hidden.
        dgOrder.Columns("odrdtlKtnTime").DefaultCellStyle.Format = gszTimeFormat
        dgOrder.Columns("odrdtlKtnTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlKtnTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlKtnTime").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlKtnTime").ReadOnly = True
        dgOrder.Columns("odrdtlKtnTime").Visible = False

        'Local Machine (Hide Column)
        Dim ColName As String = mdRegistry.mdRegGetLocalMachineString("RetailHideGridColumn", "")
        ' Extra columns to hide come from the local-machine registry as a comma-separated list of
        ' grid column names; an empty setting leaves the layout as configured above.
        If ColName <> "" Then
            Dim arrColName() As String = ColName.Split(","c)
            Try
                For i As Integer = 0 To arrColName.Length - 1
                    ' Only the blank test trims an entry; the lookup uses the entry as written, so
                    ' in "Barcode, odrdtlQty" the second name is looked up with its leading space
                    ' and must match a column named that way.
                    If arrColName(i).Trim <> "" Then
                        If dgOrder.Columns.Contains(arrColName(i)) Then
                            dgOrder.Columns(arrColName(i)).Visible = False
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any exception is logged without a message box and not rethrown, which ends the
                ' loop, so entries after the failing one are not applied.
                mdExceptionHandler.mdLogException(ex, False, False, "Retail Hide Columns : ")
            End Try
        End If

        'Local Machine (Column GridView Width)
        Dim GridViewWidth As String = mdRegistry.mdRegGetString("RetailGridViewWidth", "")
        ' Saved widths are read through mdRegGetString rather than the local-machine reader used
        ' above, as comma-separated "columnName:width" pairs; an empty value keeps the widths set
        ' above.
        If GridViewWidth <> "" Then

            ''sample Arrays  040:50, 0636:100, 70:40, ....."
            Dim NameColumn() As String = GridViewWidth.Split(","c)

            Dim bCheckPass As Boolean = False

            Try
                ' Only visible columns are resized, so hidden columns keep their widths whatever
                ' the setting lists.
                For i As Integer = 0 To dgOrder.ColumnCount - 1
                    If dgOrder.Columns(i).Visible Then
                        Dim sColName As String = dgOrder.Columns(i).Name()

                        ' Turning auto-size off lets the assigned Width stick instead of being
                        ' recalculated by the grid.
                        dgOrder.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None

                        bCheckPass = False
                        ' Scans the pairs in order: a matching name sets its width and stops the
                        ' scan, and each non-matching pair before it sets the width to 50. For
                        ' "Barcode:80,odrdtlQty:60", Barcode gets 80, odrdtlQty gets 50 then 60,
                        ' and every other visible column ends at 50.
                        For j As Integer = 0 To NameColumn.Length - 1
                            Dim sData() As String = NameColumn(j).Split(":"c)

                            If sColName = sData(0) Then


                                ' CInt throws on a non-numeric width, and an entry without ":"
                                ' fails on sData(1) when its name matches a column. Either failure
                                ' jumps to the Catch below.
                                dgOrder.Columns(i).Width = CInt(sData(1))
                                bCheckPass = True
                                Exit For ' break
                            Else
                                If Not bCheckPass Then
                                    ' Any visible column not named in the setting keeps this
                                    ' default width of 50, so listing only some columns still
                                    ' changes the width of all visible columns.
                                    dgOrder.Columns(i).Width = 50
                                End If
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                ' A failure is logged and the loop stops, so columns already handled keep their
                ' new widths and the rest keep the widths they had before.
                mdExceptionHandler.mdLogException(ex, False, False, "SET User define Width")
            End Try
        End If
        ''End Local

    End Sub

End Class

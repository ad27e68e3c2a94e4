' Builds the in-memory schemas of the order detail, order header and transaction header tables,
' seeds the transaction header with one sales row, and binds the detail table to the order grid
' through a DataView. Binding makes the grid generate one column per table column, so every later
' step looks grid columns up by the exact names added earlier, and the columns must exist before
' binding. Most columns are then hidden, and the few left visible get header text, formats, widths
' and edit rules, driven partly by registry values, the key code and global startup flags.
' Registry lists can then hide more columns and set widths, and a dual-screen form, when present,
' gets its grid bound to the same view with the same per-column settings.
Imports System.Security.Cryptography
Imports CtrlLock.any
Imports CtrlLock.lck
Imports CtrlLock.license

Partial Public Class frmMainRetail
    Inherits Form
#Region "-------------------------- Form moment procedures"

#End Region
#Region "__ User Defined Private procedures"
    ''' <summary>
    ''' Adds columns to the shared tables _dtOdrDtl, _dtOdrDtlRowVer, _dtOdrHdr and _dtTrnHdr, so it
    ''' must run once, on tables that do not yet hold these columns: a second call would throw,
    ''' because a DataColumnCollection rejects a duplicate column name.
    ''' </summary>
    Private Sub InitListItem_Order()
        ' The view is made before any column exists, but a DataView reads its table's schema live,
        ' so every column added below still appears in the view when it is bound to the grid.
        Dim oDV As DataView = New DataView(_dtOdrDtl)
        ' Each column is added with no default value, so a new row holds DBNull in every column
        ' until the code that fills the row sets a value.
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
        _dtOdrDtl.Columns.Add("odrdtlQtyPaid", Type.GetType("System.Double"))
        _dtOdrDtl.Columns.Add("odrdtlQty", Type.GetType("System.Double"))
        _dtOdrDtl.Columns.Add("odrdtlUnitName", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlPrice", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlDiscount", Type.GetType("System.String"))
        _dtOdrDtl.Columns.Add("odrdtlTakeAway", Type.GetType("System.Boolean"))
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

        ' These columns are added only to be carried with each row; all of them are hidden in the
        ' grid further down.
        _dtOdrDtl.Columns.Add("odrdtlPK", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlLineType", Type.GetType("System.Byte"))
        _dtOdrDtl.Columns.Add("odrdtlInt1", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlInt2", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlInt3", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlCmbParent", Type.GetType("System.Boolean"))
        _dtOdrDtl.Columns.Add("odrdtlCmbGp", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("OdrDtlPKWeb", Type.GetType("System.Int32"))

        'rdm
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
        ' Create KDS Column
        _dtOdrDtl.Columns.Add("odrdtlReadOnly", Type.GetType("System.Boolean"))

        ' Retail by Uom
        _dtOdrDtl.Columns.Add("odrdtlOrgPrice", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("pmtschdrefid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlPmtCheck", Type.GetType("System.Int32"))

        'Service Charge and Tax
        _dtOdrDtl.Columns.Add("odrdtlSvcChgPercent", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSvcChgAmt", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSvcTaxPercent", Type.GetType("System.Decimal"))
        _dtOdrDtl.Columns.Add("odrdtlSvcTaxAmt", Type.GetType("System.Decimal"))

        _dtOdrDtl.Columns.Add("itmgrpid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("itmtypeid", Type.GetType("System.Int32"))
        _dtOdrDtl.Columns.Add("odrdtlRfnHdrId", Type.GetType("System.Int32")) 'car-store
        _dtOdrDtl.Columns.Add("odrdtlRfnDtlId", Type.GetType("System.Int32")) 'car-store
        _dtOdrDtl.Columns.Add("odrdtlClassificationCode", Type.GetType("System.String")) 'e-Invoice

        ' This table gets only the 64-bit row version column, with the same name and type as
        ' odrdtlRowVer64 in the detail table.
        _dtOdrDtlRowVer.Columns.Add("odrdtlRowVer64", Type.GetType("System.Int64"))

        ' The order header table is only given its schema here; this method neither binds it nor
        ' adds rows to it.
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

        _dtOdrHdr.Columns.Add("odrhdrPntBill", Type.GetType("System.Boolean"))
        _dtOdrHdr.Columns.Add("odrhdrBillUserDocid", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("BillUserName", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrMinusAmtBeforeTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrMinusAmtAfterTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrDiscountAmtBeforeTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrDiscountAmtAfterTax", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrDuration", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("DepositAmt", Type.GetType("System.Decimal"))
        _dtOdrHdr.Columns.Add("odrhdrEodrRefid", Type.GetType("System.String")) 'Edelivery
        _dtOdrHdr.Columns.Add("odrhdrDvAddr", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrDvMemo", Type.GetType("System.String"))

        _dtOdrHdr.Columns.Add("odrhdrEodrRefNo", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrEodrName", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrEodrEmail", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrEodrPhone", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrEodrEnd", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("odrhdrBirthdayClaim", Type.GetType("System.Int32"))


        ' The transaction header table holds the totals, fees and payment fields, including the
        ' trnpym card-terminal fields, all in the same row.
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

        _dtTrnHdr.Columns.Add("trnhdrRefNo", Type.GetType("System.String")) 'Edelivery
        'Collect & Delivery
        _dtTrnHdr.Columns.Add("trnhdrCollectDate", Type.GetType("System.DateTime")) 'Ecollect
        _dtTrnHdr.Columns.Add("trnhdrDpstRefid", Type.GetType("System.Int32"))
        _dtTrnHdr.Columns.Add("trnhdrRemarks", Type.GetType("System.String"))


        ' These payment reference values are held as strings, while trnpymCCType below is an
        ' integer.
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
        Dim orderRow As DataRow
        ' NewRow only builds a row that matches the schema; the Rows.Add call below attaches it.
        ' The other columns stay DBNull, and trnhdrType marks the row as a sales header line.
        orderRow = _dtTrnHdr.NewRow
        orderRow("trnhdrType") = enumTrnHdrLineType.HdrLineSales

        _dtTrnHdr.Rows.Add(orderRow)

        ' With AllowNew off, the grid shows no blank row for new entries, so detail rows can only
        ' be added by code, never typed in by the user.
        oDV.AllowNew = False
        ' Setting DataSource while AutoGenerateColumns is on creates a grid column for each view
        ' column. A name-based lookup on the column collection returns Nothing when no such column
        ' exists, so each name used below must match a column added above.
        dgOrder.DataSource = oDV
        dgOrder.AutoGenerateColumns = True

        ' A column's DefaultCellStyle can hold no font of its own, so the check below first gives
        ' it a clone of the grid's font. This lets the next line read a size and a unit.
        Dim mDgOrderStyle As DataGridViewCellStyle = dgOrder.Columns("TakeAway").DefaultCellStyle

        If mDgOrderStyle.Font Is Nothing Then
            mDgOrderStyle.Font = CType(dgOrder.Font.Clone(), Font)
        End If
        ' A bold Wingdings 2 font at the same size and unit as the column's current font, so the
        ' symbol cells line up with the text rows.
        Dim fontn As Font = New Font("Wingdings 2", mDgOrderStyle.Font.Size, FontStyle.Bold, mDgOrderStyle.Font.Unit)
        ' The copy constructor makes a separate style object that starts with the column's current
        ' settings, including the cloned font. The new font and the alignment are then set on the
        ' copy, not on the original object.
        mDgOrderStyle = New DataGridViewCellStyle(dgOrder.Columns("TakeAway").DefaultCellStyle)

        mDgOrderStyle.Font = fontn

        mDgOrderStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("TakeAway").DefaultCellStyle = mDgOrderStyle

        dgOrder.Columns("TakeAway").HeaderText = mdTools.mdGetLangString(Me.Name, "TakeAway", "")
        dgOrder.Columns("TakeAway").ReadOnly = True
        dgOrder.Columns("TakeAway").Visible = False

        ' KtnEnd is given the same style instance as TakeAway. Any later change to that style
        ' object affects both columns.
        dgOrder.Columns("KtnEnd").DefaultCellStyle = mDgOrderStyle
        dgOrder.Columns("KtnEnd").HeaderText = mdTools.mdGetLangString(Me.Name, "KtnEnd", "")
        dgOrder.Columns("KtnEnd").ReadOnly = True
        dgOrder.Columns("KtnEnd").Visible = False

        ' These columns hold ids, flags, amounts and other values kept with each row but never
        ' shown. Hiding them leaves only the item, code, quantity, price, discount, unit and
        ' amount columns for display.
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

        ' The item header is a fixed literal rather than a language lookup. As with the other
        ' configured columns, NotSortable stops a header click from reordering rows, so the grid
        ' keeps the table's row order.
        dgOrder.Columns("odrdtlDisp").HeaderText = "Item"
        dgOrder.Columns("odrdtlDisp").SortMode = DataGridViewColumnSortMode.NotSortable
        ' The item name cell becomes editable only when the local-machine registry value
        ' AllowChangeItemName is exactly "1". A missing value falls back to "0" and keeps the cell
        ' read-only.
        If mdRegistry.mdRegGetLocalMachineString("AllowChangeItemName", "0") = "1" Then
            dgOrder.Columns("odrdtlDisp").ReadOnly = False
        Else
            dgOrder.Columns("odrdtlDisp").ReadOnly = True
        End If
        ' When clsKeyCode.GetKeyCode returns the single code tested here, the discount column is
        ' hidden. For any other code it shows as a narrow, read-only, unsortable column.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            dgOrder.Columns("odrdtlDiscount").Visible = False
        Else
            dgOrder.Columns("odrdtlDiscount").HeaderText = "Discount"
            dgOrder.Columns("odrdtlDiscount").SortMode = DataGridViewColumnSortMode.NotSortable
            dgOrder.Columns("odrdtlDiscount").ReadOnly = True
            dgOrder.Columns("odrdtlDiscount").Width = 30
        End If
        dgOrder.Columns("odrdtlSSTCode").Visible = False


        ' The unit column is shown only when _bUseUOM is set. Otherwise it is hidden and unit
        ' names stay in the data only.
        If _bUseUOM Then
            dgOrder.Columns("odrdtlUnitName").HeaderText = "Unit"
            dgOrder.Columns("odrdtlUnitName").SortMode = DataGridViewColumnSortMode.NotSortable
            dgOrder.Columns("odrdtlUnitName").ReadOnly = True
            dgOrder.Columns("odrdtlUnitName").Width = 30
        Else
            dgOrder.Columns("odrdtlUnitName").Visible = False
        End If

        ' The same language key is looked up in both branches; only the third argument differs,
        ' "F5 Qty" when gbCombineOrderItem is set and "Qty" otherwise.
        If gbCombineOrderItem Then
            dgOrder.Columns("odrdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlQty", "F5 Qty")
        Else
            dgOrder.Columns("odrdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlQty", "Qty")
        End If
        dgOrder.Columns("odrdtlQty").SortMode = DataGridViewColumnSortMode.NotSortable
        ' Apart from the item name under the registry switch, quantity is the only detail column
        ' this method leaves editable in the grid.
        dgOrder.Columns("odrdtlQty").ReadOnly = False
        dgOrder.Columns("odrdtlQty").Width = 50
        ' The format shows up to four decimals and drops trailing zeros, so 2.5 shows as "2.5" and
        ' 3 shows as "3".
        dgOrder.Columns("odrdtlQty").DefaultCellStyle.Format = "##0.####"
        dgOrder.Columns("odrdtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Paid quantity is fully formatted, centred, read-only and unsortable, yet it stays hidden
        ' unless other code makes it visible.
        dgOrder.Columns("odrdtlQtyPaid").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlQtyPaid", "")
        dgOrder.Columns("odrdtlQtyPaid").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlQtyPaid").ReadOnly = True
        dgOrder.Columns("odrdtlQtyPaid").DefaultCellStyle.Format = "##0.####"
        dgOrder.Columns("odrdtlQtyPaid").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("odrdtlQtyPaid").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("odrdtlQtyPaid").Visible = False


        dgOrder.Columns("odrdtlPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlPrice", "F6 U.Price")
        ' The price shows at least two and at most four decimals with thousands separators: 1234.5
        ' shows as "1,234.50" and 2.125 as "2.125". Negatives keep a leading minus.
        dgOrder.Columns("odrdtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgOrder.Columns("odrdtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlPrice").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlPrice").Width = 100

        dgOrder.Columns("odrdtlLineAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlLineAmt", "Amount")
        ' The line amount always shows exactly two decimals: 1234.5 shows as "1,234.50" and -3 as
        ' "-3.00".
        dgOrder.Columns("odrdtlLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgOrder.Columns("odrdtlLineAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlLineAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlLineAmt").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlLineAmt").ReadOnly = True
        ' The three retail startup types get a 100-pixel amount column; every other startup type
        ' gets 60. The registry width list below can still override either value.
        If gStartUpType = enumStartUpType.POS_RetailBarcode OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            dgOrder.Columns("odrdtlLineAmt").Width = 100
        Else
            dgOrder.Columns("odrdtlLineAmt").Width = 60
        End If


        ' The three description columns get language headers and read-only settings but stay
        ' hidden, so they show only if other code turns them on.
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
        ' Barcode is the only column here set visible explicitly; its header uses the language key
        ' "ItemCode", not the column name.
        dgOrder.Columns("Barcode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Code")
        dgOrder.Columns("Barcode").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("Barcode").ReadOnly = True
        dgOrder.Columns("Barcode").Visible = True
        dgOrder.Columns("TakeAway").HeaderText = mdTools.mdGetLangString(Me.Name, "TakeAway", "")
        dgOrder.Columns("TakeAway").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("TakeAway").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("TakeAway").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgOrder.Columns("TakeAway").ReadOnly = True
        dgOrder.Columns("TakeAway").Visible = False
        dgOrder.Columns("odrdtlKtnTime").HeaderText = mdTools.mdGetLangString(Me.Name, "odrdtlKtnTime", "")
        ' Kitchen time uses the global gszTimeFormat string, so its display follows that global
        ' setting and not a fixed pattern.
        dgOrder.Columns("odrdtlKtnTime").DefaultCellStyle.Format = gszTimeFormat
        dgOrder.Columns("odrdtlKtnTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlKtnTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgOrder.Columns("odrdtlKtnTime").SortMode = DataGridViewColumnSortMode.NotSortable
        dgOrder.Columns("odrdtlKtnTime").ReadOnly = True
        dgOrder.Columns("odrdtlKtnTime").Visible = False

        ' A comma-separated list of grid column names read from the local machine registry. Each
        ' listed column is hidden after the fixed setup above, so the list can hide columns the
        ' code left visible.
        Dim sHideGridCol As String = mdRegistry.mdRegGetLocalMachineString("RetailHideGirdColumn", "")
        If sHideGridCol <> "" Then
            Dim colname() As String = sHideGridCol.Split(","c)
            Try
                For icol As Integer = 0 To colname.Length - 1
                    ' Blank entries are skipped, but the untrimmed entry is used for the name
                    ' lookup, so a name written with spaces around it matches no column and is
                    ' ignored. Names not in the grid are ignored as well.
                    If colname(icol).Trim <> "" Then
                        If dgOrder.Columns.Contains(colname(icol)) Then
                            dgOrder.Columns(colname(icol)).Visible = False
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any failure while hiding stops the remaining entries and is logged; the columns
                ' already hidden stay hidden and the setup continues.
                mdExceptionHandler.mdLogException(ex, False, False, "Retail Hide Columns : ")
            End Try
        End If


        ' Widths are read through mdRegGetString rather than the local-machine reader used above,
        ' as "name:width" pairs joined by commas. Only columns still visible at this point are
        ' changed, so columns hidden by the earlier list keep their widths.
        Dim sGridWidth As String = mdRegistry.mdRegGetString("RetailGridViewWidth", "")
        If sGridWidth <> "" Then
            Dim colname() As String = sGridWidth.Split(","c)
            Dim bFound As Boolean = False
            Try
                For icol As Integer = 0 To dgOrder.ColumnCount - 1
                    If dgOrder.Columns(icol).Visible Then
                        Dim sColName As String = dgOrder.Columns(icol).Name
                        ' Auto-sizing is turned off for every visible column, listed or not, so
                        ' the grid cannot recalculate the widths set here.
                        dgOrder.Columns(icol).AutoSizeMode = DataGridViewAutoSizeColumnMode.None

                        bFound = False
                        ' Each entry is compared in turn. Every mismatch before a match sets the
                        ' width to 50, and a match sets the listed width and ends the search.
                        ' Example with "Barcode:80,odrdtlQty:40": odrdtlQty is set to 50 at the
                        ' first entry, then to 40; Barcode gets 80; a visible column not in the
                        ' list ends at 50.
                        For iColSize As Integer = 0 To colname.Length - 1
                            Dim colsize() As String = colname(iColSize).Split(":"c)
                            If sColName = colsize(0) Then
                                ' An entry with no colon, or a width that is not a number, throws
                                ' here. The catch below then ends the whole loop, so later columns
                                ' keep their earlier widths.
                                dgOrder.Columns(icol).Width = CInt(colsize(1))
                                bFound = True
                                Exit For
                            Else
                                If Not bFound Then
                                    dgOrder.Columns(icol).Width = 50
                                End If

                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                ' The failure is logged and setup carries on with whatever widths were applied
                ' before the error.
                mdExceptionHandler.mdLogException(ex, False, False, "SET User define Width")
            End Try
        End If

        ' When a dual-screen form exists, its grid first gets the shared order style, then binds
        ' to the same DataView, so both grids show the same rows and any row change appears on
        ' both.
        If Not IsNothing(_gfDualScreen) Then
            InitListStyle_Order(_gfDualScreen.dgOrder)
            _gfDualScreen.dgOrder.DataSource = dgOrder.DataSource
            ' Settings are copied by column index, which relies on both grids generating the same
            ' columns in the same order from the shared view. Header, visibility, width, format
            ' and alignment are copied, so the second screen mirrors the registry choices made
            ' above.
            For gcol As Integer = 0 To dgOrder.ColumnCount - 1
                _gfDualScreen.dgOrder.Columns(gcol).HeaderText = dgOrder.Columns(gcol).HeaderText
                _gfDualScreen.dgOrder.Columns(gcol).Visible = dgOrder.Columns(gcol).Visible
                _gfDualScreen.dgOrder.Columns(gcol).Width = dgOrder.Columns(gcol).Width
                _gfDualScreen.dgOrder.Columns(gcol).DefaultCellStyle.Format = dgOrder.Columns(gcol).DefaultCellStyle.Format
                _gfDualScreen.dgOrder.Columns(gcol).DefaultCellStyle.Alignment = dgOrder.Columns(gcol).DefaultCellStyle.Alignment
            Next
            ' The dual-screen grid is passed to clsMain.DoLVWidth only after all per-column
            ' settings have been copied.
            clsMain.DoLVWidth(_gfDualScreen.dgOrder)
        End If

    End Sub
#End Region
End Class

''' <summary>
''' Credit note against a sales invoice. The invoice is _trnhdrid, or is looked up by its number
''' when the dialog opens with 0. Its lines show what was sold, what earlier credit notes took
''' back and the balance; the quantities returned now are written as a credit note (TTrnHdr of
''' the invoice-return type, InvoiceCreditNote numbering) whose lines carry negative quantities
''' and point at the invoice lines (trndtlCNRefid). Returned stock items go back to stock, and the
''' tax of the invoice line goes back in proportion to the quantity. An earlier credit note of the
''' invoice can be deleted. On OK _trnhdrid is the invoice.
''' </summary>
Public Class dlgSalesCreditNote

    Public _trnhdrid As Integer = 0
    Public _nViewType As dlgSalesInvoice.ViewType = dlgSalesInvoice.ViewType.Customer

    Private _nCstid As Integer = 0
    Private _szInvNo As String = ""
    Private _dtList As New DataTable
    Private _dtCN As New DataTable
    Private _bChanged As Boolean = False

    Private Sub dlgSalesCreditNote_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSalesCreditNote))
        InitList()
        dpDocDate.Value = Today
        If _trnhdrid <> 0 Then
            DispDetail()
        End If
    End Sub

    Private Sub InitList()
        _dtList.Columns.Add("trndtlid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlDesp1", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlUOM", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlCNQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlBalQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("ReturnQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("UnitCost", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("UnitNet", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("UnitTax", Type.GetType("System.Decimal"))

        dgLV.RowHeadersVisible = False
        dgLV.AllowUserToResizeRows = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.DataSource = _dtList
        For Each szCol As String In New String() {"trndtlid", "stoitmid", "ktnid", "UnitCost", "UnitNet", "UnitTax"}
            dgLV.Columns(szCol).Visible = False
        Next
        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code")
        dgLV.Columns("trndtlDesp1").HeaderText = mdTools.mdGetLangString(Me.Name, "Description", "Description")
        dgLV.Columns("trndtlUOM").HeaderText = mdTools.mdGetLangString(Me.Name, "UOM", "UOM")
        dgLV.Columns("trndtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "Qty", "Qty")
        dgLV.Columns("trndtlPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "UnitPrice", "Unit Price")
        dgLV.Columns("trndtlCNQty").HeaderText = mdTools.mdGetLangString(Me.Name, "CNQty", "CN Qty")
        dgLV.Columns("trndtlBalQty").HeaderText = mdTools.mdGetLangString(Me.Name, "BalQty", "Balance Qty")
        dgLV.Columns("ReturnQty").HeaderText = mdTools.mdGetLangString(Me.Name, "ReturnQty", "Return Qty")
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00"
        For Each col As DataGridViewColumn In dgLV.Columns
            col.ReadOnly = (col.Name <> "ReturnQty")
        Next
    End Sub

    Private Sub btFind_Click(sender As Object, e As EventArgs) Handles btFind.Click
        If txtInvNo.Text.Trim = "" Then Exit Sub
        Dim dt As New DataTable
        mdSQLFillParam(" SELECT trnhdrid FROM TTrnHdr WHERE trnhdrRcpStr=@invno AND bchid=@bchid" &
                       " AND trnhdrVoidDate IS NULL AND trnhdrType IN (@taxcash,@invoice,@franchinvoice) ", dt, "@invno", txtInvNo.Text.Trim, "@bchid", gnBchid,
                       "@taxcash", CInt(PosTrnType.TaxCash), "@invoice", CInt(enumTrnType.trnSalesInvoice), "@franchinvoice", CInt(enumTrnType.SalesFranchInvoice))
        If dt.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "InvoiceNotFound", "Invoice not found."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        _trnhdrid = CInt(dt.Rows(0)(0))
        DispDetail()
    End Sub

    ''' <summary>
    ''' The credit quantity of a line is the sum of the (negative) quantities of credit note lines
    ''' pointing at it, so the balance is the sold quantity plus that sum.
    ''' </summary>
    Private Sub DispDetail()
        Dim ds As New DataSet
        Dim szSQL As String = ""
        szSQL &= " SELECT * FROM VTrnHdr WHERE trnhdrid=@trnhdrid AND bchid=@bchid; " & vbCrLf
        szSQL &= " SELECT a.trndtlid, a.stoitmid, a.ktnid, a.trndtlQty, a.trndtlPrice, a.trndtlCost, a.trndtlLineAmt, a.trndtlGSTAmt, " &
                 " (SELECT ISNULL(SUM(b.trndtlQty),0) FROM TTrnDtl as b WHERE b.trndtlCNRefid=a.trndtlid AND b.bchid=a.bchid) as trndtlCNQty " &
                 " FROM TTrnDtl as a WHERE a.trnhdrid=@trnhdrid AND a.bchid=@bchid ORDER BY a.trndtlIndex; " & vbCrLf
        szSQL &= " SELECT trndtlid, stoitmCode, trndtlDesp1, trndtlUOM FROM VTrnFullMapStoItm WHERE trnhdrid=@trnhdrid AND bchid=@bchid; " & vbCrLf
        szSQL &= " SELECT trnhdrid, trnhdrRcpStr FROM TTrnHdr WHERE bchid=@bchid AND trnhdrType=@cntype" &
                 " AND trnhdrid IN (SELECT c.trnhdrid FROM TTrnDtl as c WHERE c.bchid=@bchid AND c.trndtlCNRefid IN (SELECT d.trndtlid FROM TTrnDtl as d WHERE d.trnhdrid=@trnhdrid AND d.bchid=@bchid)) ORDER BY trnhdrid; " & vbCrLf
        mdSQLFillParam(szSQL, ds, "@trnhdrid", _trnhdrid, "@bchid", gnBchid, "@cntype", CInt(PosTrnType.TaxCashReplace))
        If ds.Tables.Count < 4 OrElse ds.Tables(0).Rows.Count = 0 Then Exit Sub

        Dim dr As DataRow = ds.Tables(0).Rows(0)
        _nCstid = CInt(mdUtil.mdVal(dr("cstid")))
        _szInvNo = mdUtil.mdStr(dr("trnhdrRcpStr"))
        txtInvNo.Text = _szInvNo
        txtInvNo.ReadOnly = True
        btFind.Enabled = False
        txtCst.Text = mdUtil.mdStr(dr("cstDispName"))
        txtInvAmt.Text = CDec(mdUtil.mdVal(dr("trnhdrRoundAmt"))).ToString("#,##0.00")

        _dtList.Rows.Clear()
        For Each drDtl As DataRow In ds.Tables(1).Rows
            Dim aryName() As DataRow = ds.Tables(2).Select("trndtlid=" & drDtl("trndtlid"))
            Dim decQty As Decimal = CDec(mdUtil.mdVal(drDtl("trndtlQty")))
            Dim decCN As Decimal = CDec(mdUtil.mdVal(drDtl("trndtlCNQty")))
            _dtList.Rows.Add(drDtl("trndtlid"), drDtl("stoitmid"), drDtl("ktnid"),
                             If(aryName.Length > 0, aryName(0)("stoitmCode"), ""), If(aryName.Length > 0, aryName(0)("trndtlDesp1"), ""), If(aryName.Length > 0, aryName(0)("trndtlUOM"), ""),
                             decQty, drDtl("trndtlPrice"), -decCN, decQty + decCN, 0D, If(decQty = 0, 0D, CDec(mdUtil.mdVal(drDtl("trndtlCost"))) / decQty),
                             If(decQty = 0, 0D, CDec(mdUtil.mdVal(drDtl("trndtlLineAmt"))) / decQty), If(decQty = 0, 0D, CDec(mdUtil.mdVal(drDtl("trndtlGSTAmt"))) / decQty))
        Next
        clsLV.LVAutoColumn(dgLV)

        _dtCN = ds.Tables(3)
        cbCN.DataSource = _dtCN
        cbCN.DisplayMember = "trnhdrRcpStr"
        cbCN.ValueMember = "trnhdrid"
        btDelCN.Enabled = _dtCN.Rows.Count > 0
        CalTotal()
    End Sub

    ''' <summary>
    ''' What decRet of a line gives back (without tax, its tax): the invoice line's amount per unit
    ''' times the quantity, rounded to the cent.
    ''' </summary>
    Private Shared Function ReturnAmt(ByVal dr As DataRow, ByVal szUnitCol As String) As Decimal
        Return Math.Round(CDec(mdUtil.mdVal(dr("ReturnQty"))) * CDec(mdUtil.mdVal(dr(szUnitCol))), 2, MidpointRounding.AwayFromZero)
    End Function

    Private Sub CalTotal()
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In _dtList.Rows
            decTotal += ReturnAmt(dr, "UnitNet") + ReturnAmt(dr, "UnitTax")
        Next
        txtTotal.Text = decTotal.ToString("#,##0.00")
    End Sub

    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit
        CalTotal()
    End Sub

    Private Sub dgLV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgLV.DataError
        MsgBox(mdTools.mdGetLangString("Global", "InvalidValue", "Invalid value."), MsgBoxStyle.Exclamation)
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        dgLV.EndEdit()
        If _trnhdrid = 0 Then Exit Sub
        Dim bAny As Boolean = False
        For Each dr As DataRow In _dtList.Rows
            Dim decRet As Decimal = CDec(mdUtil.mdVal(dr("ReturnQty")))
            If decRet < 0 OrElse decRet > CDec(mdUtil.mdVal(dr("trndtlBalQty"))) Then
                MsgBox(mdTools.mdGetLangString(Me.Name, "ReturnQtyOverBalance", "Return qty cannot be more than balance qty.") & " " & dr("trndtlDesp1"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If decRet > 0 Then bAny = True
        Next
        If bAny Then
            If Not Save() Then Exit Sub
        ElseIf Not _bChanged Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItem", "No item."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' A credit note deleted here has changed the invoice, so the list is told to reload it.
        Me.DialogResult = If(_bChanged, System.Windows.Forms.DialogResult.OK, System.Windows.Forms.DialogResult.Cancel)
        Me.Close()
    End Sub

    Private Shared Sub DeclareStoTransVar(ByRef szSQL As String)
        szSQL &= " declare @stoitmid int " & vbCrLf
        szSQL &= " declare @StoTransid int " & vbCrLf
        szSQL &= " declare @stoitmMvAvg money " & vbCrLf
        szSQL &= " declare @NewstoitmMvAvg money " & vbCrLf
        szSQL &= " declare @QtyLeft float " & vbCrLf
        szSQL &= " declare @QtyTotal float " & vbCrLf
        szSQL &= " DECLARE @tmpTrans table (rowno int, StoTransQty float, StoTransCost money, trnhdrid int, trndtlid int, StoTransid int) " & vbCrLf
        szSQL &= " DECLARE @NumberRecords int " & vbCrLf
        szSQL &= " DECLARE @RowCount int " & vbCrLf
        szSQL &= " DECLARE @tmpQty float " & vbCrLf
        szSQL &= " DECLARE @StoQty float " & vbCrLf
    End Sub

    Private Function Save() As Boolean
        Dim nDocid As Integer = CInt(enumDocPrefix.InvoiceCreditNote)
        Dim decNet As Decimal = 0
        Dim decTax As Decimal = 0
        Dim decCost As Decimal = 0
        For Each dr As DataRow In _dtList.Rows
            Dim decRet As Decimal = CDec(mdUtil.mdVal(dr("ReturnQty")))
            decNet += ReturnAmt(dr, "UnitNet")
            decTax += ReturnAmt(dr, "UnitTax")
            decCost += decRet * CDec(mdUtil.mdVal(dr("UnitCost")))
        Next
        Dim decTotal As Decimal = decNet + decTax

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @trnhdrid int " & vbCrLf
        szSQL &= " declare @trndtlid int " & vbCrLf
        szSQL &= " declare @refid int " & vbCrLf
        szSQL &= " declare @docPrefix nvarchar(10) " & vbCrLf
        szSQL &= " declare @docUserNameid int " & vbCrLf
        DeclareStoTransVar(szSQL)
        szSQL &= " begin transaction " & vbCrLf
        szSQL &= " EXEC sp_getapplock @Resource='mutexSQLTrnHdr', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
        ' Credit beyond the balance left by another credit note saved meanwhile is refused.
        For Each dr As DataRow In _dtList.Rows
            Dim decRet As Decimal = CDec(mdUtil.mdVal(dr("ReturnQty")))
            If decRet <= 0 Then Continue For
            szSQL &= " IF ((SELECT trndtlQty FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")+(SELECT ISNULL(SUM(trndtlQty),0) FROM TTrnDtl WHERE trndtlCNRefid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")<" & mdSQLAddParam(aParam, decRet) & ") " &
                     " BEGIN ROLLBACK TRANSACTION SELECT " & mdSQLAddParam(aParam, mdTools.mdGetLangString(Me.Name, "ReturnQtyOverBalance", "Return qty cannot be more than balance qty.")) & " RETURN END " & vbCrLf
        Next
        szSQL &= " SELECT @docPrefix=docPrefix, @refid=docRunningNo FROM TDocPrefix WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        szSQL &= " SET @docPrefix=ISNULL(@docPrefix,'') " & vbCrLf
        szSQL &= " SET @refid=ISNULL(@refid,0)+1 " & vbCrLf
        ' The ids as the front POS takes them (TDocPrefix docid 1 keeps the last ones); each line adds one to @trndtlid.
        clsDBExec.SQLLastIdTransaction(szSQL, True)
        szSQL &= " SET @trndtlid=@trndtlid-1 " & vbCrLf
        clsDBExec.SQLGetDocName(szSQL, "@docUserNameid", mdSQLAddParam(aParam, glUsrName), True)

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrid", "@trnhdrid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstid", mdSQLAddParam(aParam, _nCstid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrType", mdSQLAddParam(aParam, CInt(PosTrnType.TaxCashReplace)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRcpPrfx", "@docPrefix", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRcpid", "@refid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRcpStr", "@docPrefix + RIGHT('000000' + CAST(@refid AS varchar(6)), 6)", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRefNo", mdSQLAddParam(aParam, _szInvNo), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRemarks", mdSQLAddParam(aParam, txtRemarks.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCreateDate", mdSQLAddParam(aParam, dpDocDate.Value.Date), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrDateTrans", mdSQLAddParam(aParam, dpDocDate.Value.Date), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCreateDateTime", "GETDATE()", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCreateUserDocid", "@docUserNameid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrBillUserDocid", "@docUserNameid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrGrossAmt", mdSQLAddParam(aParam, -decNet), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrTaxFee", mdSQLAddParam(aParam, -decTax), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrTotalAmt", mdSQLAddParam(aParam, -decTotal), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRoundAmt", mdSQLAddParam(aParam, -decTotal), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRounding", mdSQLAddParam(aParam, 0), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCost", mdSQLAddParam(aParam, -decCost), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrProfit", mdSQLAddParam(aParam, -(decNet - decCost)), szSet, True)
        For Each szZero As String In New String() {"trnhdrFranchiseId", "trnhdrTaxPercent", "trnhdrServiceFee", "trnhdrServicePercent", "trnhdrPax", "trnhdrHide", "trnhdrPymType", "trnhdrPymRecvAmt",
                                                   "trnhdrPymChgAmt", "trnhdrMinusAmtBeforeTax", "trnhdrMinusAmtAfterTax", "trnhdrPointPrice", "trnhdrCstSchType", "trnhdrTaxType", "trnhdrMachineNameid",
                                                   "trnhdrDevNameDocid", "trnhdrOrderNoDocid", "trnhdrPymNoDocid", "trnhdrVoidUserDocid", "trnhdrDpstRefid", "trnknkoffid"}
            mdDBUtil.mdDBInstString(szFields, szValues, szZero, mdSQLAddParam(aParam, 0), szSet, True)
        Next
        mdSqlTSql.mdSQLTransInsert(szSQL, "TTrnHdr", szFields, szValues)

        Dim nIndex As Integer = 0
        For Each dr As DataRow In _dtList.Rows
            Dim decRet As Decimal = CDec(mdUtil.mdVal(dr("ReturnQty")))
            If decRet <= 0 Then Continue For
            nIndex += 1
            Dim decPrice As Decimal = CDec(mdUtil.mdVal(dr("trndtlPrice")))
            Dim decUnitCost As Decimal = CDec(mdUtil.mdVal(dr("UnitCost")))
            Dim decLineAmt As Decimal = Math.Round(decRet * decPrice, 2)
            Dim decLineNet As Decimal = ReturnAmt(dr, "UnitNet")
            Dim decLineTax As Decimal = ReturnAmt(dr, "UnitTax")
            szSQL &= " SET @trndtlid=@trndtlid+1 " & vbCrLf
            szSQL &= " SET @stoitmid=" & mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmid")))) & vbCrLf

            szFields = ""
            szValues = ""
            szSet = ""
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlid", "@trndtlid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrid", "@trnhdrid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoitmid", "@stoitmid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "ktnid", mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("ktnid")))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlIndex", mdSQLAddParam(aParam, nIndex), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlLineType", mdSQLAddParam(aParam, CInt(enumTrnDtlLineType.LineItemRefund)), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlCNRefid", mdSQLAddParam(aParam, CInt(dr("trndtlid"))), szSet, True)
            ' The names and the category are those of the invoice line.
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlDesp1id", "(SELECT trndtlDesp1id FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlRcpNameid", "(SELECT trndtlRcpNameid FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlUOMDocid", "(SELECT trndtlUOMDocid FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "catitmid", "(SELECT catitmid FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlCatNameid", "(SELECT trndtlCatNameid FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlUOMRate", mdSQLAddParam(aParam, 1), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlQty", mdSQLAddParam(aParam, -decRet), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlPrice", mdSQLAddParam(aParam, decPrice), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlLineAmt", mdSQLAddParam(aParam, -decLineNet), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlRcpLineAmt", mdSQLAddParam(aParam, -decLineAmt), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTAmt", mdSQLAddParam(aParam, -decLineTax), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTLineAmt", mdSQLAddParam(aParam, -(decLineNet + decLineTax)), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTCode", "(SELECT trndtlGSTCode FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTPercent", "(SELECT trndtlGSTPercent FROM TTrnDtl WHERE trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlCost", mdSQLAddParam(aParam, -decRet * decUnitCost), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlOrderTime", "GETDATE()", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlOrderByUserDocid", "@docUserNameid", szSet, True)
            For Each szZero As String In New String() {"mnitmid", "odrdtlid", "odrhdrid", "trndtlSvcAmt", "trndtlSvcPercent", "trndtlPropAddAmt", "trndtlPropMinusAmt", "trndtlPropMinusPercent",
                                                       "trndtlCommission", "trndtlPointPrice", "trndtlIsGovTax", "trndtlIsSvcChg", "trndtlTakeAway"}
                mdDBUtil.mdDBInstString(szFields, szValues, szZero, mdSQLAddParam(aParam, 0), szSet, True)
            Next
            mdSqlTSql.mdSQLTransInsert(szSQL, "TTrnDtl", szFields, szValues)

            If CInt(mdUtil.mdVal(dr("stoitmid"))) > 0 Then
                szSQL &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
                clsStoTrans.InsertStoTrans(szSQL, False, False, gCalCostType, enumStoTransType.ReturnItemRefundSto, dpDocDate.Value.Date, decRet, decUnitCost, 1D, CInt(mdUtil.mdVal(dr("ktnid"))), 0, "@trnhdrid", "@trndtlid", "@stoitmid", 0, 0, 0, 0, 0, 0, 0, "@docUserNameid", gnBchid)
            End If
        Next

        szSQL &= " UPDATE TDocPrefix SET docRunningNo=@refid WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        clsDBExec.SQLLastIdTransaction(szSQL, False)
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " SELECT @trnhdrid " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            clsCommon.DoSyncNow()
            Return True
        ElseIf TypeOf oRet Is String Then
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Deletes the chosen credit note with its lines and stock movements.
    ''' </summary>
    Private Sub btDelCN_Click(sender As Object, e As EventArgs) Handles btDelCN.Click
        If cbCN.SelectedValue Is Nothing Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisDocument", "Are you sure to delete this document?") & " " & cbCN.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        Dim nCNid As Integer = CInt(cbCN.SelectedValue)

        Dim szSQL As String = ""
        szSQL &= " begin transaction " & vbCrLf
        mdSqlTSql.mdSQLTransDelete(szSQL, "TStoTrans", "trnhdrid=@cnid AND bchid=@bchid")
        mdSqlTSql.mdSQLTransDelete(szSQL, "TTrnDtl", "trnhdrid=@cnid AND bchid=@bchid")
        mdSqlTSql.mdSQLTransDelete(szSQL, "TTrnHdr", "trnhdrid=@cnid AND bchid=@bchid AND trnhdrType=@cntype")
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " SELECT 1 " & vbCrLf
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, "@cnid", nCNid, "@bchid", gnBchid, "@cntype", CInt(PosTrnType.TaxCashReplace))
        If TypeOf oRet Is Integer AndAlso CInt(oRet) = 1 Then
            _bChanged = True
            clsCommon.DoSyncNow()
            DispDetail()
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class

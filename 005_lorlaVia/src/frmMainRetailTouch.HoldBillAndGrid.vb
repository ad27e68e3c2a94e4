' Parks the current order in local storage and restores it later, turns a past deposit transaction
' into a new order, and handles edits and clicks on the order grid. Holding and releasing share
' the form's order header and detail tables, the deposit payment table and the deposit amount.
' DoHoldBill copies these into a DataSet that clsXmlSto stores under a typed name, and
' DoReleaseBill merges a stored set back and redraws through LVRefresh. Grid editing runs in three
' steps: CellBeginEdit records the old price or quantity, CellValidating marks the edited row in
' _bLVDirtyRow, and CellEndEdit passes the old and new values to DoEditQty or DoEditPrice.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Printing
Imports CtrlLock.CtrlLock
Imports Newtonsoft
Imports DevExpress.Office.Utils
Imports DevExpress.XtraPrinting.Native.ExportOptionsPropertiesNames
Imports System.Linq
Imports System.Collections.Generic

Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

    'Desc 	: Hold Bill
    Public Sub DoHoldBill()
        ' The void-reason dialog is reused with its label set to "Name", so the text typed here
        ' becomes the name the held bill is stored and later listed under.
        Dim dlg As New dlgVoidReasonInput

        dlg.lbReason.Text = "Name"

        If dlg.ShowDialog(Me) = DialogResult.Cancel Then Return

        Try
            ' The deposit is written into header row 0 before copying so DoReleaseBill can read it
            ' back from the same column; the header table must already hold a row.
            _dtOdrHdr.Rows(0)("DepositAmt") = _decDepositAmt

            ' Copies are stored rather than the live tables, so DoClear afterwards does not empty
            ' the held data. Order matters: DoReleaseBill reads the header at index 0, details at
            ' 1 and deposit payments at 2 by position.
            Dim dsOdr As New DataSet With {.DataSetName = "Order"}
            dsOdr.Tables.Add(_dtOdrHdr.Copy)
            dsOdr.Tables.Add(_dtOdrDtl.Copy)
            dsOdr.Tables(0).TableName = "OdrHdr"
            dsOdr.Tables(1).TableName = "OdrDtl"
            If _dtDepositPym IsNot Nothing Then
                dsOdr.Tables.Add(_dtDepositPym.Copy)
                dsOdr.Tables(2).TableName = "DepositPym"
            End If

            ' The screen is cleared only when the store reports success; otherwise the order stays
            ' as it was.
            If clsXmlSto.AddHoldBill(dlg.txtReason.Text.Trim, dsOdr) Then
                DoClear()
            End If

        Catch ex As Exception
            clsCommon.LogException("DoHoldBill.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
            Return
        End Try

    End Sub

    'Desc 	: Release Bill
    Public Sub DoReleaseBill()
        Dim dsHoldBill As DataSet
        Dim dlg As dlgReason

        'Get Hold Bill List
        Try
            Dim lstName As List(Of String)
            lstName = clsXmlSto.GetHoldBillList
            ' A null list and an empty list both mean there is nothing to release.
            If lstName Is Nothing OrElse lstName.Count = 0 Then
                dlgMsgBox.ShowMsg(Me, "No Hold Bill.", MsgBoxStyle.OkOnly)
                Return
            End If

            dlg = New dlgReason
            ' The picker runs in hold-bill mode over the stored names, and its _strRet gives the
            ' chosen name.
            dlg._FormType = dlgReason.enumFormType.TypeHoldBill
            dlg._lstData = lstName
            If dlg.ShowDialog(Me) = DialogResult.Cancel Then Return

            dsHoldBill = clsXmlSto.GetHoldBill(dlg._strRet)
            If dsHoldBill Is Nothing Then
                dlgMsgBox.ShowMsg(Me, "Hold Bill Not Found", MsgBoxStyle.OkOnly)
                Return
            End If

            ' The deposit is reset before loading, so a bill with no deposit value cannot inherit
            ' the previous one.
            _decDepositAmt = 0
            ' Clear then Merge keeps the form's own table objects and their schema while replacing
            ' the rows; MissingSchemaAction.Ignore drops any stored columns the live tables lack.
            _dtOdrHdr.Clear()
            _dtOdrDtl.Clear()
            _dtOdrHdr.Merge(dsHoldBill.Tables(0), True, MissingSchemaAction.Ignore)
            _dtOdrDtl.Merge(dsHoldBill.Tables(1), True, MissingSchemaAction.Ignore)
            _decDepositAmt = CDec(mdUtil.mdVal(_dtOdrHdr.Rows(0)("DepositAmt")))

            ' A third table exists only when the bill was held with deposit payments; with two
            ' tables the current _dtDepositPym is left untouched.
            If dsHoldBill.Tables.Count > 2 Then
                If _dtDepositPym IsNot Nothing Then
                    _dtDepositPym.Dispose()
                    _dtDepositPym = Nothing
                End If
                _dtDepositPym = dsHoldBill.Tables(2).Copy
            End If

            LVRefresh()

        Catch ex As Exception
            clsCommon.LogException("DoReleaseBill.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Loads the transaction with the given trnhdrid as a new order: it clears the screen, copies
    ''' customer and reference data, builds a single deposit payment row for the deposit total and
    ''' copies every detail line into _dtOdrDtl.
    ''' </summary>
    Private Sub DoLoadDepositBill(ByVal id As Integer)
        ' DoClear runs first; header row 0 of _dtOdrHdr and _dtTrnHdr must exist afterwards for
        ' the writes below.
        DoClear()

        Dim strSQL As String = ""

        Dim ds As New DataSet

        ' Three statements fill three tables in order, and the code below reads the header from
        ' Tables(0) and the lines from Tables(1) by position.
        strSQL &= String.Format(" Select * from VTrnHdr where trnhdrid={0};", id)
        strSQL &= String.Format(" Select * from VTrnDtl where trnhdrid={0};", id)
        strSQL &= " Select gstaccPercent from TGSTAcc where  gstaccCode='SR' ; "
        mdSqlComm.mdSQLFillData(strSQL, ds, False, Nothing)

        ' The id must match a header row; with no row, ds.Tables(0)(0) throws.
        _dtOdrHdr.Rows(0)("cstid") = ds.Tables(0)(0)("cstid")
        _dtOdrHdr.Rows(0)("cstDispName") = ds.Tables(0)(0)("cstDispName")
        _dtOdrHdr.Rows(0)("BillUserName") = ds.Tables(0)(0)("BillUserName")

        _dtTrnHdr.Rows(0)("trnhdrRefNo") = ds.Tables(0)(0)("trnhdrRefNo")
        ' The new transaction keeps the deposit transaction's id in trnhdrDpstRefid.
        _dtTrnHdr.Rows(0)("trnhdrDpstRefid") = ds.Tables(0)(0)("trnhdrid")

        If _dtDepositPym IsNot Nothing Then
            _dtDepositPym.Dispose()
            _dtDepositPym = Nothing
        End If

        ' Built fresh with four columns and one row of type Deposit: its number is the deposit's
        ' receipt string and its amount the rounded total, e.g. a deposit rounded to 50.00 gives
        ' one row of 50.00 and _decDepositAmt 50.
        _dtDepositPym = New DataTable
        _dtDepositPym.Columns.Add("trnpymType", Type.GetType("System.Int32"))
        _dtDepositPym.Columns.Add("TypeString", Type.GetType("System.String"))
        _dtDepositPym.Columns.Add("trnpymNo", Type.GetType("System.String"))
        _dtDepositPym.Columns.Add("trnpymAmt", Type.GetType("System.Decimal"))
        Dim dr = _dtDepositPym.NewRow
        dr("trnpymType") = mdConst.enumPymType.Deposit
        dr("trnpymNo") = ds.Tables(0)(0)("trnhdrRcpStr")
        dr("trnpymAmt") = ds.Tables(0)(0)("trnhdrRoundAmt")
        dr("TypeString") = "Deposit"

        _dtDepositPym.Rows.Add(dr)
        _decDepositAmt = CDec(ds.Tables(0)(0)("trnhdrRoundAmt"))

        '----------------------------
        'Grid Detail
        '----------------------------
        _dtOdrDtl.Clear()
        ' Each source line is copied field by field: descriptions, unit, price, quantity, item,
        ' kitchen and stock ids, and tax and service charge values; other fields get zero, blank
        ' or null defaults, line type LineSto and the current user as creator.
        For i As Integer = 0 To ds.Tables(1).Rows.Count - 1
            Dim dr2 As DataRow
            dr2 = _dtOdrDtl.NewRow
            dr2("odrdtlDesp1") = ds.Tables(1)(i)("Desp1")
            dr2("odrdtlDesp2") = ds.Tables(1)(i)("Desp2")
            dr2("odrdtlDesp3") = ds.Tables(1)(i)("Desp3")
            ' The display text is built by GenDisp from the three descriptions just set.
            dr2("odrdtlDisp") = GenDisp(CStr(dr2("odrdtlDesp1")), CStr(dr2("odrdtlDesp2")), CStr(dr2("odrdtlDesp3")))
            dr2("odrdtlUnitName") = ds.Tables(1)(i)("trndtlUOM")
            dr2("odrdtlUomRate") = ds.Tables(1)(i)("trndtlUOMRate")
            dr2("odrdtlPrice") = ds.Tables(1)(i)("trndtlPrice")
            dr2("odrdtlQty") = ds.Tables(1)(i)("trndtlQty")
            dr2("odrdtlTakeAway") = 0
            dr2("TakeAway") = ""
            dr2("odrdtlcatMaxPrice") = 0
            dr2("mnitmid") = ds.Tables(1)(i)("mnitmid")
            dr2("catitmid") = ds.Tables(1)(i)("catitmid")
            dr2("itmtypeid") = 0
            dr2("itmgrpid") = 0
            dr2("odrdtlSpCat") = 0
            dr2("odrdtlBillNo") = 0
            dr2("odrdtlid") = 0
            dr2("odrdtlQtyPaid") = 0
            dr2("pnthdrid") = 0
            dr2("pntdtlIndex") = 0
            dr2("odrdtlIndex") = 0
            dr2("odrdtlRowVer64") = 0
            dr2("Barcode") = ""
            dr2("ktnid") = ds.Tables(1)(i)("ktnid")
            dr2("stoitmid") = ds.Tables(1)(i)("stoitmid")
            dr2("odrdtlKtnTime") = DBNull.Value
            dr2("odrdtlCreateTime") = DBNull.Value
            dr2("odrdtlKtnEnd") = True
            dr2("odrdtlKtnPrepared") = 0
            dr2("odrdtlCreateUserDocid") = 0
            dr2("odrdtlPropAddAmt") = 0
            dr2("odrdtlPropMinusAmt") = 0
            dr2("odrdtlPropMinusPercent") = 0
            dr2("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineSto
            dr2("odrdtlCreateUser") = mdConst.glUsrName
            dr2("odrdtlCmbParent") = False
            dr2("odrdtlCmbGp") = 0
            ' The source line's verifying user and verify method are kept in the redemption phone
            ' and member-info columns.
            dr2("odrdtlRdmPhoneNumber") = ds.Tables(1)(i)("VerifyByUser")
            dr2("odrdtlRdmMbinfid") = ds.Tables(1)(i)("trndtlVerifyMethod")
            dr2("odrdtlRdmPoint") = 0
            dr2("odrdtlRdmPsvid") = 0

            dr2("odrdtlIsSvcChg") = ds.Tables(1)(i)("trndtlIsSvcChg")
            dr2("odrdtlIsGovTax") = ds.Tables(1)(i)("trndtlIsGovTax")
            dr2("odrdtlDuration") = 0
            dr2("odrdtlSvcChgPercent") = ds.Tables(1)(i)("trndtlSvcPercent")
            dr2("odrdtlSvcChgAmt") = ds.Tables(1)(i)("trndtlSvcAmt")
            dr2("odrdtlSSTCode") = ds.Tables(1)(i)("trndtlGSTCode")
            ' Only the GST percent passes through mdUtil.mdVal; the other tax and service values
            ' are copied as they stand.
            dr2("odrdtlSSTPercent") = mdUtil.mdVal(ds.Tables(1)(i)("trndtlGSTPercent"))
            dr2("odrdtlSSTAmt") = ds.Tables(1)(i)("trndtlGSTAmt")
            dr2("odrdtlSvcTaxPercent") = ds.Tables(1)(i)("trndtlSvcTaxPercent")
            dr2("odrdtlSvcTaxAmt") = ds.Tables(1)(i)("trndtlSvcTaxAmt")

            dr2("odrdtlClassificationCode") = ds.Tables(1)(i)("trndtlClassificationCode")

            _dtOdrDtl.Rows.Add(dr2)

        Next

        LVRefresh()

    End Sub

    ''' <summary>
    ''' Deletes the hold file in the registry's WorkFolder only when the order grid has no lines; a
    ''' missing folder setting, a missing file or any existing line makes it do nothing, and on
    ''' success the button caption returns to "Hold Bill".
    ''' </summary>
    Public Sub HoldBillClear()
        Dim sPath As String = mdRegistry.mdRegGetLocalMachineString("WorkFolder", "")
        If sPath = "" Then
            Return
        End If

        Dim sFilePath As String = sPath & "\" & "Hold_dtOdrDtl.txt"
        If Not File.Exists(sFilePath) Then
            Return
        End If

        If _dtOdrDtl.Rows.Count > 0 Then
            Return
        End If

        _dtOdrDtl.Clear()
        If _clsGelato IsNot Nothing Then
            _clsGelato.DeleteCls()
        End If
        File.Delete(sFilePath)
        btHoldBill.Text = "Hold Bill"

    End Sub

    Private Sub lbCst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbCst.Click
        DoCust()
    End Sub

    Private Sub dgOrder_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgOrder.CellBeginEdit
        ' Rows flagged by CheckReadOnlyRow cannot be edited in any column.
        If CheckReadOnlyRow() Then
            e.Cancel = True
            Return
        End If

        ' Price edits need the LevelCanModifySellingPrice bit; the old price is kept in
        ' _decActualUnitAmt for CellEndEdit to pass to DoEditPrice.
        If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlPrice" Then
            If (mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanModifySellingPrice) = 0 Then
                e.Cancel = True
                Return
            End If
            _decActualUnitAmt = CDec(dgOrder.Rows(e.RowIndex).Cells("odrdtlPrice").Value)
            Return
        End If

        If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlQty" Then
            ' Quantity edits are blocked only when all four hold: the key code differs from the
            ' listed value, start-up type is not eyewear, the AdvancePromotion module bit is set
            ' and combining order items is off. Otherwise the old quantity is kept in
            ' _decActualQty.
            If clsKeyCode.GetKeyCode() <> "pKhG54" AndAlso mdConst.gStartUpType <> mdConst.enumStartUpType.POS_Eyewear AndAlso (mdConst.gModuleType And mdConst.enumModuleType.AdvancePromotion) <> 0 AndAlso Not mdConst.gbCombineOrderItem Then
                e.Cancel = True
                Return
            End If
            _decActualQty = CDec(dgOrder.Rows(e.RowIndex).Cells("odrdtlQty").Value)
            Return
        End If

        ' Item-name edits need the LevelCanEditItemName bit; other columns fall through to the
        ' grid's own settings.
        If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlDisp" AndAlso (mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanEditItemName) = 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgOrder_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgOrder.CellDoubleClick
        ' Header clicks report index -1 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        If dgOrder.SelectedRows.Count = 0 OrElse CheckReadOnlyRow() Then Return

        If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlSSTCode" Then
            DoEditGSTCode(e.RowIndex)
            Return
        End If

        If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlUnitName" Then
            DoEditUom(CInt(dgOrder.Rows(e.RowIndex).Cells("stoitmid").Value), e.RowIndex)
            Return
        End If

        ' Renaming through the dialog happens only when the AllowChangeItemName setting is "2" and
        ' the user has the edit right; the trimmed name goes to both the display and Desp1 columns
        ' so they stay in step.
        If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlDisp" AndAlso mdRegistry.mdRegGetLocalMachineString("AllowChangeItemName", "0") = "2" AndAlso (mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanEditItemName) <> 0 Then
            Dim sItemName As String = CStr(dgOrder.Rows(e.RowIndex).Cells("odrdtlDisp").Value)
            Dim dlg As New dlgVoidReasonInput
            dlg._bIsChangeItemName = True
            dlg.txtReason.Text = sItemName
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                dgOrder.Rows(e.RowIndex).Cells("odrdtlDisp").Value = Trim(dlg.txtReason.Text)
                dgOrder.Rows(e.RowIndex).Cells("odrdtlDesp1").Value = Trim(dlg.txtReason.Text)
            End If
        End If
    End Sub

    Private Sub dgOrder_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgOrder.CellEndEdit
        ' _bLVDirtyRow holds the row index plus one, so 0 means no pending edit; editing row 0
        ' stores 1 and nRow becomes 0.
        If _bLVDirtyRow > 0 Then
            Dim nRow As Integer = _bLVDirtyRow - 1
            If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlQty" Then
                Dim decQty As Decimal = CDec(dgOrder.Rows(nRow).Cells("odrdtlQty").Value)
                DoEditQty(decQty, False, _decActualQty, nRow)
            ElseIf dgOrder.Columns(e.ColumnIndex).Name = "odrdtlPrice" Then
                Dim decPrice As Decimal = CDec(dgOrder.Rows(nRow).Cells("odrdtlPrice").Value)
                DoEditPrice(_decActualUnitAmt, decPrice, nRow)
            ElseIf dgOrder.Columns(e.ColumnIndex).Name = "odrdtlDisp" Then
                ' Desp1 is updated from the edited display text, as the double-click rename does.
                dgOrder.Rows(nRow).Cells("odrdtlDesp1").Value = dgOrder.Rows(nRow).Cells("odrdtlDisp").Value
            End If
            ' The flag is cleared so the same edit is not handled twice, and focus returns to the
            ' barcode box.
            txtBarcode.Focus()
            _bLVDirtyRow = 0
        End If
    End Sub

    Private Sub dgOrder_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgOrder.CellValidating
        ' Runs only while a cell editor is open; plain cell changes without editing are ignored.
        If dgOrder.EditingControl Is Nothing Then Return

        If CheckReadOnlyRow() Then
            e.Cancel = True
            Return
        End If

        If dgOrder.Columns(dgOrder.CurrentCell.ColumnIndex).Name = "odrdtlQty" Then
            _bLVDirtyRow = dgOrder.CurrentCell.RowIndex + 1
            ' Text of 12 or more characters is replaced before it is committed: quantity becomes
            ' "1" and price "0".
            If dgOrder.EditingControl.Text.Length >= 12 Then
                dgOrder.EditingControl.Text = "1"
                Return
            End If
            ' A quantity that evaluates to zero is turned into "1", so DoEditQty never receives
            ' zero from this path.
            If mdUtil.mdVal(dgOrder.EditingControl.Text) = 0 Then
                dgOrder.EditingControl.Text = "1"
                Return
            End If
        ElseIf dgOrder.Columns(dgOrder.CurrentCell.ColumnIndex).Name = "odrdtlPrice" Then
            _bLVDirtyRow = dgOrder.CurrentCell.RowIndex + 1
            If dgOrder.EditingControl.Text.Length >= 12 Then
                dgOrder.EditingControl.Text = "0"
                Return
            End If
            If CDec(mdUtil.mdVal(dgOrder.EditingControl.Text)) = 0D Then
                dgOrder.EditingControl.Text = "0"
                Return
            End If
        ElseIf dgOrder.Columns(dgOrder.CurrentCell.ColumnIndex).Name = "odrdtlDisp" Then
            _bLVDirtyRow = dgOrder.CurrentCell.RowIndex + 1
        End If
    End Sub

    Private Sub txtRefNo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRefNo.TextChanged
        ' Keeps the reference number in the transaction header row in step with the text box,
        ' trimmed.
        _dtTrnHdr.Rows(0)("trnhdrRefNo") = txtRefNo.Text.Trim
    End Sub

    Public Sub DoKnockOffInv()
        Dim frm As New frmKnockOffList
        frm.ShowDialog(Me)
    End Sub

    Private Sub tmCst_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmCst.Tick
        ' The timer is stopped first so the customer dialog opens once for each time the timer is
        ' started.
        tmCst.Stop()
        btCstDlg.PerformClick()
    End Sub

    Private Sub btStoItmInfo_ClickButtonArea(ByVal sender As Object, ByVal e As EventArgs) Handles btStoItmInfo.ClickButtonArea
        Dim dlg As New dlgStoItmHistoryInfo
        ' The header's cstid must hold a value, since CInt is applied directly.
        dlg._nCstid = CInt(_dtOdrHdr.Rows(0)("cstid"))
        dlg._bIsHdrRoom = False
        dlg._nFormType = dlgStoItmHistoryInfo.enumFormType.Sales
        ' Item id 0 is passed when no grid row is selected.
        If dgOrder.SelectedRows.Count = 0 Then
            dlg._nStoitmid = 0
        Else
            dlg._nStoitmid = CInt(dgOrder.CurrentRow.Cells("stoitmid").Value)
        End If
        dlg.ShowDialog(Me)
    End Sub

    Private Sub dgOrder_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles dgOrder.ColumnWidthChanged
        ' Nothing is saved while _bInit is False.
        If Not _bInit Then Return

        Dim sWidth As String = ""
        ' Only displayed columns are saved, as comma-separated name:width pairs such as
        ' "odrdtlDisp:200,odrdtlQty:60".
        For i As Integer = 0 To dgOrder.Columns.Count - 1
            If dgOrder.Columns(i).Displayed Then
                If sWidth <> "" Then
                    sWidth &= ","
                End If
                sWidth = sWidth & dgOrder.Columns(i).Name & ":" & CStr(dgOrder.Columns(i).Width)
            End If
        Next
        mdRegistry.mdRegSetString("RetailGridViewWidth", sWidth)
    End Sub

End Class

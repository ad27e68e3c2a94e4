''' <summary>
''' Moves stock from one stock item (_nstoidRef, of department _szKtnName, _decQtyTo in stock) to
''' another stock item, of any department: the quantity leaves the first (StoTransSrc) and enters
''' the second (StoTransDst) at the first item's average cost.
''' </summary>
Public Class dlgStockTransfer

    Public _nstoidRef As Integer = 0
    ''' <summary>
    ''' These three fields are display only. The transfer reads the source's department and cost
    ''' from the database, not from them.
    ''' </summary>
    Public _szItmName As String = ""
    Public _szKtnName As String = ""
    Public _decQtyTo As Decimal = 0

    ''' <summary>
    ''' _dtKtn feeds cbKtn with the active departments of the branch; _dtItm feeds cbItm with the
    ''' items of the chosen department.
    ''' </summary>
    Private _dtKtn As New DataTable
    Private _dtItm As New DataTable
    ''' <summary>
    ''' Stays False while Load binds cbKtn. Setting DataSource raises SelectedIndexChanged before
    ''' ValueMember is set, when SelectedValue is not yet a ktnid, so items must not load then.
    ''' </summary>
    Private _bInit As Boolean = False

    Private Sub dlgStockTransfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgStockTransfer))

        txtItmName.Text = _szItmName
        txtKtnName.Text = _szKtnName
        ' Shows up to four decimals without trailing zeros, so 12.5 shows as "12.5" and 3 shows as
        ' "3".
        txtQtyStock.Text = _decQtyTo.ToString("##0.####")

        mdSQLFillParam(" SELECT ktnid, ktnName FROM TKitchen WHERE ktnActive=1 AND bchid=@bchid ORDER BY ktnIndex ", _dtKtn, "@bchid", gnBchid)
        cbKtn.DataSource = _dtKtn
        cbKtn.DisplayMember = "ktnName"
        cbKtn.ValueMember = "ktnid"
        _bInit = True
        ' One explicit load after binding, for the department that is selected first.
        LoadItem()
    End Sub

    Private Sub cbKtn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbKtn.SelectedIndexChanged
        If _bInit Then LoadItem()
    End Sub

    Private Sub LoadItem()
        ' A fresh table each time, so items of the previous department do not remain. With no
        ' department selected the list stays empty and OK refuses for lack of an item.
        _dtItm = New DataTable
        If cbKtn.SelectedValue IsNot Nothing Then
            ' stoitmid<>@ref leaves the source out even when its own department is chosen, so an
            ' item cannot be moved onto itself.
            mdSQLFillParam(" SELECT stoitmid, stoitmName FROM TStoItmAcc WHERE stoitmActive=1 AND ktnid=@ktnid AND bchid=@bchid AND stoitmid<>@ref ORDER BY stoitmName ", _dtItm, "@ktnid", CInt(cbKtn.SelectedValue), "@bchid", gnBchid, "@ref", _nstoidRef)
        End If
        cbItm.DataSource = _dtItm
        cbItm.DisplayMember = "stoitmName"
        cbItm.ValueMember = "stoitmid"
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If cbItm.SelectedValue Is Nothing Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "ItemCannotEmpty", "Item cannot empty."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim decQty As Decimal = CDec(mdUtil.mdVal(txtQty.Text))
        ' Text that mdVal reads as 0 or less is refused here, before any database work.
        If decQty <= 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "QtyCannotEmpty", "Qty cannot empty."), MsgBoxStyle.Exclamation)
            txtQty.Focus()
            Exit Sub
        End If
        Dim nDstid As Integer = CInt(cbItm.SelectedValue)
        Dim nDstKtn As Integer = CInt(cbKtn.SelectedValue)

        Dim dt As New DataTable
        ' The LEFT JOIN with ISNULL gives a cost of 0 when the item has no TStoItmMvg row. If the
        ' source item itself is not found, OK returns without a message.
        mdSQLFillParam(" SELECT a.ktnid, ISNULL(b.stoitmMvAvg,0) as stoitmMvAvg FROM TStoItmAcc as a LEFT JOIN TStoItmMvg as b ON a.stoitmid=b.stoitmid AND a.bchid=b.bchid WHERE a.stoitmid=@ref AND a.bchid=@bchid", dt, "@ref", _nstoidRef, "@bchid", gnBchid)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim nSrcKtn As Integer = CInt(mdUtil.mdVal(dt.Rows(0)("ktnid")))
        Dim decCost As Decimal = CDec(mdUtil.mdVal(dt.Rows(0)("stoitmMvAvg")))

        Dim szSQL As String = ""
        szSQL &= " declare @docUserNameid int " & vbCrLf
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
        szSQL &= " begin transaction " & vbCrLf
        ' Appends the text that fills @docUserNameid from the @user parameter. Both legs below
        ' pass that variable as the user.
        clsDBExec.SQLGetDocName(szSQL, "@docUserNameid", "@user", True)

        ' InsertStoTrans is given the name "@stoitmid", so this variable must be switched before
        ' each call: first to the source, then to @dst.
        szSQL &= " SET @stoitmid=@ref" & vbCrLf
        ' The next StoTrans id is computed here in the client and put into the batch as a literal.
        szSQL &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
        ' Source leg: minus the quantity in the source department. Moving 5 at an average of 2.40
        ' writes -5 at 2.40 here and +5 at 2.40 below, so the value leaving equals the value
        ' arriving.
        clsStoTrans.InsertStoTrans(szSQL, False, False, gCalCostType, enumStoTransType.StoTransSrc, "GETDATE()", -decQty, decCost, 1D, nSrcKtn, 0, 0, 0, "@stoitmid", 0, 0, 0, 0, 0, 0, 0, "@docUserNameid", gnBchid)

        szSQL &= " SET @stoitmid=@dst" & vbCrLf
        szSQL &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
        clsStoTrans.InsertStoTrans(szSQL, True, False, gCalCostType, enumStoTransType.StoTransDst, "GETDATE()", decQty, decCost, 1D, nDstKtn, 0, 0, 0, "@stoitmid", 0, 0, 0, 0, 0, 0, 0, "@docUserNameid", gnBchid)

        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " SELECT 1 " & vbCrLf

        mdUtil.mdWait(True)
        ' @user, @ref and @dst are bound only here, as parameters of the whole batch.
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, "@user", glUsrName, "@ref", _nstoidRef, "@dst", nDstid)
        mdUtil.mdWait(False)
        ' Only exactly 1 counts as saved. Anything else keeps the dialog open.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) = 1 Then
            clsCommon.DoSyncNow()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

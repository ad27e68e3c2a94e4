' Records a receipt of stock for one item from a supplier. On load, one batch reads the item row,
' the item's summed transaction quantity and the active suppliers. On OK, Save checks the quantity
' and the supplier, then builds a single T-SQL batch. That batch checks the item's row version,
' recomputes the moving average cost, and then, inside a transaction, inserts a receipt
' transaction and updates the average. Callers must set _nId and _nKtnId before showing the
' dialog, because both the load and the save use them.
Imports System.Windows.Forms
Imports System.Data

Public Class dlgStoRecv
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' The dialog closes only when Save returns True, so after a validation or database failure
        ' it stays open for correction.
        If Save() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    'run on form load 
    Private Sub dlgStoRecv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "StoRecv"
        Call mdUtil.mdEventLogging(Me, True)
        Call DispDetail()
    End Sub
    ''' <summary>
    ''' Item id used by both queries; after a successful save it is overwritten with the id the
    ''' batch returns.
    ''' </summary>
    Public _nId As Integer = 0
    Public _nKtnId As Integer = 0
    ''' <summary>
    ''' Row version captured at load as a bigint; Save compares it with stoitmRowVer to detect
    ''' changes made since the dialog opened.
    ''' </summary>
    Public _nRowVer As Long = 0
    ''' <summary>
    ''' Copy of the supplier rows, kept so Save can map the combo text back to an id.
    ''' </summary>
    Private _dtSpr As System.Data.DataTable
    ''' <summary>
    ''' Three result sets in one round trip: the item row, its transaction quantity total (ISNULL
    ''' gives 0 when there are none), and the suppliers with cstsprIsCst=0 ordered by name.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim sSQL As String = ""
        Dim dsTmp As New DataSet
        Dim dtTmp As New DataTable
        Dim c As Integer = 0

        sSQL = " Select *,  CAST(stoitmRowVer AS bigint) as stoitmRowVer64  from TStoItmAcc where stoitmid=" & _nId & "; "
        sSQL = sSQL & " Select ISNull(SUM(StoTransQty),0) From TStoTrans Where stoitmid=" & _nId & "; "
        sSQL = sSQL & " SELECT  cstsprName,cstsprid FROM  TCstSpr where cstsprIsCst=0 and cstsprActive=1 order by cstsprName; "

        Call mdSqlComm.mdSQLFillData(sSQL, dsTmp, False, Nothing)
        dtTmp.Merge(dsTmp.Tables(0))
        ' Rows(0) throws if no item matches _nId.
        Dim dr As DataRow = dtTmp.Rows(0)


        _nRowVer = dr("stoitmRowVer64")

        txtName.Text = dr("stoitmName")

        ' Shows up to four decimals without trailing zeros, so 12.5 displays as "12.5".
        txtQtyStock.Text = CType(dsTmp.Tables(1)(0)(0), Decimal).ToString("##0.####")

        txtPrice.Text = CType(dr("stoitmCostPrice"), Decimal).ToString("#,##0.00##;-#,##0.00##")

        Dim dtSpr As System.Data.DataTable
        dtSpr = dsTmp.Tables(2)

        _dtSpr = New System.Data.DataTable
        _dtSpr.Merge(dtSpr)

        ' Only names are added to the combo; Save finds ids by name, so the first of any duplicate
        ' names wins.
        For c = 0 To dtSpr.Rows.Count - 1
            cbSpr.Items.Add(dtSpr.Rows(c)("cstsprName"))
        Next

        Return True
    End Function
    Private Function Save() As Boolean
        Dim nSprid As Integer = 0
        Dim sSQL As String = ""
        Dim sRet As Object
        Dim c As Integer = 0

        Save = False
        ' A received quantity that evaluates to zero is rejected.
        If mdVal(txtQtyRecv.Text) = 0 Then
            MsgBox(mdGetLangString(Me.Name, "QtyCannotEmpty", ""), MsgBoxStyle.Exclamation)
            Exit Function
        End If

        If cbSpr.Text = "" Then
            MsgBox(mdGetLangString(Me.Name, "SupplierCannotEmpty", "Supplier Cannot Empty"), MsgBoxStyle.Exclamation)
            Exit Function
        End If

        ' Exact match against the loaded names; text that matches no supplier leaves nSprid at 0,
        ' which is rejected below.
        For c = 0 To _dtSpr.Rows.Count - 1
            If _dtSpr.Rows(c)("cstsprName") = cbSpr.Text Then
                nSprid = _dtSpr.Rows(c)("cstsprid")
                Exit For
            End If
        Next
        If nSprid = 0 Then
            MsgBox(mdGetLangString(Me.Name, "SupplierCannotEmpty", "Supplier Error"), MsgBoxStyle.Exclamation)
            Exit Function
        End If

        sSQL = ""
        Call mdUtil.mdWait(True)

        sSQL = sSQL & " declare @stoitmMvAvg money " & vbCrLf
        sSQL = sSQL & " declare @NewstoitmMvAvg money " & vbCrLf

        sSQL = sSQL & " declare @stoitmid int " & vbCrLf
        sSQL = sSQL & " declare @QtyLeft float " & vbCrLf
        sSQL = sSQL & " declare @QtyTotal float " & vbCrLf
        sSQL = sSQL & " declare @Count int " & vbCrLf

        sSQL = sSQL & " declare @StoTransid int " & vbCrLf

        sSQL = sSQL & " declare @type int " & vbCrLf

        sSQL = sSQL & " declare @sprid int " & vbCrLf

        sSQL = sSQL & " declare @docUserNameid int " & vbCrLf

        sSQL = sSQL & " select @sprid= " & nSprid & vbCrLf

        sSQL = sSQL & " select @stoitmid= " & _nId & vbCrLf

        ' If no row still carries the captured version, the batch returns the localized message
        ' and stops before the transaction; Save then shows that text.
        sSQL = sSQL & " select @Count=(Select count(*) From TStoItmAcc Where stoitmRowVer=" & _nRowVer & ") " & vbCrLf
        sSQL = sSQL & " if @Count=0 BEGIN select N'" & mdSQLMkStr(mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf

        sSQL = sSQL & " select @stoitmMvAvg=(Select stoitmMvAvg From TStoItmMvg Where stoitmid=@stoitmid) " & vbCrLf

        sSQL = sSQL & " select @QtyLeft=(Select SUM(StoTransQty) From TStoTrans Where stoitmid=@stoitmid) " & vbCrLf
        ' Negative stock counts as zero. Example: average 10, 20 left, receiving 5 at 16 gives
        ' (10*20 + 80)/25 = 11.2.
        sSQL = sSQL & " if @QtyLeft<0 BEGIN select @QtyLeft=0 END " & vbCrLf
        sSQL = sSQL & " select @QtyTotal=(@QtyLeft+" & mdVal(txtQtyRecv.Text) & ")"
        sSQL = sSQL & " select @NewstoitmMvAvg=(((@stoitmMvAvg*@QtyLeft)+(" & mdVal(txtQtyRecv.Text) * mdVal(txtPrice.Text) & "))/@QtyTotal)"

        sSQL = sSQL & " select @type=" & 5

        sSQL = sSQL & " begin transaction " & vbCrLf

        Call clsDBExec.SQLGetDocName(sSQL, "@docUserNameid", glUsrName, False)
        sSQL = sSQL & " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf

        sSQL = sSQL & " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,stotransSprid,bchid)  " & vbCrLf 'stotransSprid ,sprid
        sSQL = sSQL & " VALUES (@StoTransid," & mdVal(txtQtyRecv.Text) & ", " & mdVal(txtPrice.Text) & " ,@stoitmid,0, 0, 0, 0,@type,0,GetDate()," & _nKtnId & ",@docUserNameid,@sprid ," & gnBchid & ") " & vbCrLf 'stotransSprid ,sprid

        ' A NULL old average (no TStoItmMvg row) makes the new average NULL, so NULL>0 skips the
        ' update.
        sSQL = sSQL & " if @NewstoitmMvAvg>0 BEGIN " & vbCrLf
        Call mdSqlTSql.mdSQLTransSet(sSQL, "TStoItmMvg", "stoitmMvAvg=@NewstoitmMvAvg,stoitmCostPrice=" & mdVal(txtPrice.Text), "stoitmid=@stoitmid")
        sSQL = sSQL & " END " & vbCrLf

        sSQL = sSQL & " COMMIT TRANSACTION " & vbCrLf

        ' The item id is the success signal; any other result, such as the version message, is
        ' shown as an error.
        sSQL = sSQL & " Select @stoitmid " & vbCrLf

        sRet = mdSQLTransEndRet(sSQL, False)
        If TypeOf (sRet) Is Integer Then
            _nId = sRet
        Else
            MsgBox(sRet, MsgBoxStyle.Exclamation)
            Call mdUtil.mdWait(False)
            Exit Function
        End If

        Save = True

        Call mdUtil.mdWait(False)
    End Function

End Class

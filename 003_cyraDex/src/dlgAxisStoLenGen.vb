' A dialog that creates lens stock items from one chosen base item, and deletes them again. The
' user picks the base item and sets SPH and CYL ranges and signs. btGenerate_Click then fills
' _dtList with one name and code per combination of values, stepping by 25. OK runs Save, which
' inserts each row as a new TStoItmAcc record with the base item's settings, one transaction per
' row. Delete runs DeleteLens, which removes items with those codes that have no stock
' transactions. Both depend on Load having set up _dtList and on Generate having filled it.
Imports DevExpress.XtraEditors.Controls

Public Class dlgAxisStoLenGen
    ''' <summary>
    ''' Grid source with Name and stoitmCode columns. btGenerate_Click fills it, and Save and
    ''' DeleteLens walk it row by row.
    ''' </summary>
    Dim _dtList As New DataTable
    ''' <summary>
    ''' Branch id, copied from gnBchid at load. It scopes every item query, and the value 9999
    ''' switches Save and DeleteLens to their multi-branch paths.
    ''' </summary>
    Dim _nBchid As Integer
    ''' <summary>
    ''' Filled only when gnBchid is 9999 and otherwise left as Nothing. Every read of it sits behind
    ''' the same 9999 check.
    ''' </summary>
    Dim _dtGrpEdit As DataTable
    ''' <summary>
    ''' Longest base item code offered in the lookup, set to 5 or 7 at load.
    ''' </summary>
    Dim _nCodeLength As Integer = 5

    ''' <summary>
    ''' Handles the same Load event as dlgAxisStoLenGen_Load. Both set the caption and call
    ''' mdEventLogging.
    ''' </summary>
    Private Sub dlgDBManage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "DB Manage"
        mdEventLogging(Me, True)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' The dialog closes only when Save returns True. Each row is committed on its own, so
        ' after a mid-batch failure the rows saved before it stay in the database and the dialog
        ' stays open.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgAxisStoLenGen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Lens Generate"
        mdEventLogging(Me, True)

        ' For 9999, the branch ids come from TBchInfo so that Save can insert a copy of each item
        ' into every listed branch.
        If gnBchid = 9999 Then
            Dim strSql As String
            strSql = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable
            mdSQLFillData(strSql, _dtGrpEdit)
        End If
        _nBchid = gnBchid

        ' Must run only once. Adding a column name that already exists to a DataTable throws.
        InitListItem()

        cbSPHSign.Properties.Items.Add("+")
        cbSPHSign.Properties.Items.Add("-")
        cbSPHSign.SelectedIndex = 1

        cbCYLSign.Properties.Items.Add("+")
        cbCYLSign.Properties.Items.Add("-")
        cbCYLSign.SelectedIndex = 1

        pbProgress.Visible = False


        Dim dsItemList As New DataSet
        ' The code length limit depends on the key code. Base items whose codes are longer than
        ' the limit are not offered in the lookup.
        If clsKeyCode.GetKeyCode() = "pKhG54" Then
            _nCodeLength = 5
        Else
            _nCodeLength = 7
        End If
        ' Only active items of this branch with ktnOpen=1 are listed. stoitmid is the ValueMember,
        ' so EditValue holds the id that Generate, Save and DeleteLens put into their queries.
        mdSQLFillData(" Select stoitmid,stoitmCode,stoitmName,stoitmCatName from VStoItmAcc where  LEN(stoitmCode)<=" & _nCodeLength & " and stoitmActive=1 and ktnOpen=1 and bchid=" & _nBchid & "; ", dsItemList)
        sluStoitm.Properties.DataSource = dsItemList.Tables(0)
        sluStoitm.Properties.ValueMember = "stoitmid"
        sluStoitm.Properties.DisplayMember = "stoitmName"
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCode", "Item Code", True)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmName", "Item Name", True)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCatName", "Brand", True)

    End Sub

    Private Sub InitListItem()
        _dtList.Columns.Add("Name", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
    End Sub

    Private Sub btGenerate_Click(sender As Object, e As EventArgs) Handles btGenerate.Click
        Dim nFrom As Integer
        Dim nTo As Integer
        Dim nFrom1 As Integer
        Dim nTo1 As Integer

        ' Clearing first makes a new generation replace the list rather than add to it. Clear
        ' keeps the columns. If the item or any range box is empty, the list stays empty.
        _dtList.Clear()
        If Not sluStoitm.EditValue Is Nothing Then
            If txtSPHPFrom.Text.Trim <> "" Then
                If txtSPHPTo.Text.Trim <> "" Then
                    If txtCYLPFrom.Text.Trim <> "" Then
                        If txtCYLPTo.Text.Trim <> "" Then
                            ' Each bound is parsed with mdVal. The ranges are inclusive and step
                            ' by 25: SPH 0 to 100 with CYL 0 to 50 gives x = 0, 25, 50, 75, 100
                            ' and y = 0, 25, 50, so 15 rows. When From is greater than To the
                            ' loops run zero times.
                            nFrom = mdVal(txtSPHPFrom.Text)
                            nTo = mdVal(txtSPHPTo.Text)
                            nFrom1 = mdVal(txtCYLPFrom.Text)
                            nTo1 = mdVal(txtCYLPTo.Text)

                            Dim dtItem As New DataTable
                            Dim dtBrand As New DataTable
                            Dim dr As DataRow


                            Dim strCode As String

                            ' Re-reads the base item's code. Rows(0) expects the item to exist in
                            ' this branch.
                            mdSQLFillData(" Select stoitmCode  from VStoItmAcc where stoitmid=" & sluStoitm.EditValue & " and bchid=" & _nBchid & "; ", dtItem)
                            dr = dtItem.Rows(0)
                            ' The suffix is sign, four digits, sign, three digits, so 9
                            ' characters. A 75-character code is cut to 71, giving 71 + 9 = 80.
                            ' Only the shorter codes are trimmed.
                            If Len(dr("stoitmCode")) + 9 > 80 Then
                                strCode = Mid(dr("stoitmCode"), 1, 71)
                            Else
                                strCode = Trim(dr("stoitmCode"))
                            End If

                            Dim row As DataRow
                            Dim x As Integer
                            Dim y As Integer
                            ' A range that is not a multiple of 25 keeps its start offset: SPH 10
                            ' to 60 gives 10, 35, 60.
                            For x = nFrom To nTo Step 25
                                For y = nFrom1 To nTo1 Step 25
                                    row = _dtList.NewRow
                                    ' The name uses " " and the chosen sign, and the code uses the sign alone. With x=125 and
                                    ' y=50 the code is e.g. "ABC-0125-050". Save checks the name
                                    ' and code pair for duplicates, but DeleteLens matches on code
                                    ' only.
                                    row("Name") = sluStoitm.Text & " " & cbSPHSign.Text & x.ToString("0000") & " " & cbCYLSign.Text & y.ToString("000")
                                    row("stoitmCode") = strCode & cbSPHSign.Text & x.ToString("0000") & cbCYLSign.Text & y.ToString("000")
                                    _dtList.Rows.Add(row)
                                Next
                            Next
                        End If
                    End If
                End If
            End If
        End If



    End Sub

    Private Function Save() As Boolean
        Dim dsData As New DataSet
        Dim dtTransp As New DataTable
        Dim dr As DataRow
        Dim x As Integer
        Save = False

        ' Returns False with no message when no base item is chosen.
        If sluStoitm.EditValue Is Nothing Then
            Save = False
            Exit Function
        End If

        mdSQLFillData(" Select *,  CAST(stoitmRowVer AS bigint) as stoitmRowVer64  from VStoItmAcc where stoitmid=" & sluStoitm.EditValue & " and bchid=" & _nBchid & "; ", dsData)
        ' dr is the base item's row. Most columns of every new item are copied from it.
        dtTransp.Merge(dsData.Tables(0))
        dr = dtTransp.Rows(0)
        pbProgress.Visible = True
        ' The progress bar counts one step per row.
        pbProgress.Properties.Maximum = _dtList.Rows.Count
        pbProgress.Properties.Minimum = 0
        pbProgress.Properties.Step = 1
        pbProgress.Position = 0
        mdWait(True)
        For x = 0 To _dtList.Rows.Count - 1
            Me.Update()
            pbProgress.PerformStep()
            pbProgress.Update()

            Dim strCol As String
            Dim strVal As String
            Dim strField As String
            Dim strSql As String

            strCol = ""
            strVal = ""
            strField = ""

            strSql = ""
            strSql = strSql & " declare @stoitmid int " & vbCrLf
            strSql = strSql & " declare @Count int " & vbCrLf

            strSql = strSql & " begin transaction " & vbCrLf
            ' An exclusive application lock owned by the transaction serialises id allocation with
            ' any other batch that takes 'mutexStockItem'. It waits up to 10 seconds and is
            ' released at commit.
            strSql = strSql & " EXEC sp_getapplock @Resource = 'mutexStockItem',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " & vbCrLf

            ' Check stoitmName
            strSql = strSql & " select @Count=(Select count(*) From TStoItmAcc Where stoitmName='" & Replace(CStr(_dtList.Rows(x)("Name")), "'", "''") & "' AND stoitmCode='" & Replace(CStr(_dtList.Rows(x)("stoitmCode")), "'", "''") & "' AND bchid=" & _nBchid & ") " & vbCrLf
            ' A duplicate sets @stoitmid to -1 and skips the whole ELSE block, so that row is not
            ' inserted. The batch still commits and selects -1.
            strSql = strSql & " if @Count>0 BEGIN SET @stoitmid=-1 END ELSE BEGIN " & vbCrLf


            ' The new id is the branch's highest id below the cap, plus one. With a maximum of 120
            ' the new id is 121, and with no rows ISNULL gives 0 and the first id is 1.
            strSql = strSql & " select @stoitmid=(ISNULL((Select max(stoitmid) From TStoItmAcc where bchid=" & _nBchid & " AND stoitmid<CAST(0x7FFFFBFF as int)),0)) " & vbCrLf
            strSql = strSql & " select @stoitmid=@stoitmid + 1 " & vbCrLf

            strCol = ""
            strVal = ""
            strField = ""
            ' The calls with a trailing True pass SQL expressions, such as @stoitmid, null and
            ' GETDATE(), rather than values taken from the list or the base row.
            mdDBInstString(strCol, strVal, "stoitmid", "@stoitmid", strField, True)
            ' The generated name fills both stoitmName and stoitmRcpName. The kitchen name,
            ' barcode and PLU are left blank, while colours and the sync flag are set to 0.
            mdDBInstString(strCol, strVal, "stoitmName", _dtList.Rows(x)("Name"), strField)
            mdDBInstString(strCol, strVal, "stoitmRcpName", _dtList.Rows(x)("Name"), strField)
            mdDBInstString(strCol, strVal, "stoitmKtnName", "", strField)
            mdDBInstString(strCol, strVal, "stoitmCode", _dtList.Rows(x)("stoitmCode"), strField)
            mdDBInstString(strCol, strVal, "stoitmBarCode", "", strField)
            mdDBInstString(strCol, strVal, "stoitmPLU", "", strField)
            mdDBInstString(strCol, strVal, "stoitmCommission", dr("stoitmCommission"), strField)
            mdDBInstString(strCol, strVal, "stoitmTypeCommissionPercent", dr("stoitmTypeCommissionPercent"), strField)
            mdDBInstString(strCol, strVal, "stoitmCommission2", dr("stoitmCommission2"), strField)
            mdDBInstString(strCol, strVal, "stoitmTypeCommissionPercent2", dr("stoitmTypeCommissionPercent2"), strField)
            mdDBInstString(strCol, strVal, "stoitmCommission3", dr("stoitmCommission3"), strField)
            mdDBInstString(strCol, strVal, "stoitmTypeCommissionPercent3", dr("stoitmTypeCommissionPercent3"), strField)
            mdDBInstString(strCol, strVal, "stoitmPmtCommission", dr("stoitmPmtCommission"), strField)
            mdDBInstString(strCol, strVal, "stoitmTypePmtCommPercent", dr("stoitmTypePmtCommPercent"), strField)
            mdDBInstString(strCol, strVal, "stoitmPointPrice", dr("stoitmPointPrice"), strField)
            mdDBInstString(strCol, strVal, "stoitmTypePointPricePercent", dr("stoitmTypePointPricePercent"), strField)
            mdDBInstString(strCol, strVal, "stoitmSvcChg", dr("stoitmSvcChg"), strField)
            mdDBInstString(strCol, strVal, "stoitmGovTax", dr("stoitmGovTax"), strField)
            mdDBInstString(strCol, strVal, "stoitmHide", dr("stoitmHide"), strField)
            mdDBInstString(strCol, strVal, "stoitmCanSell", dr("stoitmCanSell"), strField)
            mdDBInstString(strCol, strVal, "stoitmCanPrint", dr("stoitmCanPrint"), strField)
            mdDBInstString(strCol, strVal, "stoitmActive", dr("stoitmActive"), strField)
            mdDBInstString(strCol, strVal, "stoitmBackColor", 0, strField)
            mdDBInstString(strCol, strVal, "stoitmForeColor", 0, strField)
            mdDBInstString(strCol, strVal, "cstsprid", dr("cstsprid"), strField)
            mdDBInstString(strCol, strVal, "itmtypeid", dr("itmtypeid"), strField)
            mdDBInstString(strCol, strVal, "itmgrpid", dr("itmgrpid"), strField)

            mdDBInstString(strCol, strVal, "stoitmMemo", dr("stoitmMemo"), strField)
            mdDBInstString(strCol, strVal, "stoitmMemo1", dr("stoitmMemo1"), strField)
            ' Nullable columns from the base row are written as the SQL null expression when they
            ' hold DBNull. The same pattern is used for the order quantity, prices and
            ' stocommlvlid.
            If dr("stoitmReOrder") Is DBNull.Value Then
                mdDBInstString(strCol, strVal, "stoitmReOrder", "null", strField, True)
            Else
                mdDBInstString(strCol, strVal, "stoitmReOrder", dr("stoitmReOrder"), strField)
            End If

            If dr("stoitmOrderQty") Is DBNull.Value Then
                mdDBInstString(strCol, strVal, "stoitmOrderQty", "null", strField, True)
            Else
                mdDBInstString(strCol, strVal, "stoitmOrderQty", dr("stoitmOrderQty"), strField)
            End If

            If dr("stoitmPrice") Is DBNull.Value Then
                mdDBInstString(strCol, strVal, "stoitmPrice", "null", strField, True)
            Else
                mdDBInstString(strCol, strVal, "stoitmPrice", dr("stoitmPrice"), strField)
            End If

            If dr("stoitmMinPrice") Is DBNull.Value Then
                mdDBInstString(strCol, strVal, "stoitmMinPrice", "null", strField, True)
            Else
                mdDBInstString(strCol, strVal, "stoitmMinPrice", dr("stoitmMinPrice"), strField)
            End If

            mdDBInstString(strCol, strVal, "stoitmCatid", dr("stoitmCatid"), strField)
            mdDBInstString(strCol, strVal, "stoitmUnitID", dr("stoitmUnitID"), strField)
            mdDBInstString(strCol, strVal, "stoitmSyncFlag", 0, strField)
            mdDBInstString(strCol, strVal, "stoitmType", dr("stoitmType"), strField)
            mdDBInstString(strCol, strVal, "ktnid", dr("ktnid"), strField)
            mdDBInstString(strCol, strVal, "stoitmCostPrice", dr("stoitmCostPrice"), strField)
            mdDBInstString(strCol, strVal, "stoitmMvAvg", dr("stoitmMvAvg"), strField)


            ' The creation date comes from the database server's clock.
            mdDBInstString(strCol, strVal, "stoitmCreateDate", "GETDATE()", strField, True)

            mdDBInstString(strCol, strVal, "stoitmGSTSpyid", dr("stoitmGSTSpyid"), strField)
            mdDBInstString(strCol, strVal, "stoitmGSTPchid", dr("stoitmGSTPchid"), strField)
            If dr("stocommlvlid") Is DBNull.Value Then
                mdDBInstString(strCol, strVal, "stocommlvlid", "null", strField, True)
            Else
                mdDBInstString(strCol, strVal, "stocommlvlid", dr("stocommlvlid"), strField)
            End If
            mdDBInstString(strCol, strVal, "stoitmPointRedeem", mdVal(dr("stoitmPointRedeem")), strField)
            mdDBInstString(strCol, strVal, "stoitmClassificationCode", dr("stoitmClassificationCode"), strField)
            If _nBchid = 9999 Then
                For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                    ' strCol and strVal are copied for each branch so that bchid is added once per
                    ' insert. Appending to the originals would add another bchid column on every
                    ' pass.
                    Dim strColBch As String = strCol
                    Dim strValBch As String = strVal
                    mdDBInstString(strColBch, strValBch, "bchid", _dtGrpEdit.Rows(i)("bchid"), "|")
                    mdSQLTransInsert(strSql, "TStoItmAcc", strColBch, strValBch)


                    ' Deleting before inserting leaves exactly one TStoItmMvg row per id and
                    ' branch, holding the base item's moving average and cost.
                    strSql = strSql & " DELETE FROM TStoItmMvg where stoitmid=@stoitmid AND bchid=" & _dtGrpEdit.Rows(i)("bchid") & vbCrLf
                    strSql = strSql & " Insert Into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid) "
                    strSql = strSql & " Values (@stoitmid," & dr("stoitmMvAvg") & "," & dr("stoitmCostPrice") & "," & _dtGrpEdit.Rows(i)("bchid") & ") ; " & vbCrLf
                Next
            Else
                ' For a single branch, bchid is added directly and one insert is made.
                mdDBInstString(strCol, strVal, "bchid", _nBchid, "|")
                mdSQLTransInsert(strSql, "TStoItmAcc", strCol, strVal)
                strSql = strSql & " DELETE FROM TStoItmMvg where stoitmid=@stoitmid AND bchid=" & _nBchid & vbCrLf
                strSql = strSql & " Insert Into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid) "
                strSql = strSql & " Values (@stoitmid," & dr("stoitmMvAvg") & "," & dr("stoitmCostPrice") & "," & _nBchid & ") ; " & vbCrLf

            End If

            ' Closes the ELSE block opened by the duplicate check.
            strSql = strSql & " END " & vbCrLf
            ' Only the last row's batch updates the change table for each branch and the TCommon
            ' catalog time and item counter. That happens once per save, and not at all if an
            ' earlier row fails.
            If x = _dtList.Rows.Count - 1 Then
                If _nBchid = 9999 Then
                    For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                        mdDBUpdateChangeTable(strSql, "TStoItmAcc", _dtGrpEdit.Rows(i)("bchid"))
                    Next
                End If

                strSql = strSql & " Update TCommon set comDateTime=GetDate() where comid=" & enCommon.comSynCatalog & " and bchid=" & gnBchid & vbCrLf
                strSql = strSql & " Update TCommon set comInt32=comInt32+1 where comid=" & enCommon.comCountItmCat & " and bchid=" & gnBchid & vbCrLf

            End If

            strSql = strSql & " COMMIT TRANSACTION " & vbCrLf
            strSql = strSql & " Select @stoitmid " & vbCrLf
            Dim ret As Object = mdSQLTransEndRet(strSql)
            ' An Integer result counts as success and triggers a sync. Anything else is shown as a
            ' message, and Save returns False with earlier rows already committed.
            If TypeOf ret Is Integer Then
                'OK Save
                clsCommon.DoSyncNow()
            Else
                MsgBox(ret, MsgBoxStyle.Exclamation)
                mdWait(False)
                Exit Function
            End If
        Next
        pbProgress.Visible = False
        Me.Update()
        MsgBox("Successful Save", MsgBoxStyle.Information)
        Save = True
        mdWait(False)
    End Function
    Private Function DeleteLens() As Boolean
        Dim dsData As New DataSet
        Dim dtStoitem As New DataTable

        Dim dr As DataRow
        Dim strSql As String = ""
        Dim x As Integer

        Dim deleted As Boolean = False
        Dim failed As Boolean = False

        DeleteLens = False
        If sluStoitm.EditValue Is Nothing Then
            DeleteLens = False
            Exit Function
        End If

        pbProgress.Visible = True
        pbProgress.Properties.Maximum = _dtList.Rows.Count
        pbProgress.Properties.Minimum = 0
        pbProgress.Properties.Step = 1
        pbProgress.Position = 0
        mdWait(True)


        For x = 0 To _dtList.Rows.Count - 1
            strSql = ""


            strSql = strSql & " declare @stoitmid int " & vbCrLf
            strSql = strSql & " declare @Count int " & vbCrLf
            strSql = strSql & " declare @delete int " & vbCrLf
            strSql = strSql & " SET @delete=0 " & vbCrLf
            strSql = strSql & " begin transaction " & vbCrLf

            Me.Update()
            pbProgress.PerformStep()
            pbProgress.Update()

            ' When no item has the code, ISNULL gives 0, and the @stoitmid>0 test then skips the
            ' row.
            strSql = strSql & " select @stoitmid=(ISNULL((Select stoitmid From TStoItmAcc where stoitmCode='" & Replace(CStr(_dtList.Rows(x)("stoitmCode")), "'", "''") & "' AND bchid=" & _nBchid & "),0)) " & vbCrLf
            ' Transactions are counted for the id in every branch, not only this one. Any stock
            ' movement keeps the item.
            strSql = strSql & " select @Count=(Select count(*) From TStoTrans Where stoitmid=@stoitmid) " & vbCrLf
            strSql = strSql & " IF @count=0 AND @stoitmid>0 BEGIN " & vbCrLf
            ' Outside 9999 these deletes are limited to this branch; for 9999 rows with this id in
            ' any branch are removed.
            strSql = strSql & " DELETE FROM TStoItmAcc WHERE stoitmid=@stoitmid " & If(_nBchid = 9999, "", " AND bchid=" & _nBchid) & vbCrLf
            strSql = strSql & " DELETE FROM TStoItmMvg WHERE stoitmid=@stoitmid " & If(_nBchid = 9999, "", " AND bchid=" & _nBchid) & vbCrLf
            strSql = strSql & " SET @delete=1 " & vbCrLf
            strSql = strSql & " END " & vbCrLf

            strSql = strSql & " COMMIT TRANSACTION " & vbCrLf
            strSql = strSql & " Select @delete " & vbCrLf
            Dim ret As Object = mdSQLTransEndRet(strSql)
            If TypeOf ret Is Integer Then
                ' A result of 0 means the item was missing or still in use. It is skipped without
                ' a message.
                If ret = 1 Then 'deleted 
                    deleted = True
                End If
            Else
                MsgBox(ret, MsgBoxStyle.Exclamation)
                failed = True
                ' Processing stops at the first failed batch, and deletions already committed
                ' stay.
                Exit For
            End If
        Next

        ' The final updates run whenever at least one item was deleted, even if a later batch
        ' failed. Their result is not checked.
        If deleted Then
            strSql = ""

            If _nBchid = 9999 Then
                For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                    mdDBUpdateChangeTable(strSql, "TStoItmAcc", _dtGrpEdit.Rows(i)("bchid"))
                Next
            End If

            strSql = strSql & " Update TCommon set comDateTime=GetDate() where comid=" & enCommon.comSynCatalog & " and bchid=" & gnBchid & vbCrLf
            strSql = strSql & " Update TCommon set comInt32=comInt32+1 where comid=" & enCommon.comCountItmCat & " and bchid=" & gnBchid & vbCrLf

            mdSQLTransEndRet(strSql)


        End If

        pbProgress.Visible = False
        Me.Update()
        ' On failure the error has already been shown, so DeleteLens returns False without the
        ' success message.
        If failed Then
            mdWait(False)
            Exit Function
        End If
        MsgBox("Successful Delete", MsgBoxStyle.Information)
        DeleteLens = True
        mdWait(False)
    End Function

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        ' Answering No leaves the dialog open and the records unchanged.
        If MsgBox("Are you sure to delete records? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Records") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The dialog closes with OK only when DeleteLens returns True.
        If DeleteLens() = False Then
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

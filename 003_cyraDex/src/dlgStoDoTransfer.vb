''' <summary>
''' Shows a pending stock delivery-order transfer from TDOTrnHdr and TDOTrnDtl, found by the
''' reference number the caller puts in _RefDocNo, and lets the user accept it into branch stock.
''' Load runs InitVal, InitListStyle, InitListItem, DispDetail and InitForm in that order.
''' DispDetail fills the shared fields _dtDoHdr, _dtDoDtl, _bVoid and _bAcceptBtn, which InitForm
''' and the save path read later. For the three branch transfer types, OK calls
''' SaveBranchesTransfer. That method first uses CheckStockItem to confirm every item has a
''' TStoItmAcc row for this branch. It then runs one batched T-SQL script that writes TStoIssHdr and
''' TStoIssDtl rows and stock transactions, and deletes the pending records.
''' </summary>
Public Class dlgStoDoTransfer

    'this is Stock Do Transfer 20180313

    Dim lcdtList As New DataTable

    ''' <summary>
    ''' Detached copies of the header and detail result sets. SaveBranchesTransfer reads header row
    ''' 0 and every detail row, so it depends on DispDetail having succeeded.
    ''' </summary>
    Dim _dtDoHdr As DataTable, _dtDoDtl As DataTable

    ''' <summary>
    ''' DispDetail sets this when the header's dotrnhdrVoidRefNo is not null. InitForm reads it to
    ''' show or hide the void label and void reference.
    ''' </summary>
    Dim _bVoid As Boolean = False
    ''' <summary>
    ''' Stays False until Load finishes, so a Close caused by a failed load skips the cancel
    ''' confirmation in FormClosing.
    ''' </summary>
    Dim _bInit As Boolean = False

    ''' <summary>
    ''' DispDetail sets this True only when the header's bchid equals gnBchid. InitForm uses it to
    ''' decide whether OK is visible.
    ''' </summary>
    Dim _bAcceptBtn As Boolean = False
    ''' <summary>
    ''' The caller sets this before showing the dialog. If it is empty, DispDetail returns False and
    ''' the form closes during Load.
    ''' </summary>
    Public _RefDocNo As String = ""
    ''' <summary>
    ''' Decides whether OK writes anything. Only HQStockIssueToBranch, BranchStockIssueToHQ and
    ''' BranchToBranchStockIssue lead to SaveBranchesTransfer.
    ''' </summary>
    Public _RefDocType As mdConst.enumTDOTransferType = mdConst.enumTDOTransferType.Non

    ''' <summary>
    ''' With an empty reference nothing happens. For the branch types the dialog closes with OK only
    ''' after a successful save. Any other type closes with OK and writes nothing.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        If _RefDocNo <> "" Then
            If _RefDocType = mdConst.enumTDOTransferType.HQStockIssueToBranch OrElse _RefDocType = mdConst.enumTDOTransferType.BranchStockIssueToHQ OrElse _RefDocType = mdConst.enumTDOTransferType.BranchToBranchStockIssue Then
                If SaveBranchesTransfer() = True Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
                ' Leaves here so the generic close below does not run after a failed save, which
                ' keeps the dialog open for another try.
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult on a modal dialog starts closing it, which raises FormClosing. The
        ' user can still refuse the cancel there.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dlgStoDoTransfer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' If Load fails, the form closes before _bInit is set, so no confirmation is asked.
        If _bInit = False Then Exit Sub
        ' Any close that leaves DialogResult as Cancel gets the prompt. Answering No sets e.Cancel
        ' and keeps the form open.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            If MsgBox("Are You Sure to Cancel? ", vbQuestion + vbYesNo) = vbNo Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub dlgStoDoTransfer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Text = "Stock DO Transfer Info"

        Call mdEventLogging(Me, True)

        Dim strListReturnType() As String
        ' Each entry's position in the list is the stored dotrnhdrReturnType value that DispDetail
        ' selects, so the order here must match the stored numbers. For example, a stored 2 shows
        ' "Damage Lens" in the first list and "Damage" in the second.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            strListReturnType = {"Non", "Good Return", "Damage Lens", "Damage Frames"}
        Else
            strListReturnType = {"Non", "Good Return", "Damage", "Bad Quality", "Inter-branch Transfer", "Goods Transfer"}
        End If
        For ndx As Integer = 0 To strListReturnType.Length - 1
            cbReturnType.Items.Add(strListReturnType(ndx))
        Next


        ' The order matters. The Merge in DispDetail needs the columns InitListItem adds, and
        ' InitForm reads _bVoid and _bAcceptBtn, which DispDetail sets.
        If InitVal() = False Then
            Me.Close()
            Exit Sub
        End If

        Call InitListStyle()
        Call InitListItem()

        ' Any failure while reading the document closes the dialog. FormClosing skips its prompt
        ' because _bInit is still False.
        If DispDetail() = False Then Me.Close() : Exit Sub

        Call InitForm()

        _bInit = True
    End Sub

    ''' <summary>
    ''' Makes every field read-only, so the dialog can only view the transfer and accept it.
    ''' </summary>
    Private Sub InitForm()
        OK_Button.Visible = _bAcceptBtn
        dgLV.ReadOnly = True
        txtRefNo.ReadOnly = True
        txtRefInvNo.ReadOnly = True
        txtName.Properties.ReadOnly = True
        dpInvDate.Enabled = False
        cbReturnType.Enabled = False
        btPrint.Text = "Print"
        btPrint.Visible = False

        If _bVoid = True Then
            lbVoid.Visible = True

            lblVoidRef.Visible = True
            txtVoidRef.Visible = True
        Else
            lbVoid.Visible = False

            lblVoidRef.Visible = False
            txtVoidRef.Visible = False
        End If

        ' Bitwise test of the user-level flags. Without the purchase-cost flag the total amount is
        ' hidden, matching the cost columns InitListItem hides.
        If (glUsrLevel And mdConst.enumUsrLevel.LevelCanViewPurchaseCost) = 0 Then
            lbTotal.Visible = False
            txtTotalAmt.Visible = False
        End If
    End Sub

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        ' InitForm runs later and sets the grid back to read-only, so this value does not last.
        dgLV.ReadOnly = False
        dgLV.AllowUserToOrderColumns = True

    End Sub

    ''' <summary>
    ''' The grid is bound once the columns exist, while AutoGenerateColumns is still True, so it
    ''' creates a named column for each one. The lookups by name below depend on that order.
    ''' </summary>
    Private Sub InitListItem()
        Dim dt As New DataView(lcdtList)

        ' Only these ten columns exist in lcdtList. The Merge in DispDetail ignores any other
        ' detail columns, such as dotrndtlUomRate and dotrndtlUnitName, but they stay in _dtDoDtl
        ' for the save.
        lcdtList.Columns.Add("dotrndtlid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("dotrnhdrRefDocNo", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("StoTransid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("dotrndtlIndex", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("dotrndtlItemName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("dotrndtlQty", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("dotrndtlUnitAmt", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("dotrndtlLineAmt", System.Type.GetType("System.Decimal"))
        dgLV.DataSource = dt

        dgLV.AutoGenerateColumns = False

        ' Hides the id and index columns. Visible columns are the item name, the quantity and,
        ' with the cost flag, the unit cost and the line total.
        dgLV.Columns.Item("dotrndtlid").Visible = False
        dgLV.Columns("dotrnhdrRefDocNo").Visible = False
        dgLV.Columns.Item("stoitmid").Visible = False
        dgLV.Columns.Item("StoTransid").Visible = False
        dgLV.Columns("dotrndtlIndex").Visible = False
        dgLV.Columns.Item("ktnid").Visible = False

        dgLV.Columns("dotrndtlItemName").HeaderText = "Item Name"

        If (glUsrLevel And mdConst.enumUsrLevel.LevelCanViewPurchaseCost) <> 0 Then
            dgLV.Columns("dotrndtlUnitAmt").HeaderText = "Unit Cost"
            ' Two format sections with thousands separators and two decimals. For example, -1234.5
            ' shows as -1,234.50.
            dgLV.Columns("dotrndtlUnitAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
            dgLV.Columns("dotrndtlUnitAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("dotrndtlUnitAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("dotrndtlUnitAmt").ReadOnly = True

            dgLV.Columns("dotrndtlLineAmt").HeaderText = "Total"
            dgLV.Columns("dotrndtlLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
            dgLV.Columns("dotrndtlLineAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("dotrndtlLineAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("dotrndtlLineAmt").ReadOnly = True
        Else
            dgLV.Columns("dotrndtlUnitAmt").Visible = False
            dgLV.Columns("dotrndtlLineAmt").Visible = False
        End If


        dgLV.Columns("dotrndtlQty").HeaderText = "Qty"
        ' Shows up to four decimals and drops trailing zeros. For example, 2.5000 shows as 2.5 and
        ' 3 shows as 3.
        dgLV.Columns("dotrndtlQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("dotrndtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("dotrndtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' Always returns True. It only sets the day/month/year display format of the date picker.
    ''' </summary>
    Private Function InitVal() As Boolean
        dpInvDate.Format = DateTimePickerFormat.Custom
        dpInvDate.CustomFormat = "dd/MM/yyyy"

        Return True
    End Function

    ''' <summary>
    ''' Runs three queries in one batch: the header, the detail lines ordered by index, and the
    ''' branch info, each filtered on gnBchid. Each step sits in its own Try. Its catch logs a
    ''' numbered tag and exits, which returns the default False and makes Load close the form.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim bOK As Boolean = False
        Dim sSQLcmd As String
        Dim ds As New DataSet

        If _RefDocNo = "" Then
            bOK = False
        Else
            sSQLcmd = " Select * from TDOTrnHdr where bchid=" & gnBchid & " and dotrnhdrRefDocNo='" & mdDBUtil.mdSQLMkStr(_RefDocNo) & "'; "
            sSQLcmd &= " Select * from TDOTrnDtl where bchid=" & gnBchid & " and dotrnhdrRefDocNo='" & mdDBUtil.mdSQLMkStr(_RefDocNo) & "' order by dotrndtlIndex; "
            sSQLcmd &= " Select * from TBchInfo where bchid=" & gnBchid & "; "
            mdSqlComm.mdSQLFillData(sSQLcmd, ds, False, Nothing)

            Try
                ' Copy detaches the tables from ds so they outlive this method for the save.
                _dtDoHdr = ds.Tables(0).Copy
                _dtDoDtl = ds.Tables(1).Copy
            Catch ex As Exception
                clsCommon.LogException("DispDetail - 2 : ", ex, "")
                Exit Function
            End Try

            Dim dtrHdr As DataRow
            Try
                lcdtList.Merge(ds.Tables(1), False, MissingSchemaAction.Ignore)
                ' If no header matches, Rows(0) throws. The catch then returns False.
                dtrHdr = ds.Tables(0).Rows(0)
            Catch ex As Exception
                clsCommon.LogException("DispDetail - 3 : ", ex, "")
                Exit Function
            End Try

            Try
                ' Looks up the source branch name through dotrnhdrBchid. If there is no match, the
                ' raw branch id is shown instead.
                Dim dtRows() As DataRow = ds.Tables(2).Select("bchinfoid=" & dtrHdr("dotrnhdrBchid"), "")
                If dtRows.Length > 0 Then
                    txtName.Text = If(IsDBNull(dtRows(0)("bchinfoName")) = False, dtRows(0)("bchinfoName"), "")
                Else
                    txtName.Text = dtrHdr("dotrnhdrBchid")
                End If

            Catch ex As Exception
                clsCommon.LogException("DispDetail - 4 : ", ex, "")
                Exit Function
            End Try

            Try
                txtRefid.Text = dtrHdr("dotrnhdrRefDocNo")
                ' Unlike dotrnhdrRefInvNo, these fields are assigned without a null check. A null
                ' memo, date or reference number throws on conversion and fails the load.
                txtMemo.Text = dtrHdr("dotrnhdrMemo")
                dpInvDate.Value = dtrHdr("dotrnhdrDocDate")
                txtRefNo.Text = dtrHdr("dotrnhdrRefNo")
                txtRefInvNo.Text = If(dtrHdr("dotrnhdrRefInvNo") Is DBNull.Value, "", dtrHdr("dotrnhdrRefInvNo"))

                ' Adds up the detail quantities. For example, lines of 2 and 1.5 show 3.5.
                txtTtlQty.Text = CDec(mdVal(_dtDoDtl.Compute("SUM(dotrndtlQty)", ""))).ToString("##0.####")

                txtTotalAmt.Text = CDec(dtrHdr("dotrnhdrAmt")).ToString("#,##0.00;-#,##0.00")

                If dtrHdr("dotrnhdrReturnType") Is DBNull.Value Then
                    cbReturnType.SelectedIndex = 0
                Else
                    ' The stored value is used directly as the list index. A value outside the
                    ' list's range throws and fails the load.
                    cbReturnType.SelectedIndex = dtrHdr("dotrnhdrReturnType")
                End If


                ' Any non-null void reference marks the document as a void.
                _bVoid = If(IsDBNull(dtrHdr("dotrnhdrVoidRefNo")), False, True)

                If _bVoid = True Then
                    txtVoidRef.Text = dtrHdr("dotrnhdrVoidRefNo")
                End If

                ' Decides whether OK is offered, by comparing the header's owning branch with the
                ' current branch.
                If gnBchid = dtrHdr("bchid") Then
                    _bAcceptBtn = True
                Else
                    _bAcceptBtn = False
                End If
            Catch ex As Exception
                clsCommon.LogException("DispDetail - 5 : ", ex, "")
                Exit Function
            End Try

            Call clsLV.LVAutoColumn(dgLV)

            bOK = True
        End If

        Return bOK
    End Function
    ''' <summary>
    ''' Builds one T-SQL batch as a string and runs it through mdSQLTransEndRet. It returns True
    ''' only when the batch's result is the integer 1. Failures are logged, shown where there is a
    ''' message, and return False.
    ''' </summary>
    Private Function SaveBranchesTransfer() As Boolean
        Dim bSave As Boolean = False

        If _RefDocNo = "" Then Exit Function

        ' Checks before building anything, so the user gets a clear message about missing items.
        ' The script checks each item again inside its transaction.
        If CheckStockItem() = False Then
            MsgBox("Some item not found in System. Please Perform Download Data from HQ.", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        Dim sSQLcmd As String = ""
        Dim LocalTDocPrefix As String = ""
        Dim ActionStr As String = "", nFlag As String = ""

        ' Paired with mdWait(False) at the end. Every path after this point, including Exit Try,
        ' reaches that call.
        mdWait(True)

        Try

            sSQLcmd &= " declare @stoissdtlid int " & vbCrLf
            sSQLcmd &= " declare @stoisshdrid int " & vbCrLf
            sSQLcmd &= " declare @Count int " & vbCrLf
            sSQLcmd &= " declare @StoTransid int " & vbCrLf
            sSQLcmd &= " declare @stoitmid int " & vbCrLf
            sSQLcmd &= " declare @docUserNameid int " & vbCrLf
            sSQLcmd &= " declare @stoissdtlItemNameDocid int " & vbCrLf
            sSQLcmd &= " declare @stoisshdrRefDocNo varchar(15) " & vbCrLf
            sSQLcmd &= " declare @stoisshdrBchid int " & vbCrLf
            sSQLcmd &= " declare @stoitmMvAvg money " & vbCrLf
            sSQLcmd &= " declare @NewstoitmMvAvg money " & vbCrLf
            sSQLcmd &= " declare @QtyLeft float " & vbCrLf
            sSQLcmd &= " declare @QtyTotal float " & vbCrLf
            sSQLcmd &= " declare @ntmp int " & vbCrLf
            sSQLcmd &= " declare @ktnid int " & vbCrLf

            sSQLcmd &= " declare @docPrefix nvarchar(10) " & vbCrLf
            sSQLcmd &= " declare @stoissdtlUnitNameDocid int " & vbCrLf
            '@rowno, @StoTransQty, @StoTransCost, @trnhdrid, @trndtlid, @StoTransid
            sSQLcmd &= " DECLARE @tmpTrans table (rowno int, " & _
                        "StoTransQty float, StoTransCost money, trnhdrid int, trndtlid int, StoTransid int) " & vbCrLf
            sSQLcmd &= " DECLARE @NumberRecords int " & vbCrLf
            sSQLcmd &= " DECLARE @RowCount int " & vbCrLf
            sSQLcmd &= " DECLARE @tmpQty float " & vbCrLf
            sSQLcmd &= " DECLARE @StoQty float " & vbCrLf

            ' Counts issue headers already imported with this reference number and source branch.
            ' If one exists, the script only deletes the pending records and returns 1, so
            ' accepting again counts as success without adding stock twice.
            sSQLcmd &= " Set @Count=(Select Count(*) from TStoIssHdr where stoisshdrRefDocNo='" & _
                                    mdSQLMkStr(_dtDoHdr(0)("dotrnhdrRefDocNo")) & _
                                "'  and bchid=" & gnBchid & " and stoisshdrBchid=" & _dtDoHdr(0)("dotrnhdrBchid") & "); " & vbCrLf

            sSQLcmd &= " IF @Count>0 Begin " & vbCrLf
            sSQLcmd &= " DELETE TDOTrnHdr where bchid=" & gnBchid & " and dotrnhdrRefDocNo='" & mdSQLMkStr(_dtDoHdr(0)("dotrnhdrRefDocNo")) & "'; " & vbCrLf
            sSQLcmd &= " DELETE TDOTrnDtl where bchid=" & gnBchid & " and dotrnhdrRefDocNo='" & mdSQLMkStr(_dtDoHdr(0)("dotrnhdrRefDocNo")) & "'; " & vbCrLf
            sSQLcmd &= " select 1 RETURN END ; " & vbCrLf

            ' The exclusive application lock serializes the id allocation from TDocPrefix. It
            ' belongs to the transaction, so a commit or rollback also ends it.
            sSQLcmd &= " begin transaction " & vbCrLf
            sSQLcmd &= " EXEC sp_getapplock @Resource='mutexSQLStoIss', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            ' Reads the last used header and detail ids for this branch. A zero falls back to the
            ' table's current MAX, then each is incremented. For example, docHdrLastId 0 with a
            ' max stoisshdrid of 40 gives a new header id of 41.
            sSQLcmd &= " SELECT @stoisshdrid=docHdrLastId, @stoissdtlid=docDtlLastId FROM TDocPrefix WHERE docid=" & 12 & " AND bchid=" & gnBchid & " " & vbCrLf
            sSQLcmd &= " IF @stoisshdrid=0 BEGIN SET @stoisshdrid=(ISNULL((select MAX(stoisshdrid) from TStoIssHdr where bchid=" & gnBchid & "),0)) END " & vbCrLf
            sSQLcmd &= " SET @stoisshdrid=@stoisshdrid+1 " & vbCrLf
            sSQLcmd &= " IF @stoissdtlid=0 BEGIN SET @stoissdtlid=(ISNULL((select MAX(stoissdtlid) from TStoIssDtl where bchid=" & gnBchid & "),0)) END" & vbCrLf
            sSQLcmd &= " SET @stoissdtlid=@stoissdtlid+1 " & vbCrLf

            Dim objRetid As Object, sSQL As String


            sSQLcmd &= " Set @stoisshdrRefDocNo='" & mdSQLMkStr(_dtDoHdr(0)("dotrnhdrRefDocNo")) & "'; " & vbCrLf
            sSQLcmd &= " select @stoisshdrBchid=" & _dtDoHdr(0)("dotrnhdrBchid") & "; " & vbCrLf

            ' Appends the script that sets @docUserNameid from glUsrName. The header and the stock
            ' transactions use it.
            Call clsDBExec.SQLGetDocName(sSQLcmd, "@docUserNameid", glUsrName, False)


            ' One detail insert and one stock transaction per pending line. A line whose item has
            ' no ktnid rolls back and returns a localized message instead of 1.
            For x As Integer = 0 To _dtDoDtl.Rows.Count - 1


                sSQLcmd &= " select @stoitmid=" & _dtDoDtl.Rows(x)("stoitmid") & vbCrLf

                sSQLcmd &= " select @ktnid=(select ktnid from TStoItmAcc where stoitmid=@stoitmid and bchid=" & gnBchid & "); " & vbCrLf

                sSQLcmd &= " IF @ktnid is null Begin Rollback transaction select N'" & _
                    mdTools.mdGetLangString("Global", "ErrorPleaseSyncAgain", "") & "' RETURN END ; " & vbCrLf

                ' This value is worked out while the script is being built, not when it runs.
                sSQLcmd &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf

                Call clsDBExec.SQLGetDocName(sSQLcmd, "@stoissdtlItemNameDocid", _dtDoDtl.Rows(x)("dotrndtlItemName"), False)

                Call clsDBExec.SQLGetDocName(sSQLcmd, "@stoissdtlUnitNameDocid", _dtDoDtl.Rows(x)("dotrndtlUnitName"), False)

                ' Clears the column and value accumulators before each insert. Values passed with
                ' True are SQL variables or expressions; the rest are data values.
                ActionStr = "" : LocalTDocPrefix = "" : nFlag = ""
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlid", "@stoissdtlid", nFlag, True)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoitmid", "@stoitmid", nFlag, True)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "StoTransid", "@StoTransid", nFlag, True)
                ' The index is 1-based, so the first line gets 1.
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlIndex", x + 1, nFlag, False)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlQty", _dtDoDtl.Rows(x)("dotrndtlQty"), nFlag, False)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlLineAmt", _dtDoDtl.Rows(x)("dotrndtlLineAmt"), nFlag, False)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlUnitAmt", _dtDoDtl.Rows(x)("dotrndtlUnitAmt"), nFlag, False)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlItemNameDocid", "@stoissdtlItemNameDocid", nFlag, True)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlUnitNameDocid", "@stoissdtlUnitNameDocid", nFlag, True)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoissdtlUomRate", _dtDoDtl.Rows(x)("dotrndtlUomRate"), nFlag, False)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrRefDocNo", "@stoisshdrRefDocNo", nFlag, True)
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "bchid", gnBchid, nFlag, False)

                sSQL = "TStoIssDtl"
                mdSqlTSql.mdSQLTransInsert(sSQLcmd, sSQL, ActionStr, LocalTDocPrefix)

                ' Stock quantity in base units is quantity times UOM rate. For example, 3 at rate
                ' 12 gives 36.
                Dim QtyTotal As Decimal = mdVal(_dtDoDtl.Rows(x)("dotrndtlQty") * _dtDoDtl.Rows(x)("dotrndtlUomRate"))
                ' Appends a stock-receive transaction linked to the item, its ktnid and the detail
                ' id set above.
                clsStoTrans.InsertStoTrans(sSQLcmd, True, False, gCalCostType, mdConst.enumStoTransType.StoRecv,
                _dtDoHdr(0)("dotrnhdrDocDate"), QtyTotal,
                CDec(mdVal(_dtDoDtl.Rows(x)("dotrndtlUnitAmt"))),
                CDec(_dtDoDtl.Rows(x)("dotrndtlUomRate")), "@ktnid", 0,
                0, 0, "@stoitmid",
                0, 0, "@stoissdtlid",
                0, 0, 0, 0, "@docUserNameid", gnBchid)

                ' Moves to the next detail id so each line gets its own id. This happens after the
                ' stock transaction, which uses the current one.
                sSQLcmd &= " SET @stoissdtlid=@stoissdtlid + 1; " & vbCrLf
            Next x

            ActionStr = "" : LocalTDocPrefix = "" : nFlag = ""
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrDocDate", CDate(_dtDoHdr(0)("dotrnhdrDocDate")), nFlag, False)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrCreatedUserDocid", "@docUserNameid", nFlag, True)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrMemo", _dtDoHdr(0)("dotrnhdrMemo"), nFlag, False)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrAmt", mdVal(_dtDoHdr(0)("dotrnhdrAmt")), nFlag, False)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrRefNo", _dtDoHdr(0)("dotrnhdrRefNo"), nFlag, False)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrRefInvNo", If(_dtDoHdr(0)("dotrnhdrRefInvNo") Is DBNull.Value, "", _dtDoHdr(0)("dotrnhdrRefInvNo")), nFlag, False)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrBchid", _dtDoHdr(0)("dotrnhdrBchid"), nFlag, False)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "bchid", gnBchid, nFlag, False)
            ' The header quantity is the sum of document quantities, not multiplied by the UOM
            ' rate.
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrQty", mdVal(_dtDoDtl.Compute("SUM(dotrndtlQty)", "")), nFlag, False)

            If _RefDocType = mdConst.enumTDOTransferType.HQStockIssueToBranch OrElse
                _RefDocType = mdConst.enumTDOTransferType.BranchStockIssueToHQ OrElse _RefDocType = mdConst.enumTDOTransferType.BranchToBranchStockIssue Then
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrType", 0, nFlag, False)
            End If

            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrRetunType", 0, nFlag, False)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrDateCreated", "GetDate()", nFlag, True)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrRefDocNo", "@stoisshdrRefDocNo", nFlag, True)
            mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrid", "@stoisshdrid", nFlag, True)
            ' When this transfer voids another document, the void reference is copied. The update
            ' below also marks that earlier issue header with this reference number.
            If _dtDoHdr(0)("dotrnhdrVoidRefNo") IsNot DBNull.Value Then
                mdDBUtil.mdDBInstString(ActionStr, LocalTDocPrefix, "stoisshdrVoidRefNo", _dtDoHdr(0)("dotrnhdrVoidRefNo"), nFlag, False)
            End If

            sSQL = "TStoIssHdr"
            mdSqlTSql.mdSQLTransInsert(sSQLcmd, sSQL, ActionStr, LocalTDocPrefix)

            If _dtDoHdr(0)("dotrnhdrVoidRefNo") IsNot DBNull.Value Then
                sSQLcmd &= " update TStoIssHdr set stoisshdrVoidRefNo=@stoisshdrRefDocNo where  stoisshdrBchid=" & _dtDoHdr(0)("dotrnhdrBchid") & " and stoisshdrRefDocNo=N'" & mdDBUtil.mdSQLMkStr(CStr(_dtDoHdr(0)("dotrnhdrVoidRefNo"))) & "' ; " & vbCrLf
            End If

            ' Saves the last ids used, so the next issue for this branch starts its allocation
            ' after them.
            sSQLcmd &= " update TDocPrefix set docHdrLastId=@stoisshdrid, docDtlLastId=@stoissdtlid where docid=" & 12 & " and bchid=" & gnBchid & "; " & vbCrLf

            ' The pending records are deleted in the same transaction, so they go away only if the
            ' issue is committed.
            sSQLcmd &= " DELETE TDOTrnHdr where bchid=" & gnBchid & " and dotrnhdrRefDocNo=@stoisshdrRefDocNo; " & vbCrLf
            sSQLcmd &= " DELETE TDOTrnDtl where bchid=" & gnBchid & " and dotrnhdrRefDocNo=@stoisshdrRefDocNo; " & vbCrLf

            sSQLcmd &= " EXEC sp_releaseapplock @Resource='mutexSQLStoIss', @LockOwner='Transaction' " & vbCrLf
            sSQLcmd &= " COMMIT TRANSACTION " & vbCrLf
            ' A single 1 is the success signal the caller checks. Rollback paths return other
            ' values.
            sSQLcmd &= " Select 1 " & vbCrLf

            'Execute
            objRetid = mdSqlComm.mdSQLTransEndRet(sSQLcmd, False)
            ' An integer 1 means success. Any other integer is only logged. A non-integer, such as
            ' the rollback message text, is logged and shown to the user.
            If TypeOf objRetid Is Integer Then
                If objRetid = 1 Then
                    bSave = True
                Else
                    clsCommon.LogException("SaveBranchesTransfer - objRetid is integer " & Convert.ToString(objRetid), Nothing, "")
                    Exit Try
                End If
            Else
                clsCommon.LogException("SaveBranchesTransfer - objRetid  " & Convert.ToString(objRetid), Nothing, "")
                MsgBox(objRetid, MsgBoxStyle.Exclamation)
                Exit Try
            End If


        Catch ex As Exception
            ' Any exception while building or running the script is logged and shown, and bSave
            ' stays False.
            clsCommon.LogException("SaveBranchesTransfer - Catch ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Try
        End Try

        mdWait(False)
        Return bSave
    End Function

    ''' <summary>
    ''' Sends a read-only probe script. It returns 0 at the first item with no TStoItmAcc row for
    ''' this branch, and 1 otherwise. With no detail rows the script just selects 1, so the check
    ''' passes. A non-integer result or an exception gives False.
    ''' </summary>
    Private Function CheckStockItem() As Boolean
        Dim bCheck As Boolean = False
        Dim sSQLcmd As String = "", ntmp As Object

        Try
            sSQLcmd &= " declare @stoitmid int " & vbCrLf
            sSQLcmd &= " declare @ktnid int " & vbCrLf

            For x As Integer = 0 To _dtDoDtl.Rows.Count - 1
                sSQLcmd &= " select @stoitmid=" & _dtDoDtl.Rows(x)("stoitmid") & vbCrLf
                sSQLcmd &= " select @ktnid=(select ktnid from TStoItmAcc where stoitmid=@stoitmid and bchid=" & gnBchid & "); " & vbCrLf
                sSQLcmd &= " IF @ktnid is null Begin Select 0 RETURN END ; " & vbCrLf
            Next

            sSQLcmd &= " select 1" & vbCrLf

            ntmp = mdSqlComm.mdSQLTransEndRet(sSQLcmd, False)
            If TypeOf ntmp Is Integer Then
                If ntmp = 1 Then
                    bCheck = True
                End If
            Else
                clsCommon.LogException("dlgStoDoTransfer - mdSQLTransEndRet " & sSQLcmd, Nothing, "")
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgStoDoTransfer - CheckStockItem ", ex, "")
        End Try

        Return bCheck
    End Function


    ''' <summary>
    ''' Asks for confirmation, then loads the company, header and detail data into a DataSet with a
    ''' one-row ReportInfo table. Unlike DispDetail, these queries filter only on the reference
    ''' number.
    ''' </summary>
    Private Sub PrintInvoice()

        If _RefDocNo = "" Then Exit Sub

        If MsgBox("Print Document?", vbQuestion + vbYesNo) = vbNo Then Exit Sub

        Dim ds As New DataSet
        Dim sSQLcmd As String = ""

        sSQLcmd &= "" & _
                    " Select * from TCompany ; " & vbCrLf & _
                    " Select * from TDOTrnHdr where dotrnhdrRefDocNo='" & mdDBUtil.mdSQLMkStr(_RefDocNo) & "' ; " & vbCrLf & _
                    " Select * from TDOTrnDtl where dotrnhdrRefDocNo='" & mdDBUtil.mdSQLMkStr(_RefDocNo) & "' order by dotrndtlIndex; " & vbCrLf

        mdSqlComm.mdSQLFillData(sSQLcmd, ds, False, Nothing)

        ' Renames the tables by position, which depends on the order of statements in the batch.
        ds.Tables(0).TableName = "CompanyInfo"
        ds.Tables(1).TableName = "Header"
        ds.Tables(2).TableName = "Detail"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("ReportName")
        Dim dr As DataRow = ds.Tables("ReportInfo").NewRow
        dr("ReportName") = "DO Transfer Report"
        ds.Tables("ReportInfo").Rows.Add(dr)

    End Sub


End Class

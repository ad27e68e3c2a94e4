''' <summary>
''' A modal picker that lets the user search customers and hands the chosen one back through its
''' public fields. The caller sets _nViewType, _nCstType and, if wanted, _szLoadCstid before showing
''' it. On load the form styles the grid, builds the columns of lcdtList and binds them, then runs
''' DoSch unless a registry setting says not to. DoSch, the new-customer button and the IC reader
''' all refill the one shared table lcdtList, which the grid shows through a DataView. OK copies the
''' selected row into the fields, with a balance lookup in the Cst view, and closes with OK; btDel
''' instead returns a fixed empty or CASH customer.
''' </summary>
Public Class dlgCstListSel
    ''' <summary>
    ''' Chooses which table the searches read (VCst or TCstStoDpst), which extra columns show, and
    ''' whether OK looks up a balance; read during Load, so it must be set before the form is shown.
    ''' </summary>
    Public _nViewType As enumTCstViewType = enumTCstViewType.Cst
    ''' <summary>
    ''' The single table behind the grid; every search clears and refills it, so the grid always
    ''' shows only the latest result.
    ''' </summary>
    Dim lcdtList As New DataTable

    ''' <summary>
    ''' Result fields, read by the caller after an OK result; they are written by OK_Button_Click or
    ''' btDel_Click.
    ''' </summary>
    Public _id As Integer
    Public _szCstName As String
    Public _szCstDispName As String
    Public _szCardNum As String
    Public _szTelNo As String
    Public _dateBirthday As Date
    ''' <summary>
    ''' In the Cst view this is overwritten by the balance lookup on OK; btDel sets it to 0.
    ''' </summary>
    Public _decBalanceAmt As Decimal = 0
    ''' <summary>
    ''' Filters every search by cstType and, for Company, hides the IC reader button.
    ''' </summary>
    Public _nCstType As enumTCstType = enumTCstType.Personal
    ''' <summary>
    ''' Comma-separated customer ids; when not empty, the Cst searches outside the cloud key path
    ''' load exactly these ids, e.g. "3,7" becomes "cstid in (3,7)".
    ''' </summary>
    Public _szLoadCstid As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With MultiSelect off this is 0 or 1, so pressing OK with no row selected does nothing
        ' and leaves the dialog open.
        If dgLV.SelectedRows.Count = 1 Then
            ' The cstid, cstBirthday and other hidden columns can still be read by name here,
            ' because hiding a grid column keeps its cell values.
            _id = dgLV.SelectedRows.Item(0).Cells("cstid").Value
            _szCstName = dgLV.SelectedRows.Item(0).Cells("cstName").Value
            _szCstDispName = dgLV.SelectedRows.Item(0).Cells("cstDispName").Value
            _szCardNum = If(dgLV.SelectedRows.Item(0).Cells("cstCardNum").Value IsNot DBNull.Value, dgLV.SelectedRows.Item(0).Cells("cstCardNum").Value, "")
            _szTelNo = If(dgLV.SelectedRows.Item(0).Cells("cstTel").Value IsNot DBNull.Value, dgLV.SelectedRows.Item(0).Cells("cstTel").Value, "")
            ' Nothing assigned to a Date gives Date.MinValue (01/01/0001), so a missing birthday
            ' comes back as that value rather than as an empty one.
            _dateBirthday = If(dgLV.SelectedRows.Item(0).Cells("cstBirthday").Value IsNot DBNull.Value, dgLV.SelectedRows.Item(0).Cells("cstBirthday").Value, Nothing)

            If _nViewType = enumTCstViewType.Cst Then
                ''check balance amount
                If mdUseDepositPoint() Then
                    ' A False result leaves the dialog open, but the name, card and other fields
                    ' above have already been overwritten with the selected row.
                    If Not clsTopic.CheckBalanceAmount(_id, _decBalanceAmt) Then
                        Exit Sub
                    End If
                Else
                    ' A bitwise flag test: it is true when the CustomerPoint bit is set in
                    ' gModuleType.
                    If gModuleType And enumModuleType.CustomerPoint Then
                        If clsKeyCode.GetKeyCode() = "BkJ8" Then
                            ' Under this key code, the balance field is passed to the routine as
                            ' an argument rather than taking a returned value as in the other
                            ' branch.
                            clsCustPoint_C2B.CheckBalancePoint(_id, _decBalanceAmt)
                        Else
                            _decBalanceAmt = clsCustPoint.CheckBalancePoint(_id)
                        End If
                    End If
                End If
            End If


            ' Setting DialogResult on a modal form already ends ShowDialog; the Close call keeps
            ' it consistent if the form is used modelessly.
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgCstListSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Customer List Select"
        ' Runs before the view-specific title suffix below, so the suffix is appended to whatever
        ' text this call leaves.
        mdChgCulture(Me, GetType(dlgCstListSel))
        mdEventLogging(Me, True)

        If _nCstType = enumTCstType.Company Then
            btReadIC.Visible = False
        Else
            ' The registry string converts implicitly to Boolean: "0", the default, disables the
            ' reader button and any other number enables it.
            btReadIC.Enabled = mdRegGetLocalMachineString("CardReaderDevice", "0")
        End If

        If _nViewType = enumTCstViewType.StoDpst Then
            Me.Text += " For Stock Deposit"
        End If

        ' Outside this key code the new-customer button keeps its designer visibility; within it,
        ' only branch 0 or 9999 sees it.
        If clsKeyCode.GetKeyCode() = "BkJ8" Then
            If gnBchid = 0 OrElse gnBchid = 9999 Then
                btNewCst.Visible = True
            Else
                btNewCst.Visible = False
            End If
        End If

        ' A preset id list replaces the typed search in DoSch, so the search box and button are
        ' disabled.
        If _szLoadCstid <> "" Then
            txtSch.Enabled = False
            btSearch.Enabled = False
        End If

        ' Order matters: the grid is styled, then the columns are built and bound, and only then
        ' may DoSch fill lcdtList.
        InitListStyle()
        InitListItem()

        ' "0", the default, means load at once; any other value opens the dialog empty until a
        ' search is run.
        If mdRegGetLocalMachineString("CstListDoNotLoadCustomer", "0") = "0" Then
            DoSch()
        End If

    End Sub

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.AllowUserToResizeRows = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False

        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
        ' Rows are at least 50 pixels high; with AllCells auto-sizing, taller cells such as images
        ' or wrapped text grow the row further.
        dgLV.RowTemplate.MinimumHeight = 50
        dgLV.ColumnHeadersVisible = True
        dgLV.ScrollBars = ScrollBars.Vertical
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        ' This second assignment is the one that takes effect: the grid draws single cell borders.
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.Single

    End Sub

    Private Sub InitListItem()
        ' The view is made before the columns are added; it reads the table live, so it sees them
        ' once they exist.
        Dim dvList As New DataView(lcdtList)

        lcdtList.Columns.Add("cstid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("cstName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("cstDispName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("cstIC", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("cstTel", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("cstCardNum", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("cstExpiredDate", System.Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("cstSmlImg", System.Type.GetType("System.Byte[]"))
        lcdtList.Columns.Add("cstPointBal", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("cstBirthday", System.Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("cstOutstanding", System.Type.GetType("System.Decimal"))
        ' Bound once its columns exist (Mono's grid makes no columns for ones added later, nor one
        ' for a picture held as bytes: an empty column takes the picture's place there).
        dgLV.DataSource = dvList
        If dgLV.Columns("cstSmlImg") Is Nothing Then dgLV.Columns.Add("cstSmlImg", "")

        ' Turned off after binding so the grid keeps the columns generated above and the settings
        ' made to them below.
        dgLV.AutoGenerateColumns = False
        dgLV.Columns("cstid").Visible = False
        dgLV.Columns("cstExpiredDate").Visible = False
        dgLV.Columns("cstSmlImg").Visible = False
        dgLV.Columns("cstPointBal").Visible = False
        dgLV.Columns("cstBirthday").Visible = False
        dgLV.Columns("cstOutstanding").Visible = False

        dgLV.Columns("cstName").HeaderText = mdGetLangString(Me.Name, "Customer", "")
        dgLV.Columns("cstDispName").HeaderText = mdGetLangString(Me.Name, "Display", "")
        dgLV.Columns("cstIC").HeaderText = mdGetLangString(Me.Name, "IC", "")
        dgLV.Columns("cstTel").HeaderText = mdGetLangString(Me.Name, "Tel", "")
        dgLV.Columns("cstCardNum").HeaderText = mdGetLangString(Me.Name, "CardNum", "")
        ' Only the current view's extra column is shown: expiry date and image for Cst, the amount
        ' owed for Invoice; StoDpst adds nothing.
        If _nViewType = enumTCstViewType.Cst Then
            dgLV.Columns("cstExpiredDate").Visible = True
            dgLV.Columns("cstExpiredDate").HeaderText = mdGetLangString(Me.Name, "ExpiredDate", "")
            ' Shows, for example, 5 March 2025 as 05/03/2025 whatever the culture.
            dgLV.Columns("cstExpiredDate").DefaultCellStyle.Format = "dd/MM/yyyy"
            dgLV.Columns("cstExpiredDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("cstExpiredDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            dgLV.Columns("cstSmlImg").Visible = True
            dgLV.Columns("cstSmlImg").HeaderText = mdGetLangString(Me.Name, "Image", "")
            dgLV.Columns("cstSmlImg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgLV.Columns("cstSmlImg").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ElseIf _nViewType = enumTCstViewType.StoDpst Then

        ElseIf _nViewType = enumTCstViewType.Invoice Then
            dgLV.Columns("cstOutstanding").Visible = True
            dgLV.Columns("cstOutstanding").HeaderText = mdGetLangString(Me.Name, "OutStanding", "")
            ' Two decimals with group separators, e.g. 1234.5 shows as 1,234.50 under an en-US
            ' culture.
            dgLV.Columns("cstOutstanding").DefaultCellStyle.Format = "N2"
            dgLV.Columns("cstOutstanding").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("cstOutstanding").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

  
    Private Sub btNewCst_Click(sender As Object, e As EventArgs) Handles btNewCst.Click
        Dim cDlg As New dlgCstInfo

        cDlg._nCstType = _nCstType
        cDlg._nViewType = _nViewType
        ' On OK, the list is replaced by only the customer just created, found by its new id; in
        ' the Invoice view nothing is reloaded.
        If cDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim sql As String
            Dim dtChk As New DataTable

            If _nViewType = enumTCstViewType.Cst Then
                If clsKeyCode.GetKeyCode() = "AhF7R4" Then
                    sql = " Select top 30 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate,0 as cstPointBal, cstBirthday from VCst where bchid=" & gnBchid & " and cstid=" & cDlg._nId
                    lcdtList.Clear()
                    mdSQLFillDataByCloud(sql, lcdtList)
                Else
                    sql = " Select top 30 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate,0 as cstPointBal, cstBirthday from VCst where cstid=" & cDlg._nId
                    lcdtList.Clear()
                    mdSQLFillData(sql, lcdtList)
                End If
            ElseIf _nViewType = enumTCstViewType.StoDpst Then
                ' The image column is cast to NULL so that the row shape still matches the VCst
                ' queries and lcdtList's cstSmlImg column.
                sql = " Select top 30 cstid,cstName,cstDispName,cstIC,cstTel,CAST(NULL as image) as cstSmlImg,cstCardNum,cstExpiredDate,0 as cstPointBal, cstBirthday from TCstStoDpst where cstid=" & cDlg._nId
                lcdtList.Clear()
                mdSQLFillData(sql, lcdtList)
            End If
        End If

    End Sub

    Private Sub DoSch()
        Dim sql As String, dtChk As New DataTable
        Dim szSch As String = txtSch.Text
        ' Strips a leading % and trailing ? when both are present: "%880101?" becomes "880101",
        ' and "%?" becomes an empty search.
        If szSch.StartsWith("%") AndAlso szSch.EndsWith("?") Then
            szSch = szSch.Remove(0, 1)
            szSch = szSch.Remove(szSch.Length - 1, 1)
        End If

        szSch = mdSQLMakeSearchString(szSch)

        If _nViewType = enumTCstViewType.Cst Then
            If clsKeyCode.GetKeyCode() = "AhF7R4" Then
                ' The cloud path limits the result to the current branch, leaves out cstid 1 and
                ' does not compute a point balance (always 0).
                sql = " Select top 500 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate, 0 as cstPointBal, cstBirthday " &
            " from VCst where cstActive=1 and cstName<>'~Supplier~' and cstid<>1 and cstType=" & _nCstType & " and bchid=" & gnBchid & " and (cstDispName like N'" & szSch & "' or cstName like N'" & szSch & "' or cstIC like '" & szSch & "' or  cstTel like '" & szSch & "' or cstCardNum like '" & szSch & "')"
                lcdtList.Clear()
                mdSQLFillDataByCloud(sql, lcdtList)
            Else
                ' The comparison binds before the And operators, so this holds only when the
                ' branch is 9999 and the CustomerCentralized bit is set.
                If gnBchid = 9999 And gModuleType And enumModuleType.CustomerCentralized Then
                    If _szLoadCstid <> "" Then
                        ' The point balance is the sum of debits minus the sum of credits, e.g.
                        ' 150 − 40 = 110; ISNULL gives 0 for a customer with no point rows.
                        sql = " Select top 500 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate,ISNULL((SELECT SUM(cstpointDebit)-SUM(cstpointCredit) FROM TCstPoint WHERE TCstPoint.cstid=VCst.cstid),0) as cstPointBal, cstBirthday " &
                    " from VCst where cstActive=1 and cstName<>'~Supplier~' and bchid=" & gnBchid & " and cstType=" & _nCstType & " and cstid in (" & _szLoadCstid & ")"
                    Else
                        sql = " Select top 500 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate,ISNULL((SELECT SUM(cstpointDebit)-SUM(cstpointCredit) FROM TCstPoint WHERE TCstPoint.cstid=VCst.cstid),0) as cstPointBal, cstBirthday " &
                   " from VCst where cstActive=1 and cstName<>'~Supplier~' and bchid=" & gnBchid & " and cstType=" & _nCstType & " and (cstDispName like N'" & szSch & "' or cstName like N'" & szSch & "' or cstIC like '" & szSch & "' or  cstTel like '" & szSch & "' or cstCardNum like '" & szSch & "')"
                    End If
                    lcdtList.Clear()
                    mdSQLFillData(sql, lcdtList)
                Else
                    ' The same as the centralized branch but without the branch filter, so
                    ' customers from all branches are matched.
                    If _szLoadCstid <> "" Then
                        sql = " Select top 500 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate,ISNULL((SELECT SUM(cstpointDebit)-SUM(cstpointCredit) FROM TCstPoint WHERE TCstPoint.cstid=VCst.cstid),0) as cstPointBal, cstBirthday " &
                   " from VCst where cstActive=1 and cstName<>'~Supplier~' and cstType=" & _nCstType & " and cstid in (" & _szLoadCstid & ")"
                    Else
                        sql = " Select top 500 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate,ISNULL((SELECT SUM(cstpointDebit)-SUM(cstpointCredit) FROM TCstPoint WHERE TCstPoint.cstid=VCst.cstid),0) as cstPointBal, cstBirthday " &
                 " from VCst where cstActive=1 and cstName<>'~Supplier~' and cstType=" & _nCstType & " and (cstDispName like N'" & szSch & "' or cstName like N'" & szSch & "' or cstIC like '" & szSch & "' or  cstTel like '" & szSch & "' or cstCardNum like '" & szSch & "')"
                    End If
                    lcdtList.Clear()
                    mdSQLFillData(sql, lcdtList)
                End If
            End If
        ElseIf _nViewType = enumTCstViewType.StoDpst Then
            ' Stock deposit customers come from their own table, with no image and a point balance
            ' of 0.
            sql = " Select top 500 cstid,cstName,cstDispName,cstIC,cstTel,CAST(NULL as image) as cstSmlImg,cstCardNum,cstExpiredDate, 0 as cstPointBal, cstBirthday " &
         " from TCstStoDpst where cstActive=1 and cstName<>'~Supplier~' and cstType=" & _nCstType & " and (cstDispName like N'" & szSch & "' or cstName like N'" & szSch & "' or cstIC like '" & szSch & "' or  cstTel like '" & szSch & "' or cstCardNum like '" & szSch & "')"
            lcdtList.Clear()
            mdSQLFillData(sql, lcdtList)
        ElseIf _nViewType = enumTCstViewType.Invoice Then
            ' What the customer's invoices (trnhdrType=4, not voided) in this branch still owe: their
            ' round amounts less their payments, as Knock Off reckons each invoice's balance.
            sql = " Select top 500 cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstExpiredDate, 0 as cstPointBal, cstBirthday, " &
                  " ISNULL((Select SUM(h.trnhdrRoundAmt) From TTrnHdr h where h.trnhdrType=4 and h.trnhdrVoidDate is null and h.cstid=VCst.cstid and h.bchid=@bchid),0) - " &
                  " ISNULL((Select SUM(p.trnpymAmt) From TTrnPym p inner join TTrnHdr h on h.bchid=p.bchid and h.trnhdrid=p.trnhdrid where h.trnhdrType=4 and h.trnhdrVoidDate is null and h.cstid=VCst.cstid and h.bchid=@bchid),0) as cstOutstanding " &
                  " from VCst where cstActive=1 and cstName<>'~Supplier~' and cstType=@cstType and (cstDispName like @sch or cstName like @sch or cstIC like @sch or cstTel like @sch or cstCardNum like @sch)"
            lcdtList.Clear()
            ' Unlike the other views, the values go in as parameters; each doubled single quote is
            ' turned back into one, since a parameter is sent as a value and not as SQL text.
            mdSQLFillParam(sql, lcdtList, "@bchid", gnBchid, "@cstType", CInt(_nCstType), "@sch", szSch.Replace("''", "'"))
        End If

        ' Runs after every fill, and also when the view type matched no branch and lcdtList was
        ' left unchanged.
        clsLV.LVAutoColumn(dgLV)

    End Sub

 
    Private Sub dgLV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellDoubleClick
        ' A double-click goes through the same path as OK, including the balance check that can
        ' keep the dialog open.
        OK_Button.PerformClick()
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        ' And binds tighter than OrElse, so each module flag is tested on its own; when any
        ' deposit, top-up or deposit-point mode is active, clearing the customer selects the CASH
        ' customer (id 1) instead of id 0.
        If mdUseDepositPoint() OrElse gModuleType And enumModuleType.DepositSelectItem OrElse gModuleType And enumModuleType.DepositNoItem OrElse gModuleType And enumModuleType.TopUpCard Then
            _id = 1
            _szCstName = "CASH"
            _szCstDispName = "CASH"
            _szCardNum = ""
            _decBalanceAmt = 0
        Else
            _id = 0
            _szCstName = ""
            _szCstDispName = ""
            _szCardNum = ""
            _decBalanceAmt = 0
        End If
        ' Clearing also counts as a successful result, so the caller sees OK and reads the reset
        ' fields.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        DoSch()
    End Sub

    Private Sub btReadIC_Click(sender As Object, e As EventArgs) Handles btReadIC.Click
        Dim mkNet As New MYIDLib.MyIDCom, szMyCardReader As String = ""

        ' IsMyCardReady both checks for a reader and returns the name of the first one through
        ' szMyCardReader.
        If Not IsMyCardReady(mkNet, szMyCardReader) Then
            MsgBox(mdGetLangString("Global", "ErrorOfMyCardIC", ""), MsgBoxStyle.Information)
            Exit Sub
        End If
        
        ' Both buttons stay disabled while the card is read; every failure path below turns them
        ' back on before it exits.
        btReadIC.Enabled = False
        btSearch.Enabled = False
        ' Repaints now, so the disabled buttons show before the blocking reader calls run.
        Me.Refresh()

        ' A nonzero return from the reader library means failure, here and in the calls below.
        If mkNet.ConnectReader(szMyCardReader, 0) <> 0 Then
            MsgBox(mdGetLangString("Global", "ErrorOfMyCardIC", ""), MsgBoxStyle.Information)
            btReadIC.Enabled = True
            btSearch.Enabled = True
            Exit Sub
        End If

        Dim lnErr As UShort
        'Start to read 
        If mkNet.ReadMYIDCard(lnErr) <> 0 Then
            MsgBox(mdGetLangString("Global", "ErrorOfMyCardIC", ""), MsgBoxStyle.Information)
            ' The reader is now connected, so each later failure disconnects it before returning.
            mkNet.DisconnectReader()
            btReadIC.Enabled = True
            btSearch.Enabled = True
            Exit Sub
        End If

        Me.Refresh()

        'Get information - JPN Identity No
        Dim lszJPNIDNo As String = ""
        If mkNet.GetInfo(mkNet.JPN_IC, lszJPNIDNo) <> 0 Then
            MsgBox(mdGetLangString("Global", "ErrorOfMyCardIC", ""), MsgBoxStyle.Information)
            mkNet.DisconnectReader()
            btReadIC.Enabled = True
            btSearch.Enabled = True
            Exit Sub
        End If
        ' The identity number becomes the search text, and the click on btSearch runs DoSch with
        ' it at once.
        txtSch.Text = lszJPNIDNo
        btReadIC.Enabled = True
        btSearch.Enabled = True
        btSearch.PerformClick()

    End Sub

    Private Function IsMyCardReady(ByRef mkNet As MYIDLib.MyIDCom, ByRef szMyCardReader As String) As Boolean
        Try


            ''check readers
            Dim lszReaders As String = ""
            ' A nonzero result means the reader list could not be read.
            If mkNet.ListReaders(lszReaders) <> 0 Then
                Return False
            End If

            Dim larrReader() As String = Split(lszReaders, ",")
            ' Only the first reader is used: a list "ReaderA,ReaderB" gives "ReaderA".
            szMyCardReader = larrReader(0)

            Return True
        Catch ex As Exception
            ' Any exception from the reader library is logged and reported as not ready, so the
            ' caller shows its usual error message.
            clsCommon.LogException("IsMyCardReady : ", ex, "")
            Return False
        End Try

    End Function

 
End Class

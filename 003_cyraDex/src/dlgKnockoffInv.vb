' Records a customer payment that is knocked off against that customer's open invoices, and also
' shows, prints or deletes an existing one. When _nknkoffid is zero on load the dialog is in Add
' mode. Choosing a customer fills lcdtList with the invoices that still have a balance. The
' payment is either typed in the header and spread over the rows in invoice date order, or built
' up from ticked and edited rows, and KnockOffInvoice keeps the header, rows and remaining balance
' in step. Save writes everything in one SQL batch and printing follows; a non-zero id opens the
' record read-only through DispDetail, and Void can delete it.
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit
Imports DevExpress.Utils
Imports DevExpress.XtraRichEdit.Commands
Imports System.IO.File
Imports DevExpress.Spreadsheet
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Xml
Imports System.Threading.Thread

Public Class dlgKnockoffInv

    ''' <summary>
    ''' Id of the knock-off record. Zero on load means a new entry; Save sets it to the new id so
    ''' that PrintInvoice can find the record.
    ''' </summary>
    Public _nknkoffid As Integer = 0
    ''' <summary>
    ''' Branch of the record being shown. Void and PrintInvoice filter on it, and Save sets it to
    ''' mdConst.gnBchid after inserting.
    ''' </summary>
    Public _nBchid As Integer

    ''' <summary>
    ''' Passed to every mdSQLFillData call in this dialog.
    ''' </summary>
    Private _bUseLocalConnOnly As Boolean = True

    ''' <summary>
    ''' Backing table of the grid: one row per invoice, with the tick, the balance and the amount
    ''' knocked off it. DispDetail reloads it, and KnockOffInvoice and the grid events change it.
    ''' </summary>
    Private lcdtList As New DataTable
    Private _dtTrnHdr As New DataTable
    Private _nCstid As Integer


    ''' <summary>
    ''' Set only on load, from _nknkoffid; Add and Delete are the only values this dialog assigns.
    ''' </summary>
    Private _nEditType As enumEditType

    ''' <summary>
    ''' Next free reference number for the branch, read in InitVal; it also caps the document number
    ''' Save accepts.
    ''' </summary>
    Private _nLastRefid As Integer
    Private _szDocPrefix As String
    ''' <summary>
    ''' Only the Payment type shows the delete button when viewing an existing record.
    ''' </summary>
    Public _nKnkOffType As mdConst.enumKnockOffType = enumKnockOffType.Payment

    Private Enum enumEditType
        Add = 0
        Edit = 1
        Delete = 2
    End Enum

    ''' <summary>
    ''' In Add mode nothing is printed or closed unless Save succeeds. In Delete (view) mode the
    ''' button only offers to reprint.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If _nEditType = enumEditType.Add Then
            If Save() = False Then Exit Sub
            PrintInvoice()
        ElseIf _nEditType = enumEditType.Delete Then
            PrintInvoice()
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Void asks for confirmation and returns False when the user declines or the delete fails, so
    ''' the dialog then stays open.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If Void() = False Then Exit Sub

        ' When the registry export flag is "1", the user is told to delete the same document
        ' number in the external accounting package by hand, and the message is logged.
        Dim szExpFlag As String = mdRegistry.mdRegGetLocalMachineString("ExportToSQLAcc", "0")
        If szExpFlag = "1" Then
            Dim SQLAcc As String = mdTools.mdGetLangString("Global", "PlsManuallyDeleteDocNo", "") & txtORNo.Text & mdTools.mdGetLangString("Global", "OnSQLAccountingSoftwareARPayment", "")
            MsgBox(SQLAcc, MsgBoxStyle.Information)

            clsCommon.LogSalesInvoiceMsg(SQLAcc, mdConst.enumInvTypeCost.SalesInvoice)
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Does nothing until a record id exists, and only prints if the user answers Yes.
    ''' </summary>
    Private Sub PrintInvoice()
        If _nknkoffid = 0 Then Exit Sub

        If MsgBox(mdTools.mdGetLangString("Global", "PrintDocument", ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        Dim ds As DataSet
        ds = New DataSet
        Dim btPrinted As Boolean = False
        Dim szSQL As String = ""
        ' Two result sets: company details and the knock-off view rows for this branch and id.
        ' They are renamed so the report layout can bind to them by name.
        szSQL = szSQL & " Select * from TCompany ; " & vbCrLf
        szSQL = szSQL & " Select * from VTrnKnkOffMapPym where bchid=" & _nBchid & " AND trnknkoffid=" & _nknkoffid & " ; " & vbCrLf

        mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)
        ds.Tables(0).TableName = "CompanyInfo"
        ds.Tables(1).TableName = "VTrnKnkOffMapPym"

        Dim clsPrintDev As New clsPrintDevRpt
        ' The registry value xmlDesign selects the report path. "1" opens the designer before
        ' printing, "2" prints with False as the fourth argument, and any other value prints with
        ' True.
        If mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "1" Then
            clsPrintDev.DevReportDesign(Me, ds, clsXmlSto.enumXmlStoType.TypeRptKnockOffInvoice)
        End If
        If mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "2" Then
            btPrinted = clsPrintDev.DevReportPrint(Me, ds, clsXmlSto.enumXmlStoType.TypeRptKnockOffInvoice, False, False)
        Else
            btPrinted = clsPrintDev.DevReportPrint(Me, ds, clsXmlSto.enumXmlStoType.TypeRptKnockOffInvoice, True, False)
        End If

    End Sub

    ''' <summary>
    ''' The setup order matters. The edit type must be known before InitVal, because
    ''' LoadKnockOffRefNo fills the document number only in Add mode. The grid columns must exist
    ''' before DispDetail fills rows.
    ''' </summary>
    Private Sub dlgKnockoffInv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Knock off Invoice"

        mdTools.mdChgCulture(Me, GetType(dlgKnockoffInv))
        mdUtil.mdEventLogging(Me, True)

        clsShapeWindow.SetButtonShape(20, Me.OK_Button, False, 1, 1)
        clsShapeWindow.SetButtonShape(20, Me.Cancel_Button, False, 1, 1)

        ' A caller opens an existing record by setting _nknkoffid, and _nBchid if needed, before
        ' showing the dialog.
        If _nknkoffid = 0 Then
            _nEditType = enumEditType.Add
        Else
            _nEditType = enumEditType.Delete
        End If

        ' InitListStyle and InitListItem prepare the grid; InitVal loads the next reference
        ' number, the document prefix and the payment methods.
        InitListStyle()
        InitListItem()

        InitVal()
        dpDocDate.Format = DateTimePickerFormat.Custom
        dpDocDate.CustomFormat = "dd/MM/yyyy"
        If _nEditType = enumEditType.Add Then
            btDelete.Visible = False
            OK_Button.Text = mdTools.mdGetLangString(Me.Name, "SavePrint", "")
        ElseIf _nEditType = enumEditType.Delete Then
            DispDetail(0, _nknkoffid, _nBchid)
            txtORNo.ReadOnly = True
            txtPayAmt.ReadOnly = True
            txtPymNo.ReadOnly = True
            cbPymMethod.Enabled = False
            txtRemarks.ReadOnly = True
            dgLV.ReadOnly = True
            btCustomer.Enabled = False
            dpDocDate.Enabled = False
            OK_Button.Text = mdTools.mdGetLangString(Me.Name, "Print", "")

            ' The delete button needs both a Payment type record and the
            ' LevelCanDeleteKnockOffInvoice bit in the user's level mask; a missing bit hides it
            ' even for payments.
            If _nKnkOffType = enumKnockOffType.Payment Then
                btDelete.Visible = True
            Else
                btDelete.Visible = False
            End If

            ' The user level is a bit mask, and a zero result of the And means the permission bit
            ' is absent.
            If (mdConst.glUsrLevel And enumUsrLevel.LevelCanDeleteKnockOffInvoice) = 0 Then
                btDelete.Visible = False
            End If
        End If

    End Sub

    Private Sub dlgKnockoffInv_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Only the pay amount column is left editable (see InitListItem); rows cannot be added,
    ''' deleted or resized by the user.
    ''' </summary>
    Private Sub InitListStyle()

        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False 'avoid selection obscured by the arrow
        dgLV.RowTemplate.Height = 50
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

        dgLV.AllowUserToResizeRows = False

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False

        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False

        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False

    End Sub

    ''' <summary>
    ''' Builds the column layout of lcdtList and binds the grid to a DataView over it.
    ''' </summary>
    Private Sub InitListItem()

        Dim dvList As DataView
        dvList = New DataView(lcdtList)

        ' These column names are the ones the grid code, Save, KnockOffInvoice and the SQL result
        ' sets all use; a rename must be made everywhere, or Merge will silently drop the column.
        lcdtList.Columns.Add("Select", System.Type.GetType("System.Boolean"))
        lcdtList.Columns.Add("trnhdrid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("trnhdrCreateDate", System.Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("trnhdrRcpStr", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("trnhdrRoundAmt", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("trnhdrPaidAmt", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("trnhdrBalanceAmt", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("trnhdrPayAmt", System.Type.GetType("System.Decimal"))

        ' The grid generates its columns from lcdtList when the source is assigned, which is why
        ' the named column lookups below work. Turning off auto-generation afterwards keeps them.
        dgLV.DataSource = dvList
        dgLV.AutoGenerateColumns = False

        ' Every column except trnhdrPayAmt and the Select checkbox is read-only, so a user can
        ' only tick rows or change the amount per invoice.
        dgLV.Columns("trnhdrid").Visible = False
        dgLV.Columns("Select").HeaderText = "Select"
        dgLV.Columns("Select").DefaultCellStyle.Format = "dd/MM/yyyy"

        dgLV.Columns("trnhdrCreateDate").HeaderText = mdTools.mdGetLangString(Me.Name, "InvDate", "")
        dgLV.Columns("trnhdrCreateDate").DefaultCellStyle.Format = "dd/MM/yyyy"
        dgLV.Columns("trnhdrCreateDate").ReadOnly = True

        dgLV.Columns("trnhdrRcpStr").HeaderText = mdTools.mdGetLangString(Me.Name, "InvNo", "")
        dgLV.Columns("trnhdrRcpStr").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trnhdrRcpStr").ReadOnly = True

        dgLV.Columns("trnhdrRoundAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "TotalAmount", "")
        dgLV.Columns("trnhdrRoundAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("trnhdrRoundAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrRoundAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrRoundAmt").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trnhdrRoundAmt").ReadOnly = True

        dgLV.Columns("trnhdrPaidAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "PaidAmount", "")
        dgLV.Columns("trnhdrPaidAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("trnhdrPaidAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrPaidAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrPaidAmt").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trnhdrPaidAmt").ReadOnly = True

        dgLV.Columns("trnhdrBalanceAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "BalanceAmount", "")
        dgLV.Columns("trnhdrBalanceAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("trnhdrBalanceAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrBalanceAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrBalanceAmt").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trnhdrBalanceAmt").ReadOnly = True


        dgLV.Columns("trnhdrPayAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "Amount", "")
        dgLV.Columns("trnhdrPayAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("trnhdrPayAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrPayAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trnhdrPayAmt").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trnhdrPayAmt").ReadOnly = False

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' One round trip returns three result sets, used in order: the next reference number, the
    ''' document prefix and the active non-internal payment methods.
    ''' </summary>
    Private Sub InitVal()
        Dim ds As DataSet
        ds = New DataSet

        ' The next reference is the branch's highest Payment reference plus one, or 1 when there
        ' is none, because of the ISNULL(...,0)+1.
        mdSqlComm.mdSQLFillData(" SELECT ISNULL(MAX(trnknkoffRefid),0)+1 from TTrnKnkOff where trnknkoffType=" & mdConst.enumKnockOffType.Payment & " AND bchid=" & mdConst.gnBchid & vbCrLf _
                                & " SELECT docPrefix from TDocPrefix where docid=" & mdConst.enumDocType.KnockOffPayment & " and bchid=" & mdConst.gnBchid & vbCrLf _
                                & " SELECT pymtypeid, pymtypeName from TPymType where pymtypeActive=1 AND pymtypeInternalUse=0 and bchid=" & mdConst.gnBchid & " ORDER BY pymtypeIndex " & vbCrLf _
                                , ds, _bUseLocalConnOnly, Nothing)

        ' Reads the first row of each result set; a TDocPrefix row for KnockOffPayment and this
        ' branch must exist.
        _nLastRefid = mdUtil.mdVal(ds.Tables(0)(0)(0))
        _szDocPrefix = ds.Tables(1)(0)(0).ToString.Trim
        cbPymMethod.DataSource = ds.Tables(2)
        cbPymMethod.DisplayMember = "pymtypeName"
        cbPymMethod.ValueMember = "pymtypeid"
        LoadKnockOffRefNo()
    End Sub

    ''' <summary>
    ''' The document number is the prefix followed by the reference padded to six digits; for
    ''' example, prefix P and reference 42 give P000042.
    ''' </summary>
    Private Sub LoadKnockOffRefNo()
        If _nEditType = enumEditType.Add Then
            txtORNo.Text = _szDocPrefix & _nLastRefid.ToString("000000")
        End If
    End Sub

    ''' <summary>
    ''' Open invoices of one customer in one branch, with {0} as cstid and {1} as bchid. Only rows
    ''' with trnhdrType 4 and no void date are taken. The amount paid so far is summed from TTrnPym,
    ''' and rows whose round amount minus paid amount is zero are left out, oldest first.
    ''' </summary>
    Public Shared szSQL_TransPaymentByCstid As String = _
        <xml><![CDATA[

IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable; 

declare @cstid int;
declare @bchid int;

set @cstid=({0});
set @bchid={1};

Select  CAST(0 as bit) as 'Select', trnhdrid, trnhdrRcpStr, trnhdrRoundAmt, trnhdrCreateDate, CAST(0 as money) as trnhdrBalanceAmt,
        (Select ISNULL(SUM(trnpymAmt),0) From TTrnPym where bchid=a.bchid and trnhdrid=a.trnhdrid) as trnhdrPaidAmt
INTO    #temptable
FROM    TTrnHdr as a
WHERE   trnhdrType=4 and trnhdrVoidDate is null and cstid=@cstid and bchid=@bchid;

UPDATE #temptable SET trnhdrBalanceAmt=trnhdrRoundAmt-trnhdrPaidAmt;

SELECT  * FROM #temptable where trnhdrBalanceAmt<>0 order by trnhdrCreateDate ;

DROP TABLE #temptable; 

    ]]></xml>.Value

    ''' <summary>
    ''' Rebuilds the rows of an existing knock-off, with {0} as its id and {1} as bchid, as they
    ''' stood before it was made. T-SQL evaluates every SET expression against the row's old values,
    ''' so both updates use the original paid total. For example, an invoice of 100 with 70 paid in
    ''' total, 30 of it by this knock-off, shows a balance of 60 and paid 40. The second result set
    ''' gives the header fields for DispDetail.
    ''' </summary>
    Public Shared szSQL_TransPaymentById As String = _
    <xml><![CDATA[

IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable; 

declare @knkoffid int;
declare @bchid int;

set @knkoffid={0};
set @bchid={1};

Select  CAST(1 as bit) as 'Select', trnhdrid, trnhdrRcpStr, trnhdrRoundAmt, trnhdrCreateDate, CAST(0 as money) as trnhdrBalanceAmt,
        (Select ISNULL(SUM(trnpymAmt),0) From TTrnPym where bchid=a.bchid and trnhdrid=a.trnhdrid) as trnhdrPaidAmt,
        trnpymAmt as trnhdrPayAmt
INTO	#temptable
FROM    VTrnPym as a
WHERE   trnknkoffid=@knkoffid and bchid=@bchid;

UPDATE #temptable SET trnhdrBalanceAmt=trnhdrRoundAmt-trnhdrPaidAmt+trnhdrPayAmt, trnhdrPaidAmt=trnhdrPaidAmt-trnhdrPayAmt;

SELECT * FROM #temptable order by trnhdrCreateDate ;
SELECT * FROM VTrnPym where trnknkoffid=@knkoffid and bchid=@bchid;

DROP TABLE #temptable; 

    ]]></xml>.Value

    ''' <summary>
    ''' Fills lcdtList for a customer (nKnockOffid zero) or for an existing knock-off, and updates
    ''' the balance total. In Delete mode it also fills the header controls.
    ''' </summary>
    Private Sub DispDetail(ByVal cstid As Integer, ByVal nKnockOffid As Integer, ByVal nBchid As Integer)
        Dim szSQL As String
        Dim ds As DataSet
        ds = New DataSet

        ' With neither a customer nor a record there is nothing to list, so the grid is emptied.
        If nKnockOffid = 0 Then
            If cstid = 0 Then
                lcdtList.Clear()
                Exit Sub
            End If

            'Create temp table
            szSQL = String.Format(szSQL_TransPaymentByCstid, cstid, mdConst.gnBchid)

        Else
            ' A zero branch falls back to the current one.
            If nBchid = 0 Then nBchid = mdConst.gnBchid

            szSQL = String.Format(szSQL_TransPaymentById, nKnockOffid, nBchid)
        End If

        mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)
        lcdtList.Clear()

        ' Merge copies the rows into the existing schema, and Ignore drops columns lcdtList lacks.
        ' The customer query returns no trnhdrPayAmt, so that column stays null until
        ' KnockOffInvoice sets it.
        lcdtList.Merge(ds.Tables(0), True, MissingSchemaAction.Ignore)
        ' Compute's SUM over an empty table gives DBNull, which is passed through mdUtil.mdVal
        ' before formatting.
        txtBalAmt.Text = mdUtil.mdVal(lcdtList.Compute("SUM(trnhdrBalanceAmt)", "")).ToString("#,##0.00;-#,##0.00")

        ' Uses the first row of the view returned as the second result set; only the by-id query
        ' returns it, so this branch needs Delete mode to go with a non-zero id.
        If _nEditType = enumEditType.Delete Then
            Dim dr As DataRow
            dr = ds.Tables(1).Rows(0)

            _nCstid = dr("cstid")
            txtCustName.Text = dr("cstDispName")
            txtRemarks.Text = dr("trnknkoffRemarks")
            txtPymNo.Text = dr("trnpymNo")
            txtORNo.Text = dr("trnknkoffDocNo")
            cbPymMethod.SelectedValue = dr("pymtypeid")
            txtPayAmt.Text = mdUtil.mdVal(dr("trnknkoffTotalAmt")).ToString("#,##0.00;-#,##0.00")
            dpDocDate.Value = dr("trnknkoffDocDate")
        End If

        Call clsLV.LVAutoColumn(dgLV)

    End Sub


    ''' <summary>
    ''' Checks the cashier state, the amount and the document number, then sends one batch. The
    ''' batch inserts the TTrnKnkOff header, one TTrnPym row per ticked invoice, and an update of
    ''' that invoice's payment fields. Returns True only when the batch hands back the new integer
    ''' id.
    ''' </summary>
    Private Function Save() As Boolean

        Save = False

        ' The cash-open check is skipped when gnBchid is 9999 or when gbMustOpenCash is off. An
        ' Unknown or Closing cashier status blocks the save.
        If mdConst.gnBchid <> 9999 Then
            If mdConst.gbMustOpenCash Then

                Dim szlocCashierStatus As mdConst.enumCashierStatus
                szlocCashierStatus = clsChrCtrl.GetCashierStatus("")
                If szlocCashierStatus = mdConst.enumCashierStatus.Unknown Or szlocCashierStatus = mdConst.enumCashierStatus.Closing Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.OkOnly)
                    Exit Function
                End If
            End If
        End If

        ' A zero payment is refused before any SQL is built.
        If mdUtil.mdVal(txtPayAmt.Text) = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CannotPayBill", ""), MsgBoxStyle.OkOnly)
            Exit Function
        End If

        ' The entered document number, taken as a number by mdUtil.mdVal, may not be above the
        ' next free reference read by InitVal.
        If (mdUtil.mdVal(txtORNo.Text.Trim) > _nLastRefid) Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "DocNoCannotOver", "") & _nLastRefid.ToString, MsgBoxStyle.OkOnly)
            Exit Function
        End If

        Dim szFieldStr As String, szValueStr As String, szInsField As String, szSQL As String
        Dim szInvNo As String

        szSQL = ""
        szFieldStr = ""
        szValueStr = ""
        szInsField = ""

        mdUtil.mdWait(True)

        Try

            szSQL = szSQL & " declare @Count int " & vbCrLf
            szSQL = szSQL & " declare @bchid int " & vbCrLf
            szSQL = szSQL & " declare @knkoffid int " & vbCrLf

            szSQL = szSQL & " declare @docUserNameid int " & vbCrLf

            szSQL = szSQL & " declare @docCardNumid int " & vbCrLf

            ' The batch reads the branch from TCompany into @bchid, and the inserts use it.
            szSQL = szSQL & " SET @bchid=(Select bchid from TCompany); "

            ' The new id is the last id kept in TDocPrefix, or the branch's highest trnknkoffid
            ' when that is zero, plus one. For example, a stored 0 and a maximum of 57 give 58.
            szSQL = szSQL & " SET @knkoffid=(SELECT docHdrLastId FROM TDocPrefix WHERE docid=" & mdConst.enumDocType.KnockOffPayment & " AND bchid=" & mdConst.gnBchid & ") " & vbCrLf
            szSQL = szSQL & " IF @knkoffid=0 BEGIN SET @knkoffid=(ISNULL((select MAX(trnknkoffid) from TTrnKnkOff where bchid=" & mdConst.gnBchid & "),0)) END " & vbCrLf
            szSQL = szSQL & " SET @knkoffid=@knkoffid+1 " & vbCrLf

            szInvNo = txtORNo.Text.Trim

            ' A duplicate document number for the branch makes the batch return a message text and
            ' stop before the transaction. The result check after the fill shows that text, and
            ' Save returns False.
            If _nEditType = enumEditType.Add Then
                szSQL = szSQL & " IF(SELECT Count(*) from TTrnKnkOff where trnknkoffDocNo=N'" & mdDBUtil.mdSQLMkStr(szInvNo) & "' and bchid=" & mdConst.gnBchid & ")>0 BEGIN " & vbCrLf
                szSQL = szSQL & " SELECT N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "DocNoInUsed", "")) & "' RETURN END " & vbCrLf
            End If

            ' The inserts and updates below run inside one transaction that the COMMIT at the end
            ' of the batch closes.
            szSQL = szSQL & " begin transaction " & vbCrLf

            clsDBExec.SQLGetDocName(szSQL, "@docUserNameid", mdConst.glUsrName, False)

            ' mdDBInstString adds one column to the field and value lists. Calls with True pass
            ' SQL expressions or batch variables such as GETDATE() and @bchid; the other calls
            ' pass values.
            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffDocDate", dpDocDate.Value, szInsField, False)

            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "cstid", _nCstid, szInsField, False)
            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffType", enumKnockOffType.Payment, szInsField, False)
            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffTotalAmt", mdUtil.mdVal(txtPayAmt.Text), szInsField, False)
            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffRemarks", txtRemarks.Text.Trim, szInsField, False)

            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffLsUpdateDate", "GETDATE()", szInsField, True)
            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffLsUpUserDocid", "@docUserNameid", szInsField, True)

            ' The header is not tied to a single invoice, so trnhdrid is stored as 0; the link to
            ' each invoice is in the TTrnPym rows.
            mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnhdrid", 0, szInsField, False)

            If _nEditType = enumEditType.Add Then
                mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffDocNo", txtORNo.Text.Trim, szInsField, False)
                mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffRefid", mdUtil.mdVal(txtORNo.Text.Trim), szInsField, False)

                mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffid", "@knkoffid", szInsField, True)
                mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "bchid", "@bchid", szInsField, True)

                mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffCreateDate", "GETDATE()", szInsField, True)
                mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffCreateUserDocid", "@docUserNameid", szInsField, True)

                ' The header insert is written into the batch first, and the lists are then reused
                ' for each payment row.
                mdSqlTSql.mdSQLTransInsert(szSQL, "TTrnKnkOff", szFieldStr, szValueStr)

                ' Only ticked rows create a payment, and each pays its own trnhdrPayAmt with the
                ' payment method and number from the header controls.
                For i As Integer = 0 To lcdtList.Rows.Count - 1
                    If lcdtList(i)("Select") <> False Then
                        ' The lists accumulate, so they are cleared before each row's insert and
                        ' again before its update.
                        szFieldStr = ""
                        szValueStr = ""
                        szInsField = ""

                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnhdrid", lcdtList(i)("trnhdrid"), szInsField, False)


                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymType", cbPymMethod.SelectedValue, szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "pymtypeid", cbPymMethod.SelectedValue, szInsField, False)

                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymAmt", lcdtList(i)("trnhdrPayAmt"), szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymNo", txtPymNo.Text.Trim, szInsField, False)

                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "bchid", "@bchid", szInsField, True)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnknkoffid", "@knkoffid", szInsField, True)

                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymCreateDate", "GETDATE()", szInsField, True)

                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymUniqueId", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymTerminalId", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymApprovalCode", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymInvNo", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymIssuerId", 0, szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymIssuerName", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymTranId", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymRefNo", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymStan", "", szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnpymCCType", 0, szInsField, False)

                        mdSqlTSql.mdSQLTransInsert(szSQL, "TTrnPym", szFieldStr, szValueStr)

                        szFieldStr = ""
                        szValueStr = ""
                        szInsField = ""

                        ' @docCardNumid, filled through clsDBExec.SQLGetDocName for the payment
                        ' number text, is used by the TTrnHdr update below.
                        clsDBExec.SQLGetDocName(szSQL, "@docCardNumid", txtPymNo.Text.Trim, False)

                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnhdrPymType", cbPymMethod.SelectedValue, szInsField, False)
                        mdDBUtil.mdDBInstString(szFieldStr, szValueStr, "trnhdrPymNoDocid", "@docCardNumid", szInsField, True)

                        ' Marks the invoice in this branch with the payment method and payment
                        ' number id used to pay it.
                        mdSqlTSql.mdSQLTransSet(szSQL, "TTrnHdr", szInsField, "trnhdrid=" & lcdtList(i)("trnhdrid") & " AND bchid=@bchid")

                    End If
                Next

            End If

            ' The final SELECT returns the new id, and that is how success is told apart from the
            ' duplicate-number message.
            szSQL = szSQL & " COMMIT TRANSACTION " & vbCrLf
            szSQL = szSQL & " SELECT @knkoffid " & vbCrLf

            Dim ds As DataSet
            ds = New DataSet

            mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)

            ' An integer result is the new id. Anything else is the message text selected by the
            ' batch, which is shown, and Save stays False.
            If TypeOf ds.Tables(0)(0)(0) Is Integer Then
                _nknkoffid = ds.Tables(0)(0)(0)
                _nBchid = mdConst.gnBchid
            Else
                dlgMsgBox.ShowMsg(Me, ds.Tables(0)(0)(0), MsgBoxStyle.OkOnly)
                Exit Try
            End If

            Save = True

        Catch ex As Exception
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
            Exit Try
        End Try

        ' Reached on success, on the message path and after an exception, so the wait state is
        ' always ended.
        mdUtil.mdWait(False)

    End Function

    ''' <summary>
    ''' Asks for confirmation, then deletes the header and its payment rows in one transaction.
    ''' Returns True when the batch returns its final integer.
    ''' </summary>
    Private Function Void() As Boolean

        Void = False

        If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisDocument", ""), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Function
        End If

        Dim szSQL As String

        szSQL = ""

        mdUtil.mdWait(True)

        Try

            szSQL = szSQL & " begin transaction " & vbCrLf

            ' With no branch known, rows are matched on the knock-off id alone, in every branch.
            If _nBchid = 0 Then
                mdSqlTSql.mdSQLTransDelete(szSQL, "TTrnKnkOff", "trnknkoffid=" & _nknkoffid)
                mdSqlTSql.mdSQLTransDelete(szSQL, "TTrnPym", "trnknkoffid=" & _nknkoffid)
            Else
                mdSqlTSql.mdSQLTransDelete(szSQL, "TTrnKnkOff", "trnknkoffid=" & _nknkoffid & " and bchid=" & _nBchid)
                mdSqlTSql.mdSQLTransDelete(szSQL, "TTrnPym", "trnknkoffid=" & _nknkoffid & " and bchid=" & _nBchid)
            End If

            szSQL = szSQL & " COMMIT TRANSACTION " & vbCrLf
            ' The batch ends with SELECT 1, so an integer in the first cell marks success, and any
            ' other value is shown as a message.
            szSQL = szSQL & " SELECT 1 " & vbCrLf

            Dim ds As DataSet
            ds = New DataSet

            mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)

            If TypeOf ds.Tables(0)(0)(0) Is Integer Then
            Else
                dlgMsgBox.ShowMsg(Me, ds.Tables(0)(0)(0), MsgBoxStyle.OkOnly)
                Exit Try
            End If

            Void = True

        Catch ex As Exception
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
            Exit Try
        End Try

        mdUtil.mdWait(False)

    End Function

    ''' <summary>
    ''' Row index plus one of the pay amount cell being validated; CellValidating sets it and
    ''' CellEndEdit subtracts one, then resets it to enumCol.None.
    ''' </summary>
    Dim _bLVDirtyRow As Integer = enumCol.None
    ''' <summary>
    ''' Ticking or unticking an invoice sets its pay amount, and then the header total is rebuilt
    ''' from the rows.
    ''' </summary>
    Private Sub dgLV_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgLV.CellValueChanged
        If _nEditType = enumEditType.Delete Then Exit Sub


        ' A ticked row pays its full balance, unless CellEndEdit left a typed amount in
        ' _decPayAmt; an unticked row pays 0.
        If dgLV.Columns(e.ColumnIndex).Name = "Select" Then
            If dgLV.Rows(e.RowIndex).Cells("Select").Value = True Then
                If _decPayAmt = 0 Then
                    dgLV.Rows(e.RowIndex).Cells("trnhdrPayAmt").Value = dgLV.Rows(e.RowIndex).Cells("trnhdrBalanceAmt").Value
                Else
                    dgLV.Rows(e.RowIndex).Cells("trnhdrPayAmt").Value = _decPayAmt
                End If
            Else
                dgLV.Rows(e.RowIndex).Cells("trnhdrPayAmt").Value = 0
            End If

            ' The typed amount is used only once, for the tick it caused.
            _decPayAmt = 0

            ' KnockOffInvoice(False) writes txtPayAmt; the flag makes the TextChanged event that
            ' follows skip spreading the total back over the rows.
            _bGridChanged = True

            KnockOffInvoice(False)

            dgLV.Invalidate()

        End If

    End Sub
    ''' <summary>
    ''' A checkbox change normally stays pending until the cell is left. Committing it at once makes
    ''' CellValueChanged run on the click itself.
    ''' </summary>
    Private Sub dgLV_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLV.CurrentCellDirtyStateChanged
        If _nEditType = enumEditType.Delete Then Exit Sub


        If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "Select" Then
            If dgLV.IsCurrentCellDirty Then
                dgLV.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after a pay amount edit that CellValidating flagged. A zero amount unticks the row. A
    ''' non-zero amount on an unticked row is kept in _decPayAmt and the row is ticked, so
    ''' CellValueChanged keeps the typed amount rather than the full balance.
    ''' </summary>
    Private Sub dgLV_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLV.CellEndEdit

        If _bLVDirtyRow > enumCol.None Then

            Dim nRowIndx As Integer
            ' Turns the stored row index plus one back into the row index.
            nRowIndx = _bLVDirtyRow - 1

            If dgLV.Columns(e.ColumnIndex).Name = "trnhdrPayAmt" Then

                If mdUtil.mdVal(dgLV.Rows(nRowIndx).Cells("trnhdrPayAmt").Value) = 0 Then
                    _decPayAmt = 0
                    dgLV.Rows(nRowIndx).Cells("Select").Value = False
                Else
                    ' An already ticked row keeps its typed amount, and no tick change follows, so
                    ' nothing is carried over.
                    If dgLV.Rows(nRowIndx).Cells("Select").Value = True Then
                        _decPayAmt = 0
                    Else
                        _decPayAmt = mdUtil.mdVal(dgLV.Rows(nRowIndx).Cells("trnhdrPayAmt").Value)
                        dgLV.Rows(nRowIndx).Cells("Select").Value = True
                    End If
                End If

                _bGridChanged = True


                KnockOffInvoice(False)
            End If
            _bLVDirtyRow = enumCol.None
        End If
    End Sub
    ''' <summary>
    ''' Each entered cell goes straight into edit mode, so typing replaces the amount without
    ''' pressing F2.
    ''' </summary>
    Private Sub dgLV_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEnter
        dgLV.BeginEdit(True)
    End Sub

    ''' <summary>
    ''' Cleans the typed pay amount before it is committed: empty becomes 0, and amounts above the
    ''' row's balance are cut to the balance. For example, balance 80 and typed 100 give 80.
    ''' </summary>
    Private Sub dgLV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgLV.CellValidating
        If _nEditType = enumEditType.Delete Then Exit Sub
        If dgLV.EditingControl Is Nothing Then
            Exit Sub
        End If

        If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "trnhdrPayAmt" Then 'check if the edited cells are coming from the PayAmt column

            ' Flags the row for CellEndEdit. The stored value is one more than the row index.
            _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1 'raise dirty flag
            ' An empty cell is set to 0, and the balance cap is skipped.
            If dgLV.EditingControl.Text.Length = 0 Then
                dgLV.EditingControl.Text = 0
                Exit Sub
            End If

            ' The text is also rewritten through mdUtil.mdVal, so it is stored as a plain number.
            If mdUtil.mdVal(dgLV.EditingControl.Text) > dgLV.Rows(e.RowIndex).Cells("trnhdrBalanceAmt").Value Then
                dgLV.EditingControl.Text = mdUtil.mdVal(dgLV.Rows(e.RowIndex).Cells("trnhdrBalanceAmt").Value)
            Else
                dgLV.EditingControl.Text = mdUtil.mdVal(dgLV.EditingControl.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' True between a grid-driven write to txtPayAmt and the TextChanged event that write raises.
    ''' </summary>
    Dim _bGridChanged As Boolean = False

    ''' <summary>
    ''' Choosing a customer in Add mode clears the amount and reloads the grid with that customer's
    ''' open invoices; in Delete mode only the stored id and name change.
    ''' </summary>
    Private Sub btCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCustomer.Click
        Dim dlg As dlgCstListSel = New dlgCstListSel
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            _nCstid = dlg._id
            txtCustName.Text = dlg._szCstName
            If _nEditType = enumEditType.Add Then
                txtPayAmt.Text = ""
                DispDetail(_nCstid, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Amount typed into an unticked row, carried from CellEndEdit to the CellValueChanged raised
    ''' by ticking that row; 0 means none.
    ''' </summary>
    Dim _decPayAmt As Decimal = 0
    ''' <summary>
    ''' A header amount typed by the user is spread over the rows, but a change written by the grid
    ''' path is skipped once.
    ''' </summary>
    Private Sub txtPayAmt_TextChanged(sender As Object, e As EventArgs) Handles txtPayAmt.TextChanged
        If _nEditType = enumEditType.Delete Then Exit Sub
        If _bGridChanged Then
            _bGridChanged = False
            Exit Sub
        End If

        KnockOffInvoice(True)
    End Sub

    ''' <summary>
    ''' With bIsHdr, the header amount is spread over the rows; without it, the header is set to the
    ''' sum of the row amounts. Either way txtBalAmt shows the total balance minus the total paid.
    ''' </summary>
    Private Sub KnockOffInvoice(bIsHdr As Boolean)

        Dim _BalAmt As Decimal
        Dim _PayAmt As Decimal

        If bIsHdr Then
            ' Mono's grid keeps an open cell edit's first value when the rows change under it and writes
            ' it back when the grid is left, changed or not (.NET's reloads it and writes back only a
            ' change): the edit is closed, so that the rows spread here stay.
            dgLV.CancelEdit()

            ' These locals shadow the class field _decPayAmt, which is left unchanged here.
            Dim _decPayAmt As Decimal
            Dim _decPaym As Decimal
            _decPayAmt = mdUtil.mdVal(txtPayAmt.Text)
            _decPaym = mdUtil.mdVal(txtPayAmt.Text)

            ' The rows are filled in their listed order, which is invoice date order. Each row
            ' takes its full balance until the rest of the amount fits in one row, and the rows
            ' after that are unticked at 0. For example, balances 100 and 50 with 120 typed give
            ' 100 and 20.
            For i As Integer = 0 To lcdtList.Rows.Count - 1
                If _decPaym = 0 Then
                    lcdtList(i)("Select") = False
                    lcdtList(i)("trnhdrPayAmt") = 0
                ElseIf lcdtList(i)("trnhdrBalanceAmt") >= _decPaym Then
                    lcdtList(i)("Select") = True
                    lcdtList(i)("trnhdrPayAmt") = _decPaym
                    _decPaym = 0
                ElseIf lcdtList(i)("trnhdrBalanceAmt") < _decPaym Then
                    lcdtList(i)("Select") = True
                    lcdtList(i)("trnhdrPayAmt") = lcdtList(i)("trnhdrBalanceAmt")
                    _decPaym = _decPaym - lcdtList(i)("trnhdrBalanceAmt")
                End If
            Next

            ' An amount above the total balance is cut down in the header, and TextChanged then
            ' spreads it again with nothing left over. For example, balances 100 and 50 with 200
            ' typed leave 50 over, and the header becomes 150.00.
            If _decPaym <> 0 Then
                txtPayAmt.Text = (_decPayAmt - _decPaym).ToString("#,##0.00;-#,##0.00")
            End If

        Else
            ' Null pay amounts, as left by the customer query, are ignored by SUM; an empty table
            ' gives DBNull, which mdUtil.mdVal handles.
            Dim _decPayAmt As Decimal
            _decPayAmt = mdUtil.mdVal(lcdtList.Compute("SUM(trnhdrPayAmt)", ""))
            txtPayAmt.Text = _decPayAmt.ToString("#,##0.00;-#,##0.00")

        End If

        ' For example, balances of 100 and 50 with 120 paid show 30.00 still open.
        _BalAmt = mdUtil.mdVal(lcdtList.Compute("SUM(trnhdrBalanceAmt)", ""))
        _PayAmt = mdUtil.mdVal(lcdtList.Compute("SUM(trnhdrPayAmt)", ""))
        txtBalAmt.Text = (_BalAmt - _PayAmt).ToString("#,##0.00;-#,##0.00")

    End Sub

End Class

Imports System.Data.SqlClient
Imports System.IO
Imports cyraDex
Imports sirPosSvc

' The jobs of the customer screens: customer details, the customer list, passwords, imports and SMS.
<Collection("SQL Server")>
Public Class BackOfficeCustomerTests
    Inherits BackOfficeJobTests

    Private ReadOnly _oSql As SqlServerFixture

    Public Sub New(ByVal oSql As SqlServerFixture)
        MyBase.New(oSql)
        _oSql = oSql
    End Sub

    ' A customer is added, changed and taken off in Customer Info (its details panel and list).
    <Fact>
    Public Sub CustomerInfoAddsChangesAndDeletes()
        Dim f = Mdi(Of frmCustInfo)()
        Dim oInfo As Object = Ctl(Of Object)(f, "ctlCustInfo")
        Click(f, "btNew")
        Ctl(Of TextBox)(oInfo, "txtName").Text = "FRANK"
        Ctl(Of TextBox)(oInfo, "txtTel").Text = "0191112222"
        Click(f, "btSavePrint")
        Dim nId As Integer = CInt(V("SELECT cstid FROM TCst WHERE cstName=N'FRANK'"))
        Dim dg = Ctl(Of DataGridView)(Ctl(Of Object)(f, "ctlCustList"), "dgLV")
        Assert.Contains(nId, dg.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("ID").Value)))

        dg.ClearSelection()
        dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = nId).Selected = True
        Click(f, "btModify")
        Ctl(Of TextBox)(oInfo, "txtTel").Text = "0193334444"
        Click(f, "btSavePrint")
        Assert.Equal("0193334444", V("SELECT cstTel FROM TCst WHERE cstid=" & nId))

        Using m As New ModalAnswerer
            Click(f, "btDel")
        End Using
        Assert.Equal(0, Q("SELECT * FROM TCst WHERE cstActive=1 AND cstid=" & nId).Rows.Count)
    End Sub

    ' The customer list searches and opens a customer to edit.
    <Fact>
    Public Sub CustomerListSearchesAndEdits()
        Dim f = Mdi(Of frmCustList)()
        Ctl(Of Object)(f, "txtSch").Text = "ALI"
        Click(f, "btSch")
        Assert.Equal("ALICE", Grid(f).Rows(0)("cstName"))
        FocusRow(f, "cstName", "ALICE")
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtEmail").Text = "alice@shop.example"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btView")
        End Using
        Assert.Equal("alice@shop.example", V("SELECT cstEmail FROM TCst WHERE cstid=2"))
        Assert.Equal("alice@shop.example", Grid(f).Select("cstid=2")(0)("cstEmail"))
    End Sub

    ' A customer's password is reset when typed twice the same.
    <Fact>
    Public Sub CustomerPasswordIsReset()
        Dim szSeen As New List(Of String)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "ALICE"))
                               Click(w, "btSelCust")
                           End Using
                           Ctl(Of TextBox)(w, "txtPw").Text = "1234"
                           Ctl(Of TextBox)(w, "txtVerPw").Text = "1235"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           szSeen.Add(CStr(V("SELECT ISNULL(cstPassword,'') FROM TCst WHERE cstid=2")))
                           Ctl(Of TextBox)(w, "txtVerPw").Text = "1234"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           Return DialogResult.OK
                       End Function
            Using dlg As New dlgCstResetPwd
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal("", szSeen(0))
        Assert.Equal(clsKeyCode.GetPasswordEncrypt("1234"), V("SELECT cstPassword FROM TCst WHERE cstid=2"))
    End Sub

    ' Customers come in from a CSV file; a card number already in use is left out.
    <Fact>
    Public Sub CustomersAreImportedFromAFile()
        Dim szCsv = TempFile(".csv")
        File.WriteAllText(szCsv, "cstName,cstTel,cstCardNum" & vbLf & "GINA,0181,C-1" & vbLf & "HANK,0182,C-1" & vbLf)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Using WhenShown(AddressOf IsFileDialog, Function(d) AnswerFile(d, szCsv))
                               Click(w, "btBrowse")
                           End Using
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           Return DialogResult.OK
                       End Function
            Using dlg As New dlgImportCustomer
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal("0181", V("SELECT cstTel FROM TCst WHERE cstName=N'GINA'"))
        Assert.Equal(0, Q("SELECT * FROM TCst WHERE cstName=N'HANK'").Rows.Count)
    End Sub

    ' An SMS goes to the customers picked in the list, not to a number on the block list; the SMS
    ' list shows it.
    <Fact>
    Public Sub SmsGoesToPickedCustomersButNotBlockedNumbers()
        Using cn As New SqlConnection($"Data Source=127.0.0.1,{_oSql.Port};Initial Catalog=master;User ID=sa;Password=sa")
            cn.Open()
            Using cmd As New SqlCommand("IF DB_ID('brasaLixMain') IS NULL CREATE DATABASE brasaLixMain", cn)
                cmd.ExecuteNonQuery()
            End Using
            cn.ChangeDatabase("brasaLixMain")
            Using cmd As New SqlCommand("CREATE TABLE TSMSSend(SMSid int IDENTITY(1,1), SMSCreateDate datetime, cstid int, SMSType int, SMSPhoneNumber nvarchar(50), SMSCstName nvarchar(255), SMSMsg nvarchar(max), SMSKey nvarchar(50), bchid int)", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        _oSql.SetMachineSetting("SMSSQLServer", "127.0.0.1," & _oSql.Port)
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstSMS,cstActive,cstType) VALUES(20,0,0,N'IVY',N'IVY',N'60121110001',1,0),(21,0,0,N'JACK',N'JACK',N'60121110002',1,0)")

        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtNumber").Text = "60121110002"
                           Click(w, "btAdd")
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Using dlg As New dlgSmsBlockList
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal(1, Q("SELECT * FROM TSmsBlock").Rows.Count)

        Dim f = Mdi(Of frmCustInfo)()
        Dim ctlList As Object = Ctl(Of Object)(f, "ctlCustList")
        Ctl(Of Object)(ctlList, "txtSch").Text = ""
        Click(ctlList, "btCustSel")
        Dim dg = Ctl(Of DataGridView)(ctlList, "dgLV")
        dg.ClearSelection()
        For Each r As DataGridViewRow In dg.Rows
            r.Selected = {20, 21}.Contains(CInt(r.Cells("ID").Value))
        Next
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtMsg").Text = "Hi {NAME}"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.Yes)
                               Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.Yes)
                                   Click(w, "OK_Button")
                               End Using
                           End Using
                           Return w.DialogResult
                       End Function
            Ctl(Of ToolStripMenuItem)(ctlList, "cmsdgLVToSMS").PerformClick()
        End Using

        Dim fList = Mdi(Of frmSmsList)()
        Click(fList, "btSch")
        Dim dt = Grid(fList)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("Hi IVY", dt.Rows(0)("SMSMsg"))
    End Sub
End Class

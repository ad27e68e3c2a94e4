Imports System.Data.SqlClient
Imports cyraDex

' The back office's start (mdMain.Main) as a user meets it on a machine whose database does not exist
' yet: the new-database offer, the product and package chosen in dlgProgramModule, the checks of
' DoMainOrder, the login with the administrator's password and the main window with its menu.
<Collection("SQL Server")>
Public Class BackOfficeStartTests

    Private ReadOnly _oSql As SqlServerFixture

    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        ' Other test runs of the program may be running on this machine.
        oSql.SetMachineSetting("RunMultipleProcess", "1")
    End Sub

    <Fact>
    Public Sub StartMakesTheMissingDatabaseThenLogsInToTheMainWindow()
        ' On exit the back office ends the service processes when no front POS runs: none may be ours to lose.
        Assert.Empty(Process.GetProcessesByName("sirPosSvc"))
        _oSql.SetMachineSetting("Database", "bostart")
        gszDBName = ""
        gszInitUsrid = ""
        gLoginType = enumLoginType.Non
        ' InitVal replaces it with the new database's currency symbol (empty).
        gszCurrencySymbol = "?"

        Dim lstMain As New List(Of String)
        Dim tmClose As New Timer With {.Interval = 200}
        AddHandler tmClose.Tick, Sub()
                                     If fMain Is Nothing OrElse Not fMain.Visible Then Exit Sub
                                     tmClose.Stop()
                                     Dim f As frmMain = CType(fMain, frmMain)
                                     lstMain.Add(f.MnMainUserAccounts.Enabled & " " & f.tmAlterRcp.Enabled & " [" & gszCurrencySymbol & "]")
                                     f.Close()
                                 End Sub
        tmClose.Start()
        Using m As New ModalAnswerer
            m.Answer = Function(f)
                           If TypeOf f Is dlgProgramModule Then
                               Dim dlg As dlgProgramModule = CType(f, dlgProgramModule)
                               dlg.cbStartupType.SelectedIndex = 0
                               dlg.cbPackage.SelectedIndex = 5
                               dlg.ckSST.Checked = True
                               dlg.OK_Button.PerformClick()
                               ' The pool keeps the failed login of the missing database for the
                               ' seconds that a user's choices take; the test takes none.
                               SqlConnection.ClearAllPools()
                               Return dlg.DialogResult
                           ElseIf TypeOf f Is dlgLogin Then
                               Dim dlg As dlgLogin = CType(f, dlgLogin)
                               dlg.txtPassword.Text = "8888"
                               dlg.btOK.PerformClick()
                               Return dlg.DialogResult
                           End If
                           Return DialogResult.Yes
                       End Function
            mdMain.Main()
            Assert.Equal({"MessageBoxForm", "dlgProgramModule", "MessageBoxForm", "dlgLogin"}, m.Seen.Select(Function(s) s.Split(":"c)(0)).ToArray())
        End Using
        tmClose.Dispose()

        Assert.Equal("1", glUsrid)
        Assert.Equal({"True True []"}, lstMain)
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("SELECT comInt32 FROM TCommon WHERE comid=53 AND bchid=0", cn)
                Assert.NotEqual(0, CInt(cmd.ExecuteScalar()) And CInt(enumModuleType.SST))
            End Using
        End Using
    End Sub

End Class

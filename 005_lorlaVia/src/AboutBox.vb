''' <summary>
''' About this program: name, version, the database in use and the registration as stored (the
''' package and its expiry date; the check itself stays with clsKeyCode).
''' </summary>
Public Class AboutBox

    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About"
        mdTools.mdChgCulture(Me, GetType(AboutBox))
        mdUtil.mdEventLogging(Me, True)

        lbProduct.Text = gszProjName
        lbVersion.Text = "Version " & My.Application.Info.Version.ToString
        lbDatabase.Text = "Database : " & gszDBName & " @ " & mdRegistry.mdRegGetLocalMachineString("Server", "")
        lbBranch.Text = gszBchName

        Dim bIsExp As Boolean = False
        ' Nothing for a Date is its default value, Date.MinValue; the licence text below tests for
        ' it to leave the date out when GetRegExpDate gives none.
        Dim dtExpDate As Date = Nothing
        Dim nModuleType As Integer = 0
        ' The three values are passed ByRef for GetRegExpDate to fill; when it returns False they
        ' go unused and the licence reads as not registered.
        If clsKeyCode.GetRegExpDate(bIsExp, dtExpDate, nModuleType) Then
            Dim szPkg As String = clsPkgCtrl.GetPkgName(CType(nModuleType, enumModuleType))
            ' Package name, then the expiry date in the short date format only when one was set,
            ' then "  - Expired" when bIsExp is True.
            lbLicence.Text = szPkg & If(dtExpDate = Nothing, "", "  (" & dtExpDate.ToString(gszShortDateFormat) & ")") & If(bIsExp, "  - Expired", "")
        Else
            lbLicence.Text = "Not registered"
        End If
    End Sub

    Private Sub AboutBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        ' Setting DialogResult lets a caller of ShowDialog read OK, and Close also ends the form
        ' when it was shown without ShowDialog.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class

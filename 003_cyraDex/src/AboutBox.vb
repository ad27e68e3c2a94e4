''' <summary>
''' About this program: name, version, the branch and database in use and the registration as
''' stored (the package and its expiry date; the check itself stays with clsKeyCode).
''' </summary>
Public Class AboutBox

    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(AboutBox))

        lbProduct.Text = gszProjName
        lbVersion.Text = "Version " & My.Application.Info.Version.ToString
        lbBranch.Text = gszBchName
        lbDatabase.Text = "Database : " & mdGetSQLDBName() & " @ " & mdGetSQLInst()

        Dim bIsExp As Boolean = False
        Dim dtExpDate As Date = Nothing
        Dim nModuleType As Integer = 0
        If clsKeyCode.GetRegExpDate(bIsExp, dtExpDate, nModuleType) Then
            lbLicence.Text = clsPkgCtrl.GetPkgName(CType(nModuleType, enumModuleType)) & If(dtExpDate = Nothing, "", "  (" & dtExpDate.ToString(gszShortDateFormat) & ")") & If(bIsExp, "  - Expired", "")
        Else
            lbLicence.Text = "Not registered"
        End If
    End Sub

End Class

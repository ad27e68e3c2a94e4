''' <summary>
''' Builds a licence code from the form's company, address, counts, product type, trial flag, expiry
''' date and startup type, and shows it in txtCode. Load fills both combo boxes, and OK reads them
''' by position, so their item order sets the numbers sent to Encrypt_mPosCode.
''' </summary>
Public Class dlgGenCode

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' Lowercasing and trimming before joining means case or stray spaces in the inputs give
        ' the same result.
        Dim vCompany As String = clsKeyCode.GetCompanyAddrLicenceName(txtComp.Text.ToLower.Trim & txtFullAddr.Text.ToLower.Trim)

        Dim vCode As String
        Dim vTerminal As Integer = CInt(mdVal(txtTerminal.Text))
        Dim vAndroid As Integer = CInt(mdVal(txtAndroid.Text))
        Dim vInvalidName As String = ""

        ' Combo positions are 1-based here: "FnbPro" at index 1 gives type 2, and an empty
        ' selection (-1) gives 0.
        vCode = clsKeyCode.Encrypt_mPosCode(vCompany, cbType.SelectedIndex + 1, vTerminal, vAndroid, ckTry.Checked, dpExpDate.Value, CType(cbStartupType.SelectedIndex + 1, enumStartUpType), 0, vInvalidName, "")

        txtCode.Text = vCode

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub dlgGenCode_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "GenCode"

        mdEventLogging(Me, True)

        cbType.Items.Add("FnbBasic")
        cbType.Items.Add("FnbPro")
        cbType.Items.Add("RetailBasic")
        cbType.Items.Add("RetailPro")

        ' Item order maps to enumStartUpType by index + 1, so "mPos Rtl With PLU" is 1.
        cbStartupType.Items.Add("mPos Rtl With PLU")
        cbStartupType.Items.Add("mPos Barcode")
        cbStartupType.Items.Add("mPos Retail")
        cbStartupType.Items.Add("mPos With Properties")
        cbStartupType.Items.Add("mPos Retail Barcode")
        cbStartupType.Items.Add("mPos MSSG")

    End Sub
End Class

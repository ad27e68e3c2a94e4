''' <summary>
''' Offers the cashier's finance jobs as seven buttons plus an exit, and hands the choice back
''' through _RetailFinancialType and the dialog result instead of running anything itself. Load puts
''' the numbers 1 to 7 on the buttons and disables closing and end of day without the closing
''' permission. KeyDown maps the digit keys onto a button array in the same order, so the two arrays
''' must stay in step. Every job button goes through DoSelect, which sets the type, then OK, then
''' closes. Exit resets the type to TypeNon with Cancel.
''' </summary>
Public Class dlgRetailFinancial

#Region "Data Member"
    ''' <summary>
    ''' The finance job chosen. It stays TypeNon when the dialog is left with Cancel, so the caller
    ''' does nothing then whatever the dialog result.
    ''' </summary>
    Public _RetailFinancialType As enumRetailFinancialType = enumRetailFinancialType.TypeNon
    ''' <summary>
    ''' TypeOpen to TypeEOD are the values DoSelect can hand back; TypeNon means no job was chosen.
    ''' </summary>
    Public Enum enumRetailFinancialType
        TypeNon
        TypeOpen
        TypeClose
        TypeBankIn
        TypeExpenses
        TypeAdditionalCash
        TypeCashList
        TypeEOD
    End Enum
#End Region

    Private Sub dlgRetailFinancial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Retail Financial"
        mdChgCulture(Me, GetType(dlgRetailFinancial))
        mdEventLogging(Me, True)

        ' The number prefixes show the key shortcuts handled in KeyDown.
        Dim abt() As CButtonLib.CButton = {btOpen, btAdditionalCash, btExpenses, btBankIn, btCashList, btClose, btEOD}
        ' The order of this array sets the shown numbers and must match the array in KeyDown; for
        ' example btCashList is at index 4, so it shows "5" and key 5 fires it.
        For i As Integer = 0 To abt.Length - 1
            abt(i).Text = (i + 1).ToString & " " & abt(i).Text
        Next

        ' Closing the cashier and the end of day need the closing permission.
        Dim bCanClose As Boolean = (glUsrLevel And enumUsrLevel.LevelCanClosingCashier) <> 0
        ' A disabled button is also out of reach by its key, because KeyDown checks Enabled before
        ' PerformClick.
        btClose.Enabled = bCanClose
        btEOD.Enabled = bCanClose
    End Sub

    Private Sub dlgRetailFinancial_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub DoSelect(ByVal nType As enumRetailFinancialType)
        ' The type is stored before the result is set and the form closes, so a caller reading it
        ' after ShowDialog returns sees the choice.
        _RetailFinancialType = nType
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btOpen_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOpen.ClickButtonArea
        DoSelect(enumRetailFinancialType.TypeOpen)
    End Sub

    Private Sub btAdditionalCash_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btAdditionalCash.ClickButtonArea
        DoSelect(enumRetailFinancialType.TypeAdditionalCash)
    End Sub

    Private Sub btExpenses_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btExpenses.ClickButtonArea
        DoSelect(enumRetailFinancialType.TypeExpenses)
    End Sub

    Private Sub btBankIn_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btBankIn.ClickButtonArea
        DoSelect(enumRetailFinancialType.TypeBankIn)
    End Sub

    Private Sub btCashList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashList.ClickButtonArea
        DoSelect(enumRetailFinancialType.TypeCashList)
    End Sub

    Private Sub btClose_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btClose.ClickButtonArea
        DoSelect(enumRetailFinancialType.TypeClose)
    End Sub

    Private Sub btEOD_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btEOD.ClickButtonArea
        DoSelect(enumRetailFinancialType.TypeEOD)
    End Sub

    Private Sub btExit_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btExit.ClickButtonArea
        _RetailFinancialType = enumRetailFinancialType.TypeNon
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRetailFinancial_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim abt() As CButtonLib.CButton = {btOpen, btAdditionalCash, btExpenses, btBankIn, btCashList, btClose, btEOD}
        Dim n As Integer = -1
        ' D1 to D7 and NumPad1 to NumPad7 are consecutive key codes, so subtracting the first code
        ' gives the array index; D3 gives 2, which is btExpenses. Keys 8, 9 and 0 leave n at -1.
        If e.KeyCode >= Keys.D1 AndAlso e.KeyCode <= Keys.D7 Then n = e.KeyCode - Keys.D1
        If e.KeyCode >= Keys.NumPad1 AndAlso e.KeyCode <= Keys.NumPad7 Then n = e.KeyCode - Keys.NumPad1
        If n >= 0 AndAlso abt(n).Enabled Then
            e.Handled = True
            abt(n).PerformClick()
        End If
        If e.KeyCode = Keys.Escape Then btExit.PerformClick()
    End Sub

End Class

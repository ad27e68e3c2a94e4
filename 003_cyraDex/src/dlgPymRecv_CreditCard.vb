''' <summary>
''' A modal picker that records which payment method the user chose. Each payment button stores its
''' own enumPymType value in the public _PymType field, sets DialogResult to OK and closes the form.
''' The Exit button sets Cancel and leaves the field unchanged. Once the dialog closes, a caller can
''' check DialogResult first and read _PymType only on OK.
''' </summary>
Public Class dlgPymRecv_CreditCard
    ''' <summary>
    ''' Starts as Cash, so a fresh instance cancelled through Exit still reads Cash here; only
    ''' DialogResult tells a Cash choice from a cancel.
    ''' </summary>
    Public _PymType As enumPymType = enumPymType.Cash

    Private Sub btExit_Click(sender As Object, e As EventArgs) Handles btExit.Click
        ' No assignment to _PymType, so a reused instance keeps whatever it held before this
        ' cancel.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btVisa_Click(sender As Object, e As EventArgs) Handles btVisa.Click
        ' The field is set before the form closes, so the value is already in place when the
        ' caller regains control.
        _PymType = enumPymType.VisaCard
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btMaster_Click(sender As Object, e As EventArgs) Handles btMaster.Click
        _PymType = enumPymType.MasterCard
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btDinersClub_Click(sender As Object, e As EventArgs) Handles btDinersClub.Click
        _PymType = enumPymType.DinersClub
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btAmExp_Click(sender As Object, e As EventArgs) Handles btAMEX.Click
        _PymType = enumPymType.AMEX
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btJCB_Click(sender As Object, e As EventArgs) Handles btJCB.Click
        _PymType = enumPymType.JCB
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCash_Click(sender As Object, e As EventArgs) Handles btCash.Click
        ' Same value as the field's default, but with an OK result, which is what separates a real
        ' Cash pick from Exit.
        _PymType = enumPymType.Cash
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCheque_Click(sender As Object, e As EventArgs) Handles btCheque.Click
        _PymType = enumPymType.Cheque
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btVoucher_Click(sender As Object, e As EventArgs) Handles btVoucher.Click
        _PymType = enumPymType.Voucher
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btOutlet_Click(sender As Object, e As EventArgs) Handles btOutlet.Click
        _PymType = enumPymType.Outlet
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btStaffMeal_Click(sender As Object, e As EventArgs) Handles btStaffMeal.Click
        _PymType = enumPymType.StaffMeal
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btManagerMeal_Click(sender As Object, e As EventArgs) Handles btManagerMeal.Click
        _PymType = enumPymType.ManagerMeal
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btEntertainmentMeal_Click(sender As Object, e As EventArgs) Handles btEntertainmentMeal.Click
        _PymType = enumPymType.EntertainmentMeal
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btATM_Click(sender As Object, e As EventArgs) Handles btATM.Click
        _PymType = enumPymType.ATM
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btRM20_Click(sender As Object, e As EventArgs) Handles btRM20.Click
        ' RM20 and RM50 each map to their own payment type, in the same way as the other buttons.
        _PymType = enumPymType.RM20
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btRM50_Click(sender As Object, e As EventArgs) Handles btRM50.Click
        _PymType = enumPymType.RM50
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub


End Class

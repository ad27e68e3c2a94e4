''' <summary>
''' Presents retail actions as a column of buttons and reports the chosen one to the caller through
''' _RetailOtherType and DialogResult. On load it numbers the captions, hides or disables buttons by
''' user-level bits, module flags, start-up type and key code, then restacks the visible buttons and
''' fits the form height to them. Each action button sets the field and closes with OK. Exit closes
''' with Cancel and leaves the field unchanged.
''' </summary>
Public Class dlgRetailOther
    Public Enum enumRetailOtherType
        TypeNon = 0
        TypeCustomer = 1
        TypeHoldBill = 2
        TypeFinancial = 4
        TypeNewDeposit = 5
        TypeDepositList = 6
        TypeClear = 7
        TypeKnockOffInv = 8
        TypeCheckBalance = 9
        TypeCustomerEyeRecord = 10
        TypeReleaseBill = 11
    End Enum
    ''' <summary>
    ''' Starts as TypeNon (0) and keeps its earlier value when Exit is pressed, so it only reflects
    ''' a choice after an OK result.
    ''' </summary>
    Public _RetailOtherType As enumRetailOtherType

    Private Sub RunExit()
        ' OK tells the caller that _RetailOtherType was just set by an action button.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btExit_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btExit.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRetailOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Retail Other"
        mdTools.mdChgCulture(Me, GetType(dlgRetailOther))
        mdUtil.mdEventLogging(Me, True)
        ' Digits 1 to 8 are added once per load; btEyeRecord and btExit get no number.
        btHoldBill.Text = "1 " & btHoldBill.Text
        btReleaseBill.Text = "2 " & btReleaseBill.Text
        btFinancial.Text = "3 " & btFinancial.Text
        btNewDeposit.Text = "4 " & btNewDeposit.Text
        btDpstList.Text = "5 " & btDpstList.Text
        btKnockOffInv.Text = "6 " & btKnockOffInv.Text
        btClear.Text = "7 " & btClear.Text
        btCheckBal.Text = "8 " & btCheckBal.Text


        ' Bitwise test of the user's level flags; Financial stays visible but disabled without the
        ' closing-cashier right.
        If (glUsrLevel And enumUsrLevel.LevelCanClosingCashier) = 0 Then
            btFinancial.Enabled = False
        Else
            btFinancial.Enabled = True
        End If
        ' Deposit buttons show only when the key code matches this value or the DepositSelectItem
        ' module flag is set.
        If clsKeyCode.GetKeyCode <> "pKhG54" AndAlso (gModuleType And enumModuleType.DepositSelectItem) = 0 Then
            btNewDeposit.Visible = False
            btDpstList.Visible = False
        End If
        ' The eyewear start-up or matching key code swaps hold, release and knock-off for the
        ' eye-record button; otherwise the eye-record button is hidden.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            btHoldBill.Visible = False
            btReleaseBill.Visible = False
            btKnockOffInv.Visible = False
        Else
            btEyeRecord.Visible = False
        End If
        ' Knock-off can be hidden by either this rule or the one above.
        If (gModuleType And enumModuleType.Invoicing) = 0 Then
            btKnockOffInv.Visible = False
        End If

        If (gModuleType And enumModuleType.CustomerPoint) = 0 Then
            btCheckBal.Visible = False
        End If

        ' Array order fixes the top-to-bottom order used by the layout loop below.
        Dim ctrl() As CButtonLib.CButton = {Me.btHoldBill, Me.btReleaseBill, Me.btFinancial, Me.btNewDeposit, Me.btDpstList, Me.btKnockOffInv, Me.btClear, Me.btCheckBal, Me.btEyeRecord, Me.btExit}
        Dim prevCtrl As CButtonLib.CButton = ctrl(0)
        For intI As Integer = 1 To ctrl.Length - 1
            If ctrl(intI).Visible Then
                If prevCtrl.Visible = False Then
                    ' Happens only while prevCtrl is still a hidden btHoldBill, so the first
                    ' visible button takes its Left and Top; e.g. hold bill hidden at Top 10 puts
                    ' release bill at Top 10.
                    ctrl(intI).SetBounds(prevCtrl.Left, prevCtrl.Top, ctrl(intI).Width, ctrl(intI).Height)
                Else
                    ' Later buttons keep their own Left and sit 2 pixels below the last visible
                    ' one; e.g. Top 10 and Height 40 give Top 52.
                    ctrl(intI).SetBounds(ctrl(intI).Left, prevCtrl.Top + prevCtrl.Height + 2, ctrl(intI).Width, ctrl(intI).Height)
                End If
                prevCtrl = ctrl(intI)
            End If
        Next
        ' prevCtrl ends at the last visible button, normally btExit, and 30 pixels are left below
        ' it.
        Me.Height = prevCtrl.Top + prevCtrl.Height + 30

        ' Runs after layout, so a disabled knock-off button still keeps its slot.
        If (glUsrLevel And enumUsrLevel.LevelCanDoSalesInvoice) = 0 Then
            btKnockOffInv.Enabled = False
        Else
            btKnockOffInv.Enabled = True
        End If

    End Sub

    Private Sub btHoldBill_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btHoldBill.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeHoldBill
        RunExit()
    End Sub

    Private Sub btReleaseBill_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btReleaseBill.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeReleaseBill
        RunExit()
    End Sub

    Private Sub btFinancial_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btFinancial.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeFinancial
        RunExit()
    End Sub

    Private Sub btNewDeposit_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btNewDeposit.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeNewDeposit
        RunExit()
    End Sub

    Private Sub btDpstList_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btDpstList.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeDepositList
        RunExit()
    End Sub

    Private Sub btClear_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btClear.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeClear
        RunExit()
    End Sub

    Private Sub btKnockOffInv_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btKnockOffInv.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeKnockOffInv
        RunExit()
    End Sub

    Private Sub btCheckBal_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btCheckBal.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeCheckBalance
        RunExit()
    End Sub

    Private Sub btEyeRecord_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btEyeRecord.ClickButtonArea
        _RetailOtherType = enumRetailOtherType.TypeCustomerEyeRecord
        RunExit()
    End Sub

End Class

' Takes a number into txtQty from the on-screen pad, the keyboard or direct typing, and closes
' with OK only when the entry passes a check that depends on the mode. _Type picks the mode. In
' FormPrice mode, OK closes even on an empty entry. In the other modes the value must be non-zero.
' Load connects the pad to txtQty, and Shown puts focus on it.
Imports DevExpress.Utils
Public Class dlgOrder_Qty
    Enum enumFormType
        Non = 0
        FormQty = 1
        FormPrice = 2
    End Enum
    Public _Type As enumFormType = enumFormType.Non


    Private Sub dlgOrder_Qty_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    Private Sub dlgOrder_Qty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "Qty"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_Qty))
        mdUtil.mdEventLogging(Me, True)

        CtlPadNum1.TextBoxControl = txtQty
        CtlPadNum1.KeyMinus = False

    End Sub
    Private Sub dlgOrder_Qty_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub CtlPadNum1_NumClick(ByVal sender As Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtQty.Text = ""
        ElseIf szNum = "back" Then
            ' The length check keeps Substring from getting a length of -1 when the text is empty.
            If txtQty.Text.Length <> 0 Then
                txtQty.Text = txtQty.Text.Substring(0, txtQty.Text.Length - 1)
            End If
        Else
            ' The current selection is cleared before the digit is appended at the end, so a fully
            ' selected entry is replaced rather than extended.
            txtQty.SelectedText = ""
            txtQty.Text &= szNum
        End If
    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOrder_Qty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles Me.KeyPress

        ' Keys typed while another control has focus are sent to txtQty. Backspace drops the last
        ' character. Any other character moves focus to txtQty and is appended there, with the
        ' caret placed at the end. While txtQty has focus, its own editing handles the key.
        If Not Me.ActiveControl.Equals(txtQty) Then
            If e.KeyChar = Chr(Keys.Back) Then
                If txtQty.Text.Length <> 0 Then
                    txtQty.Text = txtQty.Text.Substring(0, txtQty.Text.Length - 1)
                End If
            Else
                txtQty.Focus()
                txtQty.Text &= e.KeyChar
                txtQty.SelectionStart = txtQty.Text.Length
            End If
        End If
    End Sub

    Private Sub dlgOrder_Qty_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Me.Shown
        txtQty.Focus()
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        If _Type = enumFormType.FormPrice Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Return
        End If

        ' Both branches accept exactly the non-zero values. An entry of -2 closes with OK, while
        ' an entry that mdVal reads as 0 leaves the dialog open.
        If gStartUpType = enumStartUpType.POS_RetailBarcode _
            OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory _
            OrElse gStartUpType = enumStartUpType.POS_Eyewear _
            OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreen _
            OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
            If mdVal(txtQty.Text) <> 0 Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        Else
            If mdVal(txtQty.Text) > 0 Or mdVal(txtQty.Text) < 0 Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

End Class

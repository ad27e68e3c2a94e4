''' <summary>
''' Dialog for entering the quantity and price of one stock item on an order. The caller sets the
''' public fields before showing it, and Load then fills the text boxes through DispDetail. When
''' _bEdit is set, the boxes show those fields; for a new line, the price comes from TStoItmAcc and
''' the quantity starts at 1. OK returns Cancel when nothing differs from the fields; otherwise it
''' validates and returns OK, leaving the entered values in the text boxes. The plus and minus
''' buttons, PageUp and PageDown, and the + and - keys in the quantity box all step the quantity by
''' one.
''' </summary>
Public Class dlgOdrStoItm

    Dim lstMapID As New List(Of Integer)
    Private _bInit As Boolean = False

    ''' <summary>
    ''' These are inputs the caller sets. _bEdit chooses whether DispDetail shows these fields or
    ''' loads the price from the database, and _bReadOnly hides OK.
    ''' </summary>
    Public _bEdit As Boolean = False
    Public _bReadOnly As Boolean = False
    Public _nItmId As Integer = 0
    Public _szItmName As String = ""
    Public _decQty As Decimal
    Public _decPrice As Decimal


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim bCloseWindow As Boolean = False

        ' The checks stop at the first difference, and an unchanged dialog is treated like Cancel.
        ' For a new item, _decQty stays 0 unless the caller sets it while txtQty shows 1, so the
        ' quantity counts as changed and validation runs.
        If Not bCloseWindow Then
            If Not _szItmName = txtName.Text Then bCloseWindow = True
        End If
        If Not bCloseWindow Then
            If (_decQty <> mdUtil.mdVal(txtQty.Text)) Then bCloseWindow = True
        End If
        If Not bCloseWindow Then
            If (_decPrice <> mdUtil.mdVal(txtPrice.Text)) Then bCloseWindow = True
        End If

        If Not bCloseWindow Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        If (txtName.Text.Trim = "") Then
            MsgBox(mdTools.mdGetLangString(Name, "ItemNameCannotEmpty", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If (mdUtil.mdVal(txtPrice.Text.Trim) < 0) Then
            MsgBox(mdTools.mdGetLangString(Name, "PriceError", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If (mdUtil.mdVal(txtQty.Text.Trim) <= 0) Then
            MsgBox(mdTools.mdGetLangString(Name, "QtyError", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub


    Private Sub dlgOdrStoItm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            OK_Button.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub dlgOdrStoItm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Order Stock Item"
        mdTools.mdChgCulture(Me, GetType(dlgOdrStoItm))
        mdUtil.mdEventLogging(Me, True)
        DispDetail()
        clsShapeWindow.SetButtonShape(20, btQtyPlus, False, 1, 1)
        clsShapeWindow.SetButtonShape(20, btQtyMinus, False, 1, 1)

        clsShapeWindow.SetButtonShape(20, OK_Button, False, 1, 1)
        clsShapeWindow.SetButtonShape(20, Cancel_Button, False, 1, 1)

        If Not _bReadOnly = True Then
        Else
            OK_Button.Visible = False
            Cancel_Button.Text = mdTools.mdGetLangString("resLang", "Close", "")
        End If
        _bInit = True
    End Sub

    Private Sub dlgOdrStoItm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focus lands on the quantity with its text selected, so typing replaces it.
        txtQty.Focus()
        txtQty.SelectAll()
    End Sub

    Private Sub dlgOdrStoItm_PageUpDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.PageUp Then

            e.Handled = True
            btQtyPlus.PerformClick()
            Exit Sub
        End If

        If e.KeyCode = Keys.PageDown Then
            e.Handled = True
            btQtyMinus.PerformClick()

            Exit Sub
        End If
    End Sub

    Sub DispDetail()

        txtName.Text = _szItmName
        If _bEdit Then
            ' For example, 2.5 shows as 2.5 and 3 as 3. The price format keeps two to four
            ' decimals, so 1234.5 shows as 1,234.50.
            txtQty.Text = _decQty.ToString("##0.####")
            txtPrice.Text = _decPrice.ToString("#,##0.00##;-#,##0.00##")

        Else
            Dim ds As New DataSet

            ' For a new line, the price is read from the first row returned for _nItmId.
            mdSqlComm.mdSQLFillData(" Select *  from TStoItmAcc where stoitmid=" & _nItmId & " ", ds, False, Nothing)

            txtPrice.Text = CDec(ds.Tables(0).Rows(0).Item("stoitmPrice")).ToString("#,##0.00##;-#,##0.00##")
            txtQty.Text = "1"

        End If

    End Sub

    Private Sub btQtyMinus_Click(sender As Object, e As EventArgs) Handles btQtyMinus.Click
        ' The quantity does not step down from 1 or less, so 2 becomes 1 and a further press
        ' leaves 1.
        If mdUtil.mdVal(txtQty.Text) <= 1 Then Exit Sub
        txtQty.Text = mdUtil.mdVal(txtQty.Text) - 1
        txtQty.SelectAll()
    End Sub

    Private Sub btQtyPlus_Click(sender As Object, e As EventArgs) Handles btQtyPlus.Click
        txtQty.Text = mdUtil.mdVal(txtQty.Text) + 1
        txtQty.SelectAll()

    End Sub


    Private Sub txtQty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQty.KeyPress

        ' Typing + or - steps the quantity instead of inserting the character, because Handled is
        ' set.
        If e.KeyChar = "+" Then
            e.Handled = True
            btQtyPlus.PerformClick()

            Exit Sub
        ElseIf e.KeyChar = "-" Then

            e.Handled = True
            btQtyMinus.PerformClick()
            Exit Sub
        End If
    End Sub

End Class

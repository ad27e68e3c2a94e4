''' <summary>
''' Lets the user pick up to five sort levels, each a field combo (cbLv1–5) paired with an "A to
''' Z"/"Z to A" direction combo (cbAc1–5). Load fills the field lists according to _nType, so _nType
''' has to be set before the form loads. Every level starts on a blank field with its direction
''' combo disabled. Each field combo's change handler enables its direction combo only while a
''' non-blank field is chosen. OK and Cancel just set DialogResult and close.
''' </summary>
Public Class dlgSortOrder
    ''' <summary>
    ''' Only 0, 1 and 2 fill the field combos; any other value leaves them with no items.
    ''' </summary>
    Public _nType As Integer = 0 'int type 0 = prod , type 1 = payeee , type 2 = group
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgSortOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Sort Order"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSortOrder))
        ' VB array bounds are inclusive, so (4) gives the five slots 0 to 4; the same array is
        ' reused for the direction combos below.
        Dim objCtrl(4) As ComboBox

        'set default comboitems
        objCtrl(0) = cbLv1
        objCtrl(1) = cbLv2
        objCtrl(2) = cbLv3
        objCtrl(3) = cbLv4
        objCtrl(4) = cbLv5

        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        If _nType = 0 Then
            For I = 0 To 4
                ' The blank item at index 0 means "no sort at this level" and is what the handlers
                ' test for.
                objCtrl(I).Items.Add("")
                objCtrl(I).Items.Add("Department")
                objCtrl(I).Items.Add("Category")
                objCtrl(I).Items.Add("Name")
                objCtrl(I).Items.Add("PLU")
                objCtrl(I).Items.Add("Price")
                objCtrl(I).SelectedIndex = 0
            Next
        ElseIf _nType = 1 Then
            For J = 0 To 4
                objCtrl(J).Items.Add("")
                objCtrl(J).Items.Add("Name")
                objCtrl(J).SelectedIndex = 0
            Next
        ElseIf _nType = 2 Then
            For K = 0 To 4
                objCtrl(K).Items.Add("")
                objCtrl(K).Items.Add("Category")
                objCtrl(K).Items.Add("Name")
                objCtrl(K).Items.Add("Price")
                objCtrl(K).SelectedIndex = 0
            Next
        End If

        'set default comboitems
        objCtrl(0) = cbAc1
        objCtrl(1) = cbAc2
        objCtrl(2) = cbAc3
        objCtrl(3) = cbAc4
        objCtrl(4) = cbAc5

        For I = 0 To 4
            objCtrl(I).Items.Add("A to Z")
            objCtrl(I).Items.Add("Z to A")
            ' Disabled because every level starts blank; the cbLv handlers enable it.
            objCtrl(I).Enabled = False
            objCtrl(I).SelectedIndex = 0
        Next
    End Sub

    Private Sub cbLv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLv1.SelectedIndexChanged
        ' Picking "Name" enables cbAc1, and going back to the blank entry disables it again. A
        ' disabled combo keeps its last selection.
        cbAc1.Enabled = sender.Text <> ""
    End Sub

    Private Sub cbLv2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLv2.SelectedIndexChanged
        cbAc2.Enabled = sender.Text <> ""
    End Sub

    Private Sub cbLv3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLv3.SelectedIndexChanged
        cbAc3.Enabled = sender.Text <> ""
    End Sub

    Private Sub cbLv4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLv4.SelectedIndexChanged
        cbAc4.Enabled = sender.Text <> ""
    End Sub

    Private Sub cbLv5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLv5.SelectedIndexChanged
        cbAc5.Enabled = sender.Text <> ""
    End Sub

End Class

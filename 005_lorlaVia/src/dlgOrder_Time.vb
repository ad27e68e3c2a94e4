' Modal dialog that collects a time of day in a masked DevExpress editor and reports through
' DialogResult whether the user confirmed or cancelled. The constructor sets up the mask, Load
' applies culture and logging, and Shown puts focus on the editor so typing starts there.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository

Public Class dlgOrder_Time

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        DirectCast(Me.timeEdit.Properties, RepositoryItemTextEdit).Mask.MaskType = MaskType.DateTime
        ' 12-hour mask with an AM/PM designator, so input takes a form such as 02:30 PM.
        DirectCast(Me.timeEdit.Properties, RepositoryItemTextEdit).Mask.EditMask = "hh:mm tt"
        ' Shows the value in the mask format when not editing as well.
        DirectCast(Me.timeEdit, TextEdit).MaskBox.Mask.UseMaskAsDisplayFormat = True
        ' Re-applies the current value so it is redrawn under the new mask.
        Me.timeEdit.RefreshEditValue()
    End Sub
    Private Sub dlgOrder_Time_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub dlgOrder_Time_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Time"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_Time))
        mdUtil.mdEventLogging(Me, True)
    End Sub

    Private Sub dlgOrder_Time_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub
    Private Sub btCancel_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub dlgOrder_Time_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.timeEdit.Focus()
    End Sub
    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class

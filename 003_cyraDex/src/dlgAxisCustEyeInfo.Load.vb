' Prepares the dialog on load by setting its title, turning on event logging, setting up the
' customer lookup filter and the date and type editors, and showing one of two panels based on a
' registry value, then calls InitVal.
Partial Public Class dlgAxisCustEyeInfo
    Inherits System.Windows.Forms.Form

    Private Sub dlgAxisCustEyeInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Customer Prescription Record Info"
        mdUtil.mdEventLogging(Me, True)

        Dim cDev As New clsDevEx
        cDev.DoSearchLookUpEditViewColumnFilterContain(sluCst, sluCstView)

        dateDocDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dateDocDate.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        ' The edit mask matches the display format, so typed and shown dates both use
        ' day/month/year order.
        dateDocDate.Properties.EditMask = "dd/MM/yyyy"
        cbType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor


        ' A LastCustEyeInfo value of "0" shows Panel1 and any other value shows Panel2, so exactly
        ' one panel is visible.
        If (mdRegistry.mdRegGetString("LastCustEyeInfo", "0") = "0") Then
            Panel1.Visible = True
            Panel2.Visible = False
        Else
            Panel1.Visible = False
            Panel2.Visible = True
        End If

        Call InitVal()

    End Sub


End Class

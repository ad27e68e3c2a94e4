''' <summary>
''' A dialog that lists export format choices and closes with OK or Cancel, handing that choice back
''' to the caller through DialogResult.
''' </summary>
Public Class dlvDevExPivotExport

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close, so the caller's ShowDialog returns OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlvDevExPivotExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "DevEx Pivot Export"

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlvDevExPivotExport))

        ' The five format names are added each time the form loads, in this order.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
    End Sub
End Class

' Sends keystrokes typed anywhere on the retail form into the barcode box, unless the order grid
' is editing a cell or the barcode or reference box already has focus.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting.Export.Web
Imports DevExpress.XtraExport.Xls
Imports DevExpress.Utils
Imports DevExpress.Utils.DirectXPaint.Svg
Imports DevExpress.Utils.DPI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Filtering

Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

#Region "BarCode"
    Private Sub frmMainRetail_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' An open grid cell editor keeps its own typing.
        If dgOrder.EditingControl Is Nothing Then
            lbBarcodeError.Text = ""
            If Not Me.ActiveControl.Equals(txtBarcode) AndAlso Not Me.ActiveControl.Equals(txtRefNo) Then
                ' Backspace trims the last barcode character. On an empty box it does nothing and
                ' the key is not marked handled.
                If e.KeyChar = Chr(Keys.Back) Then
                    If txtBarcode.Text.Length <> 0 Then
                        txtBarcode.Text = txtBarcode.Text.Substring(0, txtBarcode.Text.Length - 1)
                        Return
                    End If
                ElseIf e.KeyChar <> ChrW(Keys.Return) Then
                    ' Return is skipped. Any other key, for example '7' with "12" in the box,
                    ' moves focus here and appends it to give "127", and Handled stops the
                    ' original control from also receiving it.
                    txtBarcode.Focus()
                    txtBarcode.SelectedText = ""
                    txtBarcode.Text &= e.KeyChar
                    txtBarcode.SelectionStart = txtBarcode.Text.Length
                    e.Handled = True
                End If
            End If
        End If
    End Sub
#End Region

End Class

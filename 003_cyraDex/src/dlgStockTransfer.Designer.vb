<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStockTransfer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lbItmName = New System.Windows.Forms.Label()
        Me.txtItmName = New System.Windows.Forms.TextBox()
        Me.lbKtnName = New System.Windows.Forms.Label()
        Me.txtKtnName = New System.Windows.Forms.TextBox()
        Me.lbQtyStock = New System.Windows.Forms.Label()
        Me.txtQtyStock = New System.Windows.Forms.TextBox()
        Me.lbKtn = New System.Windows.Forms.Label()
        Me.cbKtn = New System.Windows.Forms.ComboBox()
        Me.lbItm = New System.Windows.Forms.Label()
        Me.cbItm = New System.Windows.Forms.ComboBox()
        Me.lbQty = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(214, 192)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 90
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'lbItmName
        '
        Me.lbItmName.AutoSize = True
        Me.lbItmName.Location = New System.Drawing.Point(12, 15)
        Me.lbItmName.Name = "lbItmName"
        Me.lbItmName.Size = New System.Drawing.Size(90, 13)
        Me.lbItmName.TabIndex = 2
        Me.lbItmName.Text = "Item"
        '
        'txtItmName
        '
        Me.txtItmName.Location = New System.Drawing.Point(108, 12)
        Me.txtItmName.Name = "txtItmName"
        Me.txtItmName.ReadOnly = True
        Me.txtItmName.Size = New System.Drawing.Size(240, 20)
        Me.txtItmName.TabIndex = 3
        '
        'lbKtnName
        '
        Me.lbKtnName.AutoSize = True
        Me.lbKtnName.Location = New System.Drawing.Point(12, 41)
        Me.lbKtnName.Name = "lbKtnName"
        Me.lbKtnName.Size = New System.Drawing.Size(90, 13)
        Me.lbKtnName.TabIndex = 4
        Me.lbKtnName.Text = "Department"
        '
        'txtKtnName
        '
        Me.txtKtnName.Location = New System.Drawing.Point(108, 38)
        Me.txtKtnName.Name = "txtKtnName"
        Me.txtKtnName.ReadOnly = True
        Me.txtKtnName.Size = New System.Drawing.Size(240, 20)
        Me.txtKtnName.TabIndex = 5
        '
        'lbQtyStock
        '
        Me.lbQtyStock.AutoSize = True
        Me.lbQtyStock.Location = New System.Drawing.Point(12, 67)
        Me.lbQtyStock.Name = "lbQtyStock"
        Me.lbQtyStock.Size = New System.Drawing.Size(90, 13)
        Me.lbQtyStock.TabIndex = 6
        Me.lbQtyStock.Text = "Qty In-Stock"
        '
        'txtQtyStock
        '
        Me.txtQtyStock.Location = New System.Drawing.Point(108, 64)
        Me.txtQtyStock.Name = "txtQtyStock"
        Me.txtQtyStock.ReadOnly = True
        Me.txtQtyStock.Size = New System.Drawing.Size(120, 20)
        Me.txtQtyStock.TabIndex = 7
        '
        'lbKtn
        '
        Me.lbKtn.AutoSize = True
        Me.lbKtn.Location = New System.Drawing.Point(12, 106)
        Me.lbKtn.Name = "lbKtn"
        Me.lbKtn.Size = New System.Drawing.Size(90, 13)
        Me.lbKtn.TabIndex = 8
        Me.lbKtn.Text = "To Department"
        '
        'cbKtn
        '
        Me.cbKtn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKtn.FormattingEnabled = True
        Me.cbKtn.Location = New System.Drawing.Point(108, 103)
        Me.cbKtn.Name = "cbKtn"
        Me.cbKtn.Size = New System.Drawing.Size(240, 21)
        Me.cbKtn.TabIndex = 9
        '
        'lbItm
        '
        Me.lbItm.AutoSize = True
        Me.lbItm.Location = New System.Drawing.Point(12, 133)
        Me.lbItm.Name = "lbItm"
        Me.lbItm.Size = New System.Drawing.Size(90, 13)
        Me.lbItm.TabIndex = 10
        Me.lbItm.Text = "To Item"
        '
        'cbItm
        '
        Me.cbItm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbItm.FormattingEnabled = True
        Me.cbItm.Location = New System.Drawing.Point(108, 130)
        Me.cbItm.Name = "cbItm"
        Me.cbItm.Size = New System.Drawing.Size(240, 21)
        Me.cbItm.TabIndex = 11
        '
        'lbQty
        '
        Me.lbQty.AutoSize = True
        Me.lbQty.Location = New System.Drawing.Point(12, 160)
        Me.lbQty.Name = "lbQty"
        Me.lbQty.Size = New System.Drawing.Size(90, 13)
        Me.lbQty.TabIndex = 12
        Me.lbQty.Text = "Qty Transfer"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(108, 157)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(120, 20)
        Me.txtQty.TabIndex = 13
        '
        'dlgStockTransfer
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(372, 233)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.lbQty)
        Me.Controls.Add(Me.cbItm)
        Me.Controls.Add(Me.lbItm)
        Me.Controls.Add(Me.cbKtn)
        Me.Controls.Add(Me.lbKtn)
        Me.Controls.Add(Me.txtQtyStock)
        Me.Controls.Add(Me.lbQtyStock)
        Me.Controls.Add(Me.txtKtnName)
        Me.Controls.Add(Me.lbKtnName)
        Me.Controls.Add(Me.txtItmName)
        Me.Controls.Add(Me.lbItmName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStockTransfer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock Transfer"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbItmName As System.Windows.Forms.Label
    Friend WithEvents txtItmName As System.Windows.Forms.TextBox
    Friend WithEvents lbKtnName As System.Windows.Forms.Label
    Friend WithEvents txtKtnName As System.Windows.Forms.TextBox
    Friend WithEvents lbQtyStock As System.Windows.Forms.Label
    Friend WithEvents txtQtyStock As System.Windows.Forms.TextBox
    Friend WithEvents lbKtn As System.Windows.Forms.Label
    Friend WithEvents cbKtn As System.Windows.Forms.ComboBox
    Friend WithEvents lbItm As System.Windows.Forms.Label
    Friend WithEvents cbItm As System.Windows.Forms.ComboBox
    Friend WithEvents lbQty As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox

End Class

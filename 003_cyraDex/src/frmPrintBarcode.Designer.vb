<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintBarcode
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
        Me.lbSch = New System.Windows.Forms.Label()
        Me.txtSch = New System.Windows.Forms.TextBox()
        Me.btSch = New System.Windows.Forms.Button()
        Me.btReportPrint = New System.Windows.Forms.Button()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbSch
        '
        Me.lbSch.AutoSize = True
        Me.lbSch.Location = New System.Drawing.Point(12, 15)
        Me.lbSch.Name = "lbSch"
        Me.lbSch.TabIndex = 0
        Me.lbSch.Text = "Item"
        '
        'txtSch
        '
        Me.txtSch.Location = New System.Drawing.Point(50, 12)
        Me.txtSch.Name = "txtSch"
        Me.txtSch.Size = New System.Drawing.Size(250, 20)
        Me.txtSch.TabIndex = 1
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(310, 10)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 2
        Me.btSch.Text = "Search"
        '
        'btReportPrint
        '
        Me.btReportPrint.Location = New System.Drawing.Point(391, 10)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(85, 23)
        Me.btReportPrint.TabIndex = 3
        Me.btReportPrint.Text = "Print Report"
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 40)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(976, 548)
        Me.dgLV.TabIndex = 4
        '
        'frmPrintBarcode
        '
        Me.AcceptButton = Me.btSch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.lbSch)
        Me.Controls.Add(Me.txtSch)
        Me.Controls.Add(Me.btSch)
        Me.Controls.Add(Me.btReportPrint)
        Me.Controls.Add(Me.dgLV)
        Me.Name = "frmPrintBarcode"
        Me.Text = "Print Barcode"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbSch As System.Windows.Forms.Label
    Friend WithEvents txtSch As System.Windows.Forms.TextBox
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents btReportPrint As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
End Class

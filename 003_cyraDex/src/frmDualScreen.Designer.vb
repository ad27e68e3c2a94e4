<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDualScreen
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbHdrTaxFee = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbTotalPrice = New System.Windows.Forms.Label()
        Me.lbHdrServiceFee = New System.Windows.Forms.Label()
        Me.dgOrder = New System.Windows.Forms.DataGridView()
        Me.picFly = New System.Windows.Forms.PictureBox()
        Me.tmPicture = New System.Windows.Forms.Timer(Me.components)
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.dgOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.lbHdrTaxFee)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lbTotalPrice)
        Me.Panel1.Controls.Add(Me.lbHdrServiceFee)
        Me.Panel1.Location = New System.Drawing.Point(7, 664)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(319, 93)
        Me.Panel1.TabIndex = 2
        '
        'lbHdrTaxFee
        '
        Me.lbHdrTaxFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbHdrTaxFee.BackColor = System.Drawing.Color.Black
        Me.lbHdrTaxFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHdrTaxFee.ForeColor = System.Drawing.Color.White
        Me.lbHdrTaxFee.Location = New System.Drawing.Point(5, 4)
        Me.lbHdrTaxFee.Name = "lbHdrTaxFee"
        Me.lbHdrTaxFee.Size = New System.Drawing.Size(148, 25)
        Me.lbHdrTaxFee.TabIndex = 0
        Me.lbHdrTaxFee.Text = "RM 1,000.00"
        Me.lbHdrTaxFee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Aquamarine
        Me.Label3.Location = New System.Drawing.Point(168, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Total (RM)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalPrice
        '
        Me.lbTotalPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbTotalPrice.BackColor = System.Drawing.Color.Black
        Me.lbTotalPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTotalPrice.ForeColor = System.Drawing.Color.Aquamarine
        Me.lbTotalPrice.Location = New System.Drawing.Point(162, 20)
        Me.lbTotalPrice.Name = "lbTotalPrice"
        Me.lbTotalPrice.Size = New System.Drawing.Size(149, 55)
        Me.lbTotalPrice.TabIndex = 3
        Me.lbTotalPrice.Text = "1,000.00"
        Me.lbTotalPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbHdrServiceFee
        '
        Me.lbHdrServiceFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbHdrServiceFee.BackColor = System.Drawing.Color.Black
        Me.lbHdrServiceFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHdrServiceFee.ForeColor = System.Drawing.Color.White
        Me.lbHdrServiceFee.Location = New System.Drawing.Point(8, 23)
        Me.lbHdrServiceFee.Name = "lbHdrServiceFee"
        Me.lbHdrServiceFee.Size = New System.Drawing.Size(148, 25)
        Me.lbHdrServiceFee.TabIndex = 1
        Me.lbHdrServiceFee.Text = "RM 1,000.00"
        Me.lbHdrServiceFee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgOrder
        '
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Thistle
        Me.dgOrder.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgOrder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgOrder.BackgroundColor = System.Drawing.Color.White
        Me.dgOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgOrder.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgOrder.Location = New System.Drawing.Point(7, 60)
        Me.dgOrder.Name = "dgOrder"
        Me.dgOrder.Size = New System.Drawing.Size(319, 598)
        Me.dgOrder.TabIndex = 1
        '
        'picFly
        '
        Me.picFly.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.picFly.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picFly.Location = New System.Drawing.Point(332, 60)
        Me.picFly.Name = "picFly"
        Me.picFly.Size = New System.Drawing.Size(689, 697)
        Me.picFly.TabIndex = 29
        Me.picFly.TabStop = False
        '
        'tmPicture
        '
        '
        'lbTitle
        '
        Me.lbTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(33, 9)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(961, 48)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Label1"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDualScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SaddleBrown
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.picFly)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgOrder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDualScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmDualScreen"
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbHdrTaxFee As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbTotalPrice As System.Windows.Forms.Label
    Friend WithEvents lbHdrServiceFee As System.Windows.Forms.Label
    Friend WithEvents dgOrder As System.Windows.Forms.DataGridView
    Friend WithEvents picFly As System.Windows.Forms.PictureBox
    Friend WithEvents tmPicture As Timer
    Friend WithEvents lbTitle As Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_Calculator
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
        Me.btOK = New System.Windows.Forms.Button()
        Me.lbAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lbTender = New System.Windows.Forms.Label()
        Me.txtTender = New System.Windows.Forms.TextBox()
        Me.lbAdding = New System.Windows.Forms.Label()
        Me.txtAdding = New System.Windows.Forms.TextBox()
        Me.lbChange = New System.Windows.Forms.Label()
        Me.txtChange = New System.Windows.Forms.TextBox()
        Me.CtlPadNum1 = New cyraDex.ctlPadNum()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.SuspendLayout()
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.BackgroundImage = My.Resources.Resources.img_bt_2
        Me.btOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btOK.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.btOK.ForeColor = System.Drawing.Color.White
        Me.btOK.Location = New System.Drawing.Point(542, 393)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(143, 85)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'lbAmount
        '
        Me.lbAmount.AutoSize = True
        Me.lbAmount.BackColor = System.Drawing.Color.Transparent
        Me.lbAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAmount.ForeColor = System.Drawing.Color.White
        Me.lbAmount.Location = New System.Drawing.Point(58, 77)
        Me.lbAmount.Name = "lbAmount"
        Me.lbAmount.Size = New System.Drawing.Size(147, 37)
        Me.lbAmount.TabIndex = 0
        Me.lbAmount.Text = "Amount :"
        Me.lbAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(219, 68)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(188, 49)
        Me.txtAmount.TabIndex = 1
        Me.txtAmount.Text = "100000"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbTender
        '
        Me.lbTender.AutoSize = True
        Me.lbTender.BackColor = System.Drawing.Color.Transparent
        Me.lbTender.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTender.ForeColor = System.Drawing.Color.White
        Me.lbTender.Location = New System.Drawing.Point(33, 137)
        Me.lbTender.Name = "lbTender"
        Me.lbTender.Size = New System.Drawing.Size(171, 37)
        Me.lbTender.TabIndex = 5
        Me.lbTender.Text = "Tendered :"
        Me.lbTender.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTender
        '
        Me.txtTender.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTender.Location = New System.Drawing.Point(219, 128)
        Me.txtTender.Name = "txtTender"
        Me.txtTender.Size = New System.Drawing.Size(188, 49)
        Me.txtTender.TabIndex = 6
        Me.txtTender.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbAdding
        '
        Me.lbAdding.AutoSize = True
        Me.lbAdding.BackColor = System.Drawing.Color.Transparent
        Me.lbAdding.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAdding.ForeColor = System.Drawing.Color.White
        Me.lbAdding.Location = New System.Drawing.Point(69, 197)
        Me.lbAdding.Name = "lbAdding"
        Me.lbAdding.Size = New System.Drawing.Size(136, 37)
        Me.lbAdding.TabIndex = 7
        Me.lbAdding.Text = "Adding :"
        Me.lbAdding.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAdding
        '
        Me.txtAdding.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdding.Location = New System.Drawing.Point(219, 188)
        Me.txtAdding.Name = "txtAdding"
        Me.txtAdding.Size = New System.Drawing.Size(188, 49)
        Me.txtAdding.TabIndex = 8
        Me.txtAdding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbChange
        '
        Me.lbChange.AutoSize = True
        Me.lbChange.BackColor = System.Drawing.Color.Transparent
        Me.lbChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbChange.ForeColor = System.Drawing.Color.White
        Me.lbChange.Location = New System.Drawing.Point(58, 287)
        Me.lbChange.Name = "lbChange"
        Me.lbChange.Size = New System.Drawing.Size(147, 37)
        Me.lbChange.TabIndex = 9
        Me.lbChange.Text = "Change :"
        Me.lbChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtChange
        '
        Me.txtChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChange.Location = New System.Drawing.Point(219, 278)
        Me.txtChange.Name = "txtChange"
        Me.txtChange.Size = New System.Drawing.Size(188, 49)
        Me.txtChange.TabIndex = 10
        Me.txtChange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(429, 64)
        Me.CtlPadNum1.Margin = New System.Windows.Forms.Padding(4)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(213, 283)
        Me.CtlPadNum1.TabIndex = 2
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'LineShape1
        '
        Me.LineShape1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape1.BorderColor = System.Drawing.Color.MistyRose
        Me.LineShape1.BorderWidth = 10
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 0
        Me.LineShape1.X2 = 408
        Me.LineShape1.Y1 = 257
        Me.LineShape1.Y2 = 257
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(710, 500)
        Me.ShapeContainer1.TabIndex = 11
        Me.ShapeContainer1.TabStop = False
        '
        'dlgOrder_Calculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(710, 500)
        Me.Controls.Add(Me.lbChange)
        Me.Controls.Add(Me.txtChange)
        Me.Controls.Add(Me.lbAdding)
        Me.Controls.Add(Me.txtAdding)
        Me.Controls.Add(Me.lbTender)
        Me.Controls.Add(Me.txtTender)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lbAmount)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.CtlPadNum1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_Calculator"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_Number"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents lbAmount As Label
    Friend WithEvents txtAmount As TextBox
    Friend WithEvents CtlPadNum1 As ctlPadNum
    Friend WithEvents lbTender As Label
    Friend WithEvents txtTender As TextBox
    Friend WithEvents lbAdding As Label
    Friend WithEvents txtAdding As TextBox
    Friend WithEvents lbChange As Label
    Friend WithEvents txtChange As TextBox
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRetailFinancial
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btOpen = New CButtonLib.CButton()
        Me.btAdditionalCash = New CButtonLib.CButton()
        Me.btExpenses = New CButtonLib.CButton()
        Me.btBankIn = New CButtonLib.CButton()
        Me.btCashList = New CButtonLib.CButton()
        Me.btClose = New CButtonLib.CButton()
        Me.btEOD = New CButtonLib.CButton()
        Me.btExit = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'btOpen
        '
        Me.btOpen.BackColor = System.Drawing.Color.Transparent
        Me.btOpen.BorderColor = System.Drawing.Color.DarkBlue
        Me.btOpen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btOpen.Location = New System.Drawing.Point(10, 10)
        Me.btOpen.Size = New System.Drawing.Size(221, 58)
        Me.btOpen.TabIndex = 0
        Me.btOpen.Text = "Open Cash"
        Me.btOpen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btOpen.Name = "btOpen"
        '
        'btAdditionalCash
        '
        Me.btAdditionalCash.BackColor = System.Drawing.Color.Transparent
        Me.btAdditionalCash.BorderColor = System.Drawing.Color.DarkBlue
        Me.btAdditionalCash.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btAdditionalCash.Location = New System.Drawing.Point(10, 72)
        Me.btAdditionalCash.Size = New System.Drawing.Size(221, 58)
        Me.btAdditionalCash.TabIndex = 1
        Me.btAdditionalCash.Text = "Additional Cash"
        Me.btAdditionalCash.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btAdditionalCash.Name = "btAdditionalCash"
        '
        'btExpenses
        '
        Me.btExpenses.BackColor = System.Drawing.Color.Transparent
        Me.btExpenses.BorderColor = System.Drawing.Color.DarkBlue
        Me.btExpenses.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btExpenses.Location = New System.Drawing.Point(10, 134)
        Me.btExpenses.Size = New System.Drawing.Size(221, 58)
        Me.btExpenses.TabIndex = 2
        Me.btExpenses.Text = "Expenses"
        Me.btExpenses.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btExpenses.Name = "btExpenses"
        '
        'btBankIn
        '
        Me.btBankIn.BackColor = System.Drawing.Color.Transparent
        Me.btBankIn.BorderColor = System.Drawing.Color.DarkBlue
        Me.btBankIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btBankIn.Location = New System.Drawing.Point(10, 196)
        Me.btBankIn.Size = New System.Drawing.Size(221, 58)
        Me.btBankIn.TabIndex = 3
        Me.btBankIn.Text = "Bank In"
        Me.btBankIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btBankIn.Name = "btBankIn"
        '
        'btCashList
        '
        Me.btCashList.BackColor = System.Drawing.Color.Transparent
        Me.btCashList.BorderColor = System.Drawing.Color.DarkBlue
        Me.btCashList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btCashList.Location = New System.Drawing.Point(10, 258)
        Me.btCashList.Size = New System.Drawing.Size(221, 58)
        Me.btCashList.TabIndex = 4
        Me.btCashList.Text = "Cash List"
        Me.btCashList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btCashList.Name = "btCashList"
        '
        'btClose
        '
        Me.btClose.BackColor = System.Drawing.Color.Transparent
        Me.btClose.BorderColor = System.Drawing.Color.DarkBlue
        Me.btClose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btClose.Location = New System.Drawing.Point(10, 320)
        Me.btClose.Size = New System.Drawing.Size(221, 58)
        Me.btClose.TabIndex = 5
        Me.btClose.Text = "Close Cash"
        Me.btClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btClose.Name = "btClose"
        '
        'btEOD
        '
        Me.btEOD.BackColor = System.Drawing.Color.Transparent
        Me.btEOD.BorderColor = System.Drawing.Color.DarkBlue
        Me.btEOD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btEOD.Location = New System.Drawing.Point(10, 382)
        Me.btEOD.Size = New System.Drawing.Size(221, 58)
        Me.btEOD.TabIndex = 6
        Me.btEOD.Text = "End Of Day"
        Me.btEOD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btEOD.Name = "btEOD"
        '
        'btExit
        '
        Me.btExit.BackColor = System.Drawing.Color.Transparent
        Me.btExit.BorderColor = System.Drawing.Color.DarkBlue
        Me.btExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btExit.Location = New System.Drawing.Point(10, 444)
        Me.btExit.Size = New System.Drawing.Size(221, 58)
        Me.btExit.TabIndex = 7
        Me.btExit.Text = "Cancel"
        Me.btExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btExit.Name = "btExit"
        '
        'dlgRetailFinancial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btExit
        Me.ClientSize = New System.Drawing.Size(240, 506)
        Me.Controls.Add(Me.btOpen)
        Me.Controls.Add(Me.btAdditionalCash)
        Me.Controls.Add(Me.btExpenses)
        Me.Controls.Add(Me.btBankIn)
        Me.Controls.Add(Me.btCashList)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.btEOD)
        Me.Controls.Add(Me.btExit)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgRetailFinancial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgRetailFinancial"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btOpen As CButtonLib.CButton
    Friend WithEvents btAdditionalCash As CButtonLib.CButton
    Friend WithEvents btExpenses As CButtonLib.CButton
    Friend WithEvents btBankIn As CButtonLib.CButton
    Friend WithEvents btCashList As CButtonLib.CButton
    Friend WithEvents btClose As CButtonLib.CButton
    Friend WithEvents btEOD As CButtonLib.CButton
    Friend WithEvents btExit As CButtonLib.CButton
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesPivot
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
        Me.lbFrom = New System.Windows.Forms.Label()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lbTo = New System.Windows.Forms.Label()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.lbRow = New System.Windows.Forms.Label()
        Me.cbRow = New System.Windows.Forms.ComboBox()
        Me.lbCol = New System.Windows.Forms.Label()
        Me.cbCol = New System.Windows.Forms.ComboBox()
        Me.btSch = New System.Windows.Forms.Button()
        Me.btExport = New System.Windows.Forms.Button()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbFrom
        '
        Me.lbFrom.AutoSize = True
        Me.lbFrom.Location = New System.Drawing.Point(12, 15)
        Me.lbFrom.Name = "lbFrom"
        Me.lbFrom.TabIndex = 0
        Me.lbFrom.Text = "From"
        '
        'dpFrom
        '
        Me.dpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dpFrom.Location = New System.Drawing.Point(50, 12)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(110, 20)
        Me.dpFrom.TabIndex = 1
        '
        'lbTo
        '
        Me.lbTo.AutoSize = True
        Me.lbTo.Location = New System.Drawing.Point(170, 15)
        Me.lbTo.Name = "lbTo"
        Me.lbTo.TabIndex = 2
        Me.lbTo.Text = "To"
        '
        'dpTo
        '
        Me.dpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dpTo.Location = New System.Drawing.Point(195, 12)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(110, 20)
        Me.dpTo.TabIndex = 3
        '
        'lbRow
        '
        Me.lbRow.AutoSize = True
        Me.lbRow.Location = New System.Drawing.Point(320, 15)
        Me.lbRow.Name = "lbRow"
        Me.lbRow.TabIndex = 4
        Me.lbRow.Text = "Row"
        '
        'cbRow
        '
        Me.cbRow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRow.Location = New System.Drawing.Point(352, 12)
        Me.cbRow.Name = "cbRow"
        Me.cbRow.Size = New System.Drawing.Size(120, 21)
        Me.cbRow.TabIndex = 5
        '
        'lbCol
        '
        Me.lbCol.AutoSize = True
        Me.lbCol.Location = New System.Drawing.Point(480, 15)
        Me.lbCol.Name = "lbCol"
        Me.lbCol.TabIndex = 6
        Me.lbCol.Text = "Column"
        '
        'cbCol
        '
        Me.cbCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCol.Location = New System.Drawing.Point(527, 12)
        Me.cbCol.Name = "cbCol"
        Me.cbCol.Size = New System.Drawing.Size(100, 21)
        Me.cbCol.TabIndex = 7
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(640, 10)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 8
        Me.btSch.Text = "Search"
        '
        'btExport
        '
        Me.btExport.Location = New System.Drawing.Point(721, 10)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(75, 23)
        Me.btExport.TabIndex = 9
        Me.btExport.Text = "Export"
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Location = New System.Drawing.Point(12, 40)
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(976, 548)
        Me.gcList.TabIndex = 10
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.OptionsBehavior.Editable = False
        Me.gvList.Name = "gvList"
        '
        'frmSalesPivot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.lbFrom)
        Me.Controls.Add(Me.dpFrom)
        Me.Controls.Add(Me.lbTo)
        Me.Controls.Add(Me.dpTo)
        Me.Controls.Add(Me.lbRow)
        Me.Controls.Add(Me.cbRow)
        Me.Controls.Add(Me.lbCol)
        Me.Controls.Add(Me.cbCol)
        Me.Controls.Add(Me.btSch)
        Me.Controls.Add(Me.btExport)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmSalesPivot"
        Me.Text = "Multidimensional Sales Analysis"
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbFrom As System.Windows.Forms.Label
    Friend WithEvents dpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbTo As System.Windows.Forms.Label
    Friend WithEvents dpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbRow As System.Windows.Forms.Label
    Friend WithEvents cbRow As System.Windows.Forms.ComboBox
    Friend WithEvents lbCol As System.Windows.Forms.Label
    Friend WithEvents cbCol As System.Windows.Forms.ComboBox
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents btExport As System.Windows.Forms.Button
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
End Class

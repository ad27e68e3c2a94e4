<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlvDevExPivotExport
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
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckPrintFilterFieldHeaders = New System.Windows.Forms.CheckBox()
        Me.ckPrintColumnFieldHeaders = New System.Windows.Forms.CheckBox()
        Me.ckPrintRowFieldHeaders = New System.Windows.Forms.CheckBox()
        Me.ckPrintDataFieldHeaders = New System.Windows.Forms.CheckBox()
        Me.ckPrintHeadersOnEveryPage = New System.Windows.Forms.CheckBox()
        Me.ckMergeColumnFieldValues = New System.Windows.Forms.CheckBox()
        Me.ckMergeRowFieldValues = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ckCustomFormattedValuesAsText = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(303, 189)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 12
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
        'cbExport
        '
        Me.cbExport.Location = New System.Drawing.Point(95, 13)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(147, 20)
        Me.cbExport.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Export to"
        '
        'ckPrintFilterFieldHeaders
        '
        Me.ckPrintFilterFieldHeaders.AutoSize = True
        Me.ckPrintFilterFieldHeaders.Location = New System.Drawing.Point(15, 81)
        Me.ckPrintFilterFieldHeaders.Name = "ckPrintFilterFieldHeaders"
        Me.ckPrintFilterFieldHeaders.Size = New System.Drawing.Size(132, 17)
        Me.ckPrintFilterFieldHeaders.TabIndex = 3
        Me.ckPrintFilterFieldHeaders.Text = "Print filter field headers"
        Me.ckPrintFilterFieldHeaders.UseVisualStyleBackColor = True
        '
        'ckPrintColumnFieldHeaders
        '
        Me.ckPrintColumnFieldHeaders.AutoSize = True
        Me.ckPrintColumnFieldHeaders.Location = New System.Drawing.Point(15, 104)
        Me.ckPrintColumnFieldHeaders.Name = "ckPrintColumnFieldHeaders"
        Me.ckPrintColumnFieldHeaders.Size = New System.Drawing.Size(147, 17)
        Me.ckPrintColumnFieldHeaders.TabIndex = 4
        Me.ckPrintColumnFieldHeaders.Text = "Print column field headers"
        Me.ckPrintColumnFieldHeaders.UseVisualStyleBackColor = True
        '
        'ckPrintRowFieldHeaders
        '
        Me.ckPrintRowFieldHeaders.AutoSize = True
        Me.ckPrintRowFieldHeaders.Location = New System.Drawing.Point(15, 127)
        Me.ckPrintRowFieldHeaders.Name = "ckPrintRowFieldHeaders"
        Me.ckPrintRowFieldHeaders.Size = New System.Drawing.Size(130, 17)
        Me.ckPrintRowFieldHeaders.TabIndex = 5
        Me.ckPrintRowFieldHeaders.Text = "Print row field headers"
        Me.ckPrintRowFieldHeaders.UseVisualStyleBackColor = True
        '
        'ckPrintDataFieldHeaders
        '
        Me.ckPrintDataFieldHeaders.AutoSize = True
        Me.ckPrintDataFieldHeaders.Location = New System.Drawing.Point(15, 150)
        Me.ckPrintDataFieldHeaders.Name = "ckPrintDataFieldHeaders"
        Me.ckPrintDataFieldHeaders.Size = New System.Drawing.Size(134, 17)
        Me.ckPrintDataFieldHeaders.TabIndex = 6
        Me.ckPrintDataFieldHeaders.Text = "Print data field headers"
        Me.ckPrintDataFieldHeaders.UseVisualStyleBackColor = True
        '
        'ckPrintHeadersOnEveryPage
        '
        Me.ckPrintHeadersOnEveryPage.AutoSize = True
        Me.ckPrintHeadersOnEveryPage.Location = New System.Drawing.Point(224, 81)
        Me.ckPrintHeadersOnEveryPage.Name = "ckPrintHeadersOnEveryPage"
        Me.ckPrintHeadersOnEveryPage.Size = New System.Drawing.Size(196, 17)
        Me.ckPrintHeadersOnEveryPage.TabIndex = 8
        Me.ckPrintHeadersOnEveryPage.Text = "Print column headers on every page"
        Me.ckPrintHeadersOnEveryPage.UseVisualStyleBackColor = True
        '
        'ckMergeColumnFieldValues
        '
        Me.ckMergeColumnFieldValues.AutoSize = True
        Me.ckMergeColumnFieldValues.Location = New System.Drawing.Point(224, 104)
        Me.ckMergeColumnFieldValues.Name = "ckMergeColumnFieldValues"
        Me.ckMergeColumnFieldValues.Size = New System.Drawing.Size(193, 17)
        Me.ckMergeColumnFieldValues.TabIndex = 9
        Me.ckMergeColumnFieldValues.Text = "Merge values of outer column fields"
        Me.ckMergeColumnFieldValues.UseVisualStyleBackColor = True
        '
        'ckMergeRowFieldValues
        '
        Me.ckMergeRowFieldValues.AutoSize = True
        Me.ckMergeRowFieldValues.Location = New System.Drawing.Point(224, 127)
        Me.ckMergeRowFieldValues.Name = "ckMergeRowFieldValues"
        Me.ckMergeRowFieldValues.Size = New System.Drawing.Size(176, 17)
        Me.ckMergeRowFieldValues.TabIndex = 10
        Me.ckMergeRowFieldValues.Text = "Merge values of outer row fields"
        Me.ckMergeRowFieldValues.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Field Header Options:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(226, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Field Values Options"
        '
        'ckCustomFormattedValuesAsText
        '
        Me.ckCustomFormattedValuesAsText.AutoSize = True
        Me.ckCustomFormattedValuesAsText.Location = New System.Drawing.Point(224, 150)
        Me.ckCustomFormattedValuesAsText.Name = "ckCustomFormattedValuesAsText"
        Me.ckCustomFormattedValuesAsText.Size = New System.Drawing.Size(208, 17)
        Me.ckCustomFormattedValuesAsText.TabIndex = 11
        Me.ckCustomFormattedValuesAsText.Text = "Export custom formatted values as text"
        Me.ckCustomFormattedValuesAsText.UseVisualStyleBackColor = True
        '
        'dlvDevExPivotExport
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(461, 230)
        Me.Controls.Add(Me.ckCustomFormattedValuesAsText)
        Me.Controls.Add(Me.ckMergeRowFieldValues)
        Me.Controls.Add(Me.ckMergeColumnFieldValues)
        Me.Controls.Add(Me.ckPrintHeadersOnEveryPage)
        Me.Controls.Add(Me.ckPrintDataFieldHeaders)
        Me.Controls.Add(Me.ckPrintRowFieldHeaders)
        Me.Controls.Add(Me.ckPrintColumnFieldHeaders)
        Me.Controls.Add(Me.ckPrintFilterFieldHeaders)
        Me.Controls.Add(Me.cbExport)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlvDevExPivotExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ckPrintFilterFieldHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents ckPrintColumnFieldHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents ckPrintRowFieldHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents ckPrintDataFieldHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents ckPrintHeadersOnEveryPage As System.Windows.Forms.CheckBox
    Friend WithEvents ckMergeColumnFieldValues As System.Windows.Forms.CheckBox
    Friend WithEvents ckMergeRowFieldValues As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ckCustomFormattedValuesAsText As System.Windows.Forms.CheckBox

End Class

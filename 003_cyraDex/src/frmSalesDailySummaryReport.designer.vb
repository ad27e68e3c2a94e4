<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesDailySummaryReport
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
        btReportManage = New DevExpress.XtraEditors.SimpleButton()
        btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        btReportDesign = New DevExpress.XtraEditors.SimpleButton()
        gcList = New DevExpress.XtraGrid.GridControl()
        gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        gpDate = New GroupBox()
        cbFactory = New DevExpress.XtraEditors.LookUpEdit()
        cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        ckGSTFormat = New CheckBox()
        btExport = New DevExpress.XtraEditors.SimpleButton()
        lbExport = New Label()
        sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        lbBch = New DevExpress.XtraEditors.LabelControl()
        cbType = New ComboBox()
        lbType = New Label()
        btSch = New Button()
        dpTo = New DateTimePicker()
        Label2 = New Label()
        Label3 = New Label()
        dpFrom = New DateTimePicker()
        CType(gcList, ComponentModel.ISupportInitialize).BeginInit()
        CType(gvList, ComponentModel.ISupportInitialize).BeginInit()
        gpDate.SuspendLayout()
        CType(cbFactory.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(cbExport.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(sluBch.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(sluBchView, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' btReportManage
        ' 
        btReportManage.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btReportManage.Location = New Point(880, 35)
        btReportManage.Name = "btReportManage"
        btReportManage.Size = New Size(85, 22)
        btReportManage.TabIndex = 12
        btReportManage.Text = "Manage Report"
        ' 
        ' btReportPrint
        ' 
        btReportPrint.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btReportPrint.Location = New Point(807, 35)
        btReportPrint.Name = "btReportPrint"
        btReportPrint.Size = New Size(69, 22)
        btReportPrint.TabIndex = 11
        btReportPrint.Text = "Print Report"
        ' 
        ' btReportDesign
        ' 
        btReportDesign.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btReportDesign.Location = New Point(654, 35)
        btReportDesign.Name = "btReportDesign"
        btReportDesign.Size = New Size(149, 22)
        btReportDesign.TabIndex = 10
        btReportDesign.Text = "Design Report"
        ' 
        ' gcList
        ' 
        gcList.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        gcList.Location = New Point(12, 109)
        gcList.MainView = gvList
        gcList.Name = "gcList"
        gcList.Size = New Size(968, 558)
        gcList.TabIndex = 1
        gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {gvList})
        ' 
        ' gvList
        ' 
        gvList.GridControl = gcList
        gvList.Name = "gvList"
        gvList.OptionsBehavior.Editable = False
        gvList.OptionsView.ShowFooter = True
        ' 
        ' gpDate
        ' 
        gpDate.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        gpDate.Controls.Add(cbFactory)
        gpDate.Controls.Add(cbExport)
        gpDate.Controls.Add(ckGSTFormat)
        gpDate.Controls.Add(btExport)
        gpDate.Controls.Add(lbExport)
        gpDate.Controls.Add(sluBch)
        gpDate.Controls.Add(lbBch)
        gpDate.Controls.Add(cbType)
        gpDate.Controls.Add(lbType)
        gpDate.Controls.Add(btSch)
        gpDate.Controls.Add(dpTo)
        gpDate.Controls.Add(Label2)
        gpDate.Controls.Add(btReportPrint)
        gpDate.Controls.Add(Label3)
        gpDate.Controls.Add(btReportDesign)
        gpDate.Controls.Add(dpFrom)
        gpDate.Controls.Add(btReportManage)
        gpDate.Location = New Point(9, 2)
        gpDate.Name = "gpDate"
        gpDate.Size = New Size(971, 101)
        gpDate.TabIndex = 0
        gpDate.TabStop = False
        ' 
        ' cbFactory
        ' 
        cbFactory.Location = New Point(309, 32)
        cbFactory.Name = "cbFactory"
        cbFactory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        cbFactory.Size = New Size(120, 20)
        cbFactory.TabIndex = 33
        ' 
        ' cbExport
        ' 
        cbExport.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        cbExport.Location = New Point(746, 64)
        cbExport.Name = "cbExport"
        cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        cbExport.Size = New Size(144, 20)
        cbExport.TabIndex = 14
        ' 
        ' ckGSTFormat
        ' 
        ckGSTFormat.AutoSize = True
        ckGSTFormat.Location = New Point(12, 13)
        ckGSTFormat.Name = "ckGSTFormat"
        ckGSTFormat.Size = New Size(255, 17)
        ckGSTFormat.TabIndex = 0
        ckGSTFormat.Text = "View GST Inclusive Format (Before 01/09/2018)"
        ckGSTFormat.UseVisualStyleBackColor = True
        ' 
        ' btExport
        ' 
        btExport.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btExport.Location = New Point(896, 63)
        btExport.Name = "btExport"
        btExport.Size = New Size(69, 22)
        btExport.TabIndex = 15
        btExport.Text = "Export"
        ' 
        ' lbExport
        ' 
        lbExport.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        lbExport.AutoSize = True
        lbExport.Location = New Point(689, 69)
        lbExport.Name = "lbExport"
        lbExport.Size = New Size(49, 13)
        lbExport.TabIndex = 13
        lbExport.Text = "Export to"
        ' 
        ' sluBch
        ' 
        sluBch.Location = New Point(181, 36)
        sluBch.Name = "sluBch"
        sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        sluBch.Properties.PopupView = sluBchView
        sluBch.Size = New Size(111, 20)
        sluBch.TabIndex = 4
        ' 
        ' sluBchView
        ' 
        sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        sluBchView.Name = "sluBchView"
        sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        sluBchView.OptionsView.ShowGroupPanel = False
        ' 
        ' lbBch
        ' 
        lbBch.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        lbBch.Location = New Point(137, 39)
        lbBch.Name = "lbBch"
        lbBch.Size = New Size(40, 13)
        lbBch.TabIndex = 3
        lbBch.Text = "Branch"
        ' 
        ' cbType
        ' 
        cbType.DropDownStyle = ComboBoxStyle.DropDownList
        cbType.FormattingEnabled = True
        cbType.Location = New Point(181, 64)
        cbType.Name = "cbType"
        cbType.Size = New Size(111, 21)
        cbType.TabIndex = 8
        ' 
        ' lbType
        ' 
        lbType.AutoSize = True
        lbType.Location = New Point(134, 68)
        lbType.Name = "lbType"
        lbType.Size = New Size(31, 13)
        lbType.TabIndex = 7
        lbType.Text = "Type"
        ' 
        ' btSch
        ' 
        btSch.Location = New Point(309, 62)
        btSch.Name = "btSch"
        btSch.Size = New Size(75, 23)
        btSch.TabIndex = 9
        btSch.Text = "Search"
        btSch.UseVisualStyleBackColor = True
        ' 
        ' dpTo
        ' 
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.Location = New Point(43, 65)
        dpTo.Name = "dpTo"
        dpTo.Size = New Size(82, 20)
        dpTo.TabIndex = 6
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(9, 43)
        Label2.Name = "Label2"
        Label2.Size = New Size(30, 13)
        Label2.TabIndex = 1
        Label2.Text = "From"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(9, 68)
        Label3.Name = "Label3"
        Label3.Size = New Size(20, 13)
        Label3.TabIndex = 5
        Label3.Text = "To"
        ' 
        ' dpFrom
        ' 
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.Location = New Point(43, 39)
        dpFrom.Name = "dpFrom"
        dpFrom.Size = New Size(82, 20)
        dpFrom.TabIndex = 2
        ' 
        ' frmSalesDailySummaryReport
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(992, 679)
        Controls.Add(gpDate)
        Controls.Add(gcList)
        Name = "frmSalesDailySummaryReport"
        Text = "frmSalesReport"
        CType(gcList, ComponentModel.ISupportInitialize).EndInit()
        CType(gvList, ComponentModel.ISupportInitialize).EndInit()
        gpDate.ResumeLayout(False)
        gpDate.PerformLayout()
        CType(cbFactory.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(cbExport.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(sluBch.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(sluBchView, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gpDate As System.Windows.Forms.GroupBox
    Friend WithEvents dpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbExport As System.Windows.Forms.Label
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cbType As System.Windows.Forms.ComboBox
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents ckGSTFormat As System.Windows.Forms.CheckBox
    Friend WithEvents cbFactory As DevExpress.XtraEditors.LookUpEdit
End Class

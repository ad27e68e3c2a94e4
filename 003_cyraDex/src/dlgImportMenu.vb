Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgImportMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public, so code outside the dialog can read or set it. It starts False on every new
    ''' instance.
    ''' </summary>
    Public _bIsExport As Boolean = False

#Region "Const"
    ''' <summary>
    ''' Created together with the dialog, so each instance starts with its own empty list. Nothing
    ''' in this part of the class fills it.
    ''' </summary>
    Private _lstRow As New List(Of CRowItem)
    ''' <summary>
    ''' Like _lstRow, this list is allocated per instance and starts empty.
    ''' </summary>
    Private _lstEmptyCol As New List(Of Integer)
    Private _nLastCol As Integer
    Private _bStore As Boolean
    Private _szFileName As String
    Private _szWorkSheet As String
    Private _bStop As Boolean
    Private _bCanDupName As Boolean = False
    ''' <summary>
    ''' Despite the region name, this and the next two limits are ordinary instance fields, not
    ''' Const. Each dialog gets its own copy of 249, 399 and 100000, and code can change them at run
    ''' time.
    ''' </summary>
    Private _nMaxRcpName As Integer = 249
    Private _nMaxKtnName As Integer = 399
    Private _nMaxRowImport As Integer = 100000
    ''' <summary>
    ''' These two numbers start at 0, and _szPrefixCodeNum starts as Nothing, not an empty string,
    ''' until something assigns them.
    ''' </summary>
    Private _nCodeNumLen As Integer
    Private _nCodeNum As Integer
    Private _szPrefixCodeNum As String
#End Region

    ''' <summary>
    ''' Left unassigned, this holds the enum member whose value is 0, because a new Enum field
    ''' defaults to zero.
    ''' </summary>
    Public _ImportType As enumImportType
    ''' <summary>
    ''' A field initializer reads gnBchid once when the dialog is constructed. A later change to
    ''' gnBchid does not reach an open dialog.
    ''' </summary>
    Private _bchid As Integer = gnBchid
    ''' <summary>
    ''' Stays Nothing until a DataTable is assigned, so any read before then must check for Nothing.
    ''' </summary>
    Private _dtGrpEdit As DataTable

    Private _bIsMultiGroup As Boolean = False
    Private _nPriceMaxIndex As Integer = 0
    Private _nPropMaxIndex As Integer = 0

    ''' <summary>
    ''' VB XML literal used as a multi-line string; CDATA keeps the quotes, brackets and &lt;
    ''' comparisons unescaped. It is a String.Format template: {0} is compared to bchid and {1} is
    ''' appended straight after, so {1} must be empty or begin with AND, and any literal brace added
    ''' to the SQL must be doubled.
    ''' </summary>
    Private szSQL_ExportMenuItem As String = <a><![CDATA[
SELECT        TMnItem.ktnid, TMnCat.mncatid, TKitchen.ktnName AS Kitchen, CAST(NULL AS nvarchar(50)) AS Category, 0 as CatColor, CAST(NULL AS nvarchar(50)) AS Category_sub, CAST(NULL AS nvarchar(50)) 
                         AS Category_sub1, CAST(NULL AS nvarchar(50)) AS Category_sub2, CAST(NULL AS nvarchar(50)) AS Category_sub3, CAST(NULL AS nvarchar(50)) AS Category1, CAST(NULL AS nvarchar(50)) AS Category2, 
                         TMnCat.mncatBackColor, TMnCat.mncatName AS mncatName1, TMnCat_1.mncatName AS mncatName2, TMnCat_2.mncatName AS mncatName3, TMnCat_3.mncatName AS mncatName4, TMnCat_4.mncatName AS mncatName5, 
                         TMnItem.mnitmid, TMnItem.mnitmPLU AS PLU, TMnItem.mnitmName AS Name, CAST(NULL AS nvarchar(50)) AS Name2, TMnItem.mnitmRcpName AS [Receipt+Name], CAST(NULL AS nvarchar(50)) 
                         AS [Receipt+Name+2], TMnItem.mnitmKtnName AS [Kitchen+Name], TMnItem.mnitmCommission AS Commission, CASE WHEN (mnitmTypeCommissionPercent = 1) THEN '%' ELSE 'RM' END AS [Commission+Type], 
                         CASE WHEN (mnitmActive = 1) THEN 1 ELSE 0 END AS Active, CASE WHEN (mnitmHide = 1) THEN 1 ELSE 0 END AS mnitmHide, 0 AS itemcolor, TMnItem.mnitmBackColor, TMnItem.mnitmForeColor, 
                         TMnItem.mnitmPointPrice AS Point, CASE WHEN (mnitmTypePointPricePercent = 1) THEN '%' ELSE 'RM' END AS [Point+Type], CASE WHEN (mnitmSvcChg = 1) THEN 1 ELSE 0 END AS IsSvcChg, 
                         TSSTAcc.sstaccPercent AS [SST+Percent], mnitmClassificationCode AS [Classification+Code], CAST(NULL AS nvarchar(50)) AS mapItmPriceUnit
FROM            TSSTAcc RIGHT OUTER JOIN
                         TMnItem ON TSSTAcc.sstaccid = TMnItem.sstaccid AND TSSTAcc.bchid = TMnItem.bchid LEFT OUTER JOIN
                         TMnCat AS TMnCat_4 RIGHT OUTER JOIN
                         TMnCat AS TMnCat_3 ON TMnCat_4.mncatid = TMnCat_3.mncatParentid AND TMnCat_4.ktnid = TMnCat_3.ktnid AND TMnCat_4.bchid = TMnCat_3.bchid RIGHT OUTER JOIN
                         TMnCat AS TMnCat_2 ON TMnCat_3.mncatid = TMnCat_2.mncatParentid AND TMnCat_3.ktnid = TMnCat_2.ktnid AND TMnCat_3.bchid = TMnCat_2.bchid RIGHT OUTER JOIN
                         TMnCat AS TMnCat_1 ON TMnCat_2.bchid = TMnCat_1.bchid AND TMnCat_2.ktnid = TMnCat_1.ktnid AND TMnCat_2.mncatid = TMnCat_1.mncatParentid RIGHT OUTER JOIN
                         TMnCat ON TMnCat_1.bchid = TMnCat.bchid AND TMnCat_1.ktnid = TMnCat.ktnid AND TMnCat_1.mncatid = TMnCat.mncatParentid RIGHT OUTER JOIN
                         TMapItmCat ON TMnCat.mncatid = TMapItmCat.mncatid AND TMnCat.bchid = TMapItmCat.bchid AND TMnCat.ktnid = TMapItmCat.ktnid ON TMnItem.mnitmid = TMapItmCat.mnitmid AND 
                         TMnItem.ktnid = TMapItmCat.ktnid AND TMnItem.bchid = TMapItmCat.bchid LEFT OUTER JOIN
                         TKitchen ON TMnItem.bchid = TKitchen.bchid AND TMnItem.ktnid = TKitchen.ktnid
WHERE           TMnItem.bchid={0} {1}
ORDER BY        Kitchen, Name
     ]]></a>.Value
    ''' <summary>
    ''' Same XML-literal and String.Format rules as the menu query: {0} is bchid and {1} is an
    ''' optional AND clause.
    ''' </summary>
    Private szSQL_ExportStockItem As String = <a><![CDATA[
  SELECT         stoitmType, '' as 'ItemType', ktnName as 'Department', 
		         stoitmCatName as 'Category', (SELECT stoitmCatBackColor FROM TStoItmCat WHERE TStoItmCat.stoitmCatid=VStoItmAcc.stoitmCatid AND TStoItmCat.bchid=VStoItmAcc.bchid) as 'stoitmCatBackColor', 0 as 'CatColor',
		         itmgrpName as 'Group', itmtypeName as 'Type', stoitmid, stoitmCode as 'ItemCode', stoitmPLU as 'PLU', stoitmBarCode as 'Barcode', 
		         stoitmName as 'Name', stoitmRcpName as 'Receipt+Name', CAST(NULL as nvarchar(50)) as 'Receipt+Name+2', stoitmKtnName as 'Kitchen+Name', unitName,
		         stoitmCostPrice as 'Cost', stoitmMinPrice as 'MinPrice', stoitmPrice as 'Price', stoitmPrice1 as 'Price1', stoitmPrice2 as 'Price2', stoitmPrice3 as 'Price3', stoitmPrice4 as 'Price4',
		         CASE WHEN (stoitmHide=1) THEN 1 ELSE 0 END as 'Hide', CASE WHEN (stoitmCanSell=1) THEN 1 ELSE 0 END as 'stoitmCanSell',
		         stoitmCommission as 'Commission', CASE WHEN (stoitmTypeCommissionPercent=1) THEN '%' ELSE 'RM' END as 'Commission+Type',
		         stoitmPointPrice as 'Point', CASE WHEN (stoitmTypePointPricePercent=1) THEN '%' ELSE 'RM' END as 'Point+Type',
		         sstaccPercent as 'SST+Percent', stoitmClassificationCode AS 'Classification+Code', stoitmMemo as 'Memo',
		         VStoItmAcc.cstsprDisp as 'Supplier', cstsprCmpRegNo as 'sprCmpRegNo', cstsprGSTNo as 'sprGSTNo', cstsprTel as 'sprTel', cstsprFax as 'sprFax', cstsprEmail as 'sprEmail',
		         cstsprInvAddr1 as 'sprInvAddr1', cstsprInvAddr2 as 'sprInvAddr2', cstsprInvAddr3 as 'sprInvAddr3', cstsprInvAddr4 as 'sprInvAddr4', cstsprInvAddr5 as 'sprInvAddr5'
  FROM           VStoItmAcc LEFT JOIN TCstSpr ON VStoItmAcc.cstsprid=TCstSpr.cstsprid AND VStoItmAcc.bchid=TCstSpr.bchid
  WHERE          VStoItmAcc.stoitmid<CAST(0x7FFFFBFF as int) AND VStoItmAcc.bchid={0} {1}
  ORDER BY       ktnName, stoitmCatName, itmgrpName, itmtypeName, stoitmCode
     ]]></a>.Value

    ''' <summary>
    ''' VB runs field initializers before the code after the base constructor call. So _bchid has
    ''' already copied gnBchid, and both SQL templates are built, by the time InitializeComponent
    ''' runs. InitializeComponent must run before any control field is used, because every control
    ''' field is Nothing until it does.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' InitializeComponent never assigns components, so the Nothing check is what lets this
            ' line be skipped safely. When disposing is False, the call comes from finalization,
            ' and managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing on lets Form dispose the child controls that InitializeComponent
            ' added to Controls.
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
        Me.btBrowser = New System.Windows.Forms.Button()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.bError = New System.Windows.Forms.Button()
        Me.ckCanDupName = New System.Windows.Forms.CheckBox()
        Me.txtPrefixCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodeNum = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ckDeleteData = New System.Windows.Forms.CheckBox()
        Me.ckUOM = New System.Windows.Forms.CheckBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstGrpEdit = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.cbGrpEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbGrpEdit = New DevExpress.XtraEditors.LabelControl()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.lstGrpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbGrpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(341, 596)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(76, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Close"
        '
        'btBrowser
        '
        Me.btBrowser.Location = New System.Drawing.Point(12, 12)
        Me.btBrowser.Name = "btBrowser"
        Me.btBrowser.Size = New System.Drawing.Size(75, 23)
        Me.btBrowser.TabIndex = 0
        Me.btBrowser.Text = "Browe..."
        Me.btBrowser.UseVisualStyleBackColor = True
        '
        'txtMsg
        '
        Me.txtMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMsg.Location = New System.Drawing.Point(0, 0)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.ReadOnly = True
        Me.txtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMsg.Size = New System.Drawing.Size(475, 464)
        Me.txtMsg.TabIndex = 0
        '
        'bError
        '
        Me.bError.Location = New System.Drawing.Point(93, 12)
        Me.bError.Name = "bError"
        Me.bError.Size = New System.Drawing.Size(75, 23)
        Me.bError.TabIndex = 1
        Me.bError.Text = "Stop"
        Me.bError.UseVisualStyleBackColor = True
        '
        'ckCanDupName
        '
        Me.ckCanDupName.AutoSize = True
        Me.ckCanDupName.Location = New System.Drawing.Point(12, 43)
        Me.ckCanDupName.Name = "ckCanDupName"
        Me.ckCanDupName.Size = New System.Drawing.Size(124, 17)
        Me.ckCanDupName.TabIndex = 2
        Me.ckCanDupName.Text = "Can Duplicate Name"
        Me.ckCanDupName.UseVisualStyleBackColor = True
        Me.ckCanDupName.Visible = False
        '
        'txtPrefixCode
        '
        Me.txtPrefixCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrefixCode.Location = New System.Drawing.Point(421, 14)
        Me.txtPrefixCode.Name = "txtPrefixCode"
        Me.txtPrefixCode.Size = New System.Drawing.Size(66, 20)
        Me.txtPrefixCode.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(323, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Item code prefix"
        '
        'txtCodeNum
        '
        Me.txtCodeNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodeNum.Location = New System.Drawing.Point(421, 40)
        Me.txtCodeNum.Name = "txtCodeNum"
        Me.txtCodeNum.Size = New System.Drawing.Size(66, 20)
        Me.txtCodeNum.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(323, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Item code number"
        '
        'ckDeleteData
        '
        Me.ckDeleteData.AutoSize = True
        Me.ckDeleteData.Location = New System.Drawing.Point(142, 43)
        Me.ckDeleteData.Name = "ckDeleteData"
        Me.ckDeleteData.Size = New System.Drawing.Size(83, 17)
        Me.ckDeleteData.TabIndex = 3
        Me.ckDeleteData.Text = "Delete Data"
        Me.ckDeleteData.UseVisualStyleBackColor = True
        '
        'ckUOM
        '
        Me.ckUOM.AutoSize = True
        Me.ckUOM.Location = New System.Drawing.Point(232, 43)
        Me.ckUOM.Name = "ckUOM"
        Me.ckUOM.Size = New System.Drawing.Size(73, 17)
        Me.ckUOM.TabIndex = 4
        Me.ckUOM.Text = "Use UOM"
        Me.ckUOM.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 66)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstGrpEdit)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtMsg)
        Me.SplitContainer1.Size = New System.Drawing.Size(475, 519)
        Me.SplitContainer1.SplitterDistance = 51
        Me.SplitContainer1.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select Group Edit"
        '
        'lstGrpEdit
        '
        Me.lstGrpEdit.Location = New System.Drawing.Point(107, 0)
        Me.lstGrpEdit.MultiColumn = True
        Me.lstGrpEdit.Name = "lstGrpEdit"
        Me.lstGrpEdit.Size = New System.Drawing.Size(368, 50)
        Me.lstGrpEdit.TabIndex = 1
        '
        'cbGrpEdit
        '
        Me.cbGrpEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbGrpEdit.Location = New System.Drawing.Point(295, 14)
        Me.cbGrpEdit.Name = "cbGrpEdit"
        Me.cbGrpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbGrpEdit.Size = New System.Drawing.Size(192, 20)
        Me.cbGrpEdit.TabIndex = 11
        '
        'lbGrpEdit
        '
        Me.lbGrpEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbGrpEdit.Location = New System.Drawing.Point(232, 17)
        Me.lbGrpEdit.Name = "lbGrpEdit"
        Me.lbGrpEdit.Size = New System.Drawing.Size(55, 13)
        Me.lbGrpEdit.TabIndex = 12
        Me.lbGrpEdit.Text = "Price Group"
        '
        'dlgImportMenu
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 632)
        Me.Controls.Add(Me.lbGrpEdit)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ckUOM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCodeNum)
        Me.Controls.Add(Me.txtPrefixCode)
        Me.Controls.Add(Me.ckDeleteData)
        Me.Controls.Add(Me.ckCanDupName)
        Me.Controls.Add(Me.bError)
        Me.Controls.Add(Me.btBrowser)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cbGrpEdit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgImportMenu"
        Me.Text = "Import from Excel"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.lstGrpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbGrpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new object to one of
    ''' these fields moves the handlers to that object.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' This is the form's AcceptButton, so Enter clicks it. Its DialogResult is left at None, so
    ''' pressing it does not close the form on its own. No CancelButton is set, so Esc does nothing
    ''' by default.
    ''' </summary>
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents btBrowser As System.Windows.Forms.Button
    ''' <summary>
    ''' Read-only, multiline, with a vertical scrollbar, and docked to fill Panel2 of
    ''' SplitContainer1. Like every WinForms control, it must only be touched on the UI thread.
    ''' BackgroundWorker DoWork runs on a pool thread, so DoWork has to marshal through Invoke or
    ''' ProgressChanged.
    ''' </summary>
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    ''' <summary>
    ''' InitializeComponent leaves WorkerReportsProgress and WorkerSupportsCancellation at their
    ''' default False. While those flags are False, ReportProgress and CancelAsync throw
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Its caption is "Stop".
    ''' </summary>
    Friend WithEvents bError As System.Windows.Forms.Button
    ''' <summary>
    ''' Visible is False, so the user cannot tick it. It stays unchecked unless code changes
    ''' Checked.
    ''' </summary>
    Friend WithEvents ckCanDupName As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Anchored top and right, like Label1, Label2, txtCodeNum, cbGrpEdit and lbGrpEdit, so these
    ''' keep their distance from the right edge when the form is resized.
    ''' </summary>
    Friend WithEvents txtPrefixCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodeNum As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ckDeleteData As System.Windows.Forms.CheckBox
    Friend WithEvents ckUOM As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Split horizontally with a fixed splitter at 51 pixels. Panel1 holds Label3 and the
    ''' 50-pixel-high lstGrpEdit. The rest goes to txtMsg. Anchored on all four sides, it grows with
    ''' the form.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' MultiColumn lays the checked items out across the 368-pixel width of the 50-pixel-high box
    ''' instead of in one tall column.
    ''' </summary>
    Friend WithEvents lstGrpEdit As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts at x 295 with width 192, so it shares the top-right area with Label1 and
    ''' txtPrefixCode. It is added last to Controls, which puts it lowest in z-order, so where they
    ''' overlap those controls draw over it.
    ''' </summary>
    Friend WithEvents cbGrpEdit As DevExpress.XtraEditors.ComboBoxEdit
    ''' <summary>
    ''' Sits at x 232, y 17, just left of cbGrpEdit. Its caption reads "Price Group".
    ''' </summary>
    Friend WithEvents lbGrpEdit As DevExpress.XtraEditors.LabelControl
End Class

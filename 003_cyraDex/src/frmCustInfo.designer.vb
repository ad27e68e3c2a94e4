<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustInfo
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
        Me.gpButton = New System.Windows.Forms.GroupBox
        Me.btNew = New System.Windows.Forms.Button
        Me.btDel = New System.Windows.Forms.Button
        Me.btModify = New System.Windows.Forms.Button
        Me.btSavePrint = New System.Windows.Forms.Button
        Me.btCancelClose = New System.Windows.Forms.Button
        Me.btShowInfo = New System.Windows.Forms.Button
        Me.ctlCustList = New cyraDex.ctrlCustList
        Me.ctlCustInfo = New cyraDex.ctrlCustInfo
        Me.gpButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpButton
        '
        Me.gpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpButton.Controls.Add(Me.btNew)
        Me.gpButton.Controls.Add(Me.btDel)
        Me.gpButton.Controls.Add(Me.btModify)
        Me.gpButton.Controls.Add(Me.btSavePrint)
        Me.gpButton.Controls.Add(Me.btCancelClose)
        Me.gpButton.Location = New System.Drawing.Point(681, 1)
        Me.gpButton.Name = "gpButton"
        Me.gpButton.Size = New System.Drawing.Size(372, 41)
        Me.gpButton.TabIndex = 1
        Me.gpButton.TabStop = False
        '
        'btNew
        '
        Me.btNew.Location = New System.Drawing.Point(12, 10)
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(68, 23)
        Me.btNew.TabIndex = 0
        Me.btNew.Text = "&New"
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(148, 10)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(68, 23)
        Me.btDel.TabIndex = 2
        Me.btDel.Text = "&Delete"
        '
        'btModify
        '
        Me.btModify.Location = New System.Drawing.Point(80, 10)
        Me.btModify.Name = "btModify"
        Me.btModify.Size = New System.Drawing.Size(68, 23)
        Me.btModify.TabIndex = 1
        Me.btModify.Text = "&Modify"
        '
        'btSavePrint
        '
        Me.btSavePrint.Location = New System.Drawing.Point(228, 10)
        Me.btSavePrint.Name = "btSavePrint"
        Me.btSavePrint.Size = New System.Drawing.Size(68, 23)
        Me.btSavePrint.TabIndex = 3
        Me.btSavePrint.Text = "&Save"
        '
        'btCancelClose
        '
        Me.btCancelClose.Location = New System.Drawing.Point(296, 10)
        Me.btCancelClose.Name = "btCancelClose"
        Me.btCancelClose.Size = New System.Drawing.Size(68, 23)
        Me.btCancelClose.TabIndex = 4
        Me.btCancelClose.Text = "&Cancel"
        '
        'btShowInfo
        '
        Me.btShowInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btShowInfo.Location = New System.Drawing.Point(687, 99)
        Me.btShowInfo.Name = "btShowInfo"
        Me.btShowInfo.Size = New System.Drawing.Size(19, 150)
        Me.btShowInfo.TabIndex = 3
        Me.btShowInfo.Text = ">"
        '
        'ctlCustList
        '
        Me.ctlCustList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ctlCustList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlCustList.Location = New System.Drawing.Point(2, 1)
        Me.ctlCustList.Name = "ctlCustList"
        Me.ctlCustList.Size = New System.Drawing.Size(685, 673)
        Me.ctlCustList.TabIndex = 0
        '
        'ctlCustInfo
        '
        Me.ctlCustInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlCustInfo.AutoScroll = True
        Me.ctlCustInfo.AutoScrollMinSize = New System.Drawing.Size(0, 830)
        Me.ctlCustInfo.Location = New System.Drawing.Point(694, 40)
        Me.ctlCustInfo.Name = "ctlCustInfo"
        Me.ctlCustInfo.ShowLayoutWidth = False
        Me.ctlCustInfo.Size = New System.Drawing.Size(347, 626)
        Me.ctlCustInfo.TabIndex = 2
        Me.ctlCustInfo.ViewType = mdConst.enumTCstViewType.Cst
        '
        'frmCustInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 678)
        Me.Controls.Add(Me.btShowInfo)
        Me.Controls.Add(Me.ctlCustList)
        Me.Controls.Add(Me.gpButton)
        Me.Controls.Add(Me.ctlCustInfo)
        Me.Name = "frmCustInfo"
        Me.Text = "frmCustInfo"
        Me.gpButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpButton As System.Windows.Forms.GroupBox
    Friend WithEvents btNew As System.Windows.Forms.Button
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btModify As System.Windows.Forms.Button
    Friend WithEvents btSavePrint As System.Windows.Forms.Button
    Friend WithEvents btCancelClose As System.Windows.Forms.Button
    Friend WithEvents ctlCustInfo As cyraDex.ctrlCustInfo
    Friend WithEvents ctlCustList As cyraDex.ctrlCustList
    Friend WithEvents btShowInfo As System.Windows.Forms.Button
End Class

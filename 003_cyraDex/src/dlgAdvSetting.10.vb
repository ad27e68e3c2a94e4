Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' HQ (branch 9999) picks the branch whose settings it edits; every other branch edits its own.
    ''' _bInit goes True last, so the branch handlers run only for the user's own choices.
    ''' </summary>
    Private Sub dlgAdvSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgAdvSetting))

        _nBchid = gnBchid
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        DesplayDetail()
        _bInit = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not Save(False) Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dgDrw_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles dgDrw.RowPostPaint, dgRcpPnt.RowPostPaint
        clsExcelCom.LVRowPostPaint(CType(sender, DataGridView), e)
    End Sub

    ''' <summary>
    ''' Delete is offered only for a saved row, not for the grid's new-row placeholder.
    ''' </summary>
    Private Sub dgDrw_SelectionChanged(sender As Object, e As EventArgs) Handles dgDrw.SelectionChanged, dgRcpPnt.SelectionChanged
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim bt As Button = If(dg Is dgDrw, btDrwDel, btPntDel)
        bt.Enabled = dg.CurrentRow IsNot Nothing AndAlso Not dg.CurrentRow.IsNewRow
    End Sub

End Class

''' <summary>
''' Lets the user print a daily closing report for a date range. On load, when gnBchid is 9999, a
''' branch picker is filled from active TBchInfo rows; otherwise the picker is hidden. Print passes
''' both dates and the chosen branch (or gnBchid) to clsAxis.PrintDailyReportHQ.
''' </summary>
Public Class dlgDailyClosingReport

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgDailyClosingReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Daily Closing Report"
        mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgDailyClosingReport))
        ' The query filters on bchid equal to this same 9999, so only active branches stored under
        ' that id are listed.
        If gnBchid = 9999 Then
            Dim dtInitSale As New DataSet
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", dtInitSale, False, Nothing)
            sluBch.Properties.DataSource = dtInitSale.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            ' Preselects 9999 as the value, which shows a row only if some bchinfoid equals it.
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' With OK hidden, the dialog ends through Cancel or the window's own close.
        OK_Button.Visible = False
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"

        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        Dim iBchid As Integer
        If gnBchid = 9999 Then
            ' With no branch picked, the jump to ext skips printing without any message.
            If sluBch.EditValue Is Nothing Then GoTo ext
            iBchid = CType(sluBch.EditValue, Integer)
        Else
            iBchid = gnBchid
        End If
        Dim f As New clsAxis
        f.PrintDailyReportHQ(Me, dpFrom.Value, dpTo.Value, iBchid)
ext:
    End Sub
End Class

' Lists either kitchens or active SST account codes of the current branch, gnBchid, in one list
' box and returns the chosen id in _nId. _nViewType must be set before the form loads, because it
' picks which query fills the list. For SSTCode, _nId is also read on load to preselect the
' matching entry.
Imports System.Data

Public Class dlgKtnSel
    Enum ViewType
        Kitchen
        SSTCode
    End Enum
    Public _nViewType As ViewType = ViewType.Kitchen
    Public _nId As Integer = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With an empty list, SelectedValue is Nothing, which converts to 0.
        _nId = lstKtn.SelectedValue
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgKtnSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "KtnSel"
        mdUtil.mdEventLogging(Me, True)
        If _nViewType = ViewType.Kitchen Then
            InitKitchen()
        ElseIf _nViewType = ViewType.SSTCode Then
            InitSSTCode()
        Else
            ' Only an out-of-range enum value reaches here, and the dialog then dismisses itself
            ' through the form's cancel button.
            Me.CancelButton.PerformClick()
        End If
    End Sub

    Private Sub InitKitchen()
        Dim ldt As New DataTable
        Call mdSQLFillData(" Select  ktnid, ktnName from TKitchen where bchid=" & gnBchid & " Order by ktnIndex", ldt, False, Nothing)

        lstKtn.DataSource = ldt
        lstKtn.DisplayMember = "ktnName"
        lstKtn.ValueMember = "ktnid"
        ' Preselects the first kitchen so that OK returns a real id without a click.
        If ldt.Rows.Count > 0 Then lstKtn.SelectedIndex = 0
    End Sub

    Private Sub InitSSTCode()
        Dim ldt As New DataTable
        mdSQLFillData(" Select  sstaccid, sstaccCode from TSSTAcc where bchid=" & gnBchid & " AND sstaccActive=1 Order by sstaccCode ", ldt, False, Nothing)

        lstKtn.DataSource = ldt
        lstKtn.DisplayMember = "sstaccCode"
        lstKtn.ValueMember = "sstaccid"
        lstKtn.SelectedValue = _nId
    End Sub

End Class

' A modal picker for one kitchen and one table group in a branch, with the public fields used both
' ways. The caller sets the branch id, and optionally ids to preselect, before showing the dialog.
' Load fills both combo boxes from a single two-statement query. OK checks that both are chosen
' and writes the chosen ids and names back into the same fields for the caller to read.
Imports DevExpress.XtraEditors
Public Class dlgEditPnt

    ''' <summary>
    ''' Set before showing, since Load filters both lists by it.
    ''' </summary>
    Public _nBchid As Integer = 0
    Public _nKtnid As Integer = 0
    Public _nTblGrpid As Integer = 0
    Public _szKtnName As String = ""
    Public _szTblGrpName As String = ""

    Private Sub dlgEditPnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Edit Printer"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgEditPnt))
        Dim tSQL As String = ""
        Dim ds As New DataSet
        ' The batch returns kitchens as ds.Tables(0) and table groups as Tables(1), and the
        ' bindings below rely on that order.
        tSQL &=
            " SELECT * FROM TKitchen WHERE ktnActive=1 AND bchid=" & _nBchid & "; " & vbCrLf &
            " SELECT * FROM TTblGrp WHERE tblgrpActive=1 AND bchid=" & _nBchid & "; " & vbCrLf
        mdSqlComm.mdSQLFillData(tSQL, ds, False, Nothing)
        cbKtn.DataSource = ds.Tables(0)
        cbKtn.DisplayMember = "ktnName"
        cbKtn.ValueMember = "ktnid"
        cbKtn.DropDownStyle = ComboBoxStyle.DropDownList
        cbTblGrp.DataSource = ds.Tables(1)
        cbTblGrp.DisplayMember = "tblgrpName"
        cbTblGrp.ValueMember = "tblgrpid"
        cbTblGrp.DropDownStyle = ComboBoxStyle.DropDownList
        ' Only positive ids are preselected, so 0 means no preselection.
        If _nKtnid > 0 Then cbKtn.SelectedValue = _nKtnid
        If _nTblGrpid > 0 Then cbTblGrp.SelectedValue = _nTblGrpid

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

        ' SelectedValue is Nothing when nothing is selected, for example when the branch has no
        ' active kitchens.
        If cbKtn.SelectedValue Is Nothing Then
            MsgBox("Department Cannot Empty.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If cbTblGrp.SelectedValue Is Nothing Then
            MsgBox("Table Group Cannot Empty.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        _nKtnid = cbKtn.SelectedValue
        _nTblGrpid = cbTblGrp.SelectedValue
        ' The names come from the bound row, so the caller gets the display text without another
        ' query.
        _szKtnName = CType(cbKtn.SelectedItem, DataRowView).Row("ktnName")
        _szTblGrpName = CType(cbTblGrp.SelectedItem, DataRowView).Row("tblgrpName")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves the public fields as the caller set them.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

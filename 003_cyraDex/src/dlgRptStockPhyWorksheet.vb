Public Class dlgRptStockPhyWorksheet
    Dim _bInit As Boolean = False
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If PrintData() = True Then

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgStoAdjPhyQty_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Report Stock Physical Worksheet"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgRptStockPhyWorksheet))

        cbView.Items.Add("Hide Zero Item")
        cbView.Items.Add("Show All")
        cbView.SelectedIndex = 0
        InitVal()
    End Sub

    Private Sub InitVal()
        Dim dt As DataTable = New DataTable
        mdSqlComm.mdSQLFillData("select * from TKitchen where ktnActive=1 Order by ktnIndex,ktnName", dt, False, Nothing)
        cbKtn.DataSource = dt
        cbKtn.DisplayMember = "ktnName"
        cbKtn.ValueMember = "ktnid"
        _bInit = True
    End Sub
    Private Function PrintData() As Boolean
        PrintData = True

    End Function

    Private Sub cbKtn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbKtn.SelectedIndexChanged
        If _bInit = True Then
            Dim dt As DataTable = New DataTable
            mdSqlComm.mdSQLFillData("select * from TStoItmCat where ktnid=" & cbKtn.SelectedValue & " Order by stoitmCatName", dt, False, Nothing)
            cbCat.DataSource = dt
            cbCat.DisplayMember = "stoitmCatName"
            cbCat.ValueMember = "stoitmCatid"
        End If
    End Sub
End Class

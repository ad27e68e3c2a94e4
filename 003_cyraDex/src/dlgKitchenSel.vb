' Shows every TKitchen row in a read-only single-selection grid and returns the chosen kitchen id
' to the caller through _nId. On load the grid is styled, then the public table lcdtList gets its
' two columns and is bound through a DataView, and only then is it filled from the database, so
' column setup must come before the query. The caller reads _nId after the dialog returns OK.
Imports System.Data
Public Class dlgKitchenSel
    Public lcdtList As New DataTable()
    ''' <summary>
    ''' Keeps its prior value, 0 by default, when OK is pressed with no row selected.
    ''' </summary>
    Public _nId As Integer = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dgLV.SelectedRows.Count > 0 Then
            ' Full-row single selection allows at most one selected row, and the hidden ktnid cell
            ' still holds its key.
            _nId = dgLV.SelectedRows(0).Cells("ktnid").Value
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgKitchenSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Kitchen Select"
        mdUtil.mdEventLogging(Me, True)
        InitListStyle()
        InitListItem()
        DispDetail()
    End Sub

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    Private Sub InitListItem()
        Dim dvRet As New DataView(lcdtList)
        ' Adding these columns to a table that already has them would throw a duplicate-name
        ' error, so this must run only once for lcdtList.
        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnName", Type.GetType("System.String"))
        dvRet.AllowNew = True
        dgLV.DataSource = dvRet
        ' Columns were generated from the table when DataSource was set, which is why the ktnid
        ' column exists to be hidden below; turning generation off afterwards keeps that column
        ' set fixed.
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("ktnid").Visible = False
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Sub DispDetail()

        Call mdSqlComm.mdSQLFillData(" Select * from TKitchen Order by ktnid", lcdtList, False, Nothing)
        clsLV.LVAutoColumn(dgLV)

    End Sub

End Class

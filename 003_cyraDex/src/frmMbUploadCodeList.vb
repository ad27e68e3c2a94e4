''' <summary>
''' Lists unique upload codes in a read-only grid, optionally filtered by the code box. Load styles
''' the grid, then binds a one-column table (Key) through a DataView, then fills it. Each fill, on
''' load or from the GO button, rebuilds the table from clsMbUploadRcpTrn's unique keys.
''' </summary>
Public Class frmMbUploadCodeList

    Dim lcdtList As DataTable = New DataTable
    Dim _bExit As Boolean = False
    Private Sub frmMbUploadCodeList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)

        InitListStyle()
        InitListItem()

        GetList()
    End Sub
    Private Sub InitListStyle()
        'Data Grid
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = True
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False


        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True

    End Sub
    Private Sub InitListItem()
        Dim dv As New DataView(lcdtList)

        lcdtList.Columns.Add("Key", Type.GetType("System.String"))

        dv.AllowNew = True
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False


        dgLV.Columns("Key").HeaderText = mdGetLangString(Me.Name, "Key", "Code")

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub
    Private Sub GetList()
        Dim drNew As DataRow
        Dim bValid As Boolean
        Dim lcList As New List(Of String)

        ' The key list is fetched again on every search, so the grid reflects the current keys
        ' rather than a cached copy.
        clsMbUploadRcpTrn.GetAllUniqueKey(lcList)
        lcdtList.Clear()

        For i = 0 To lcList.Count - 1

            bValid = False

            ' A blank or all-space filter keeps every key. Otherwise the match is a case-sensitive
            ' substring test on the trimmed text, so "12" keeps "A123" but drops "B45".
            If Not txtCode.Text.Trim = "" Then
                If lcList.Item(i).Contains(txtCode.Text.Trim) Then bValid = True Else bValid = False
            Else
                bValid = True
            End If

            If bValid Then
                drNew = lcdtList.NewRow
                drNew.Item("Key") = lcList.Item(i)
                lcdtList.Rows.Add(drNew)
            End If
        Next
    End Sub
    Private Sub btGO_Click(sender As Object, e As EventArgs) Handles btGO.Click
        GetList()
    End Sub

End Class

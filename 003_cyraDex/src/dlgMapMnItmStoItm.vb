''' <summary>
''' A dialog that edits a caller-supplied table, lcdtList, of stock items with a quantity and memo
''' for each. On load it styles the grid, binds it to a view over lcdtList, and fills the category
''' combo. Choosing a category reloads that category's stock items. Choosing an item shows its unit.
''' Add inserts a row or updates an existing one. The cost button prices the rows against
''' VStoItmAcc. OK and Cancel only set DialogResult and close, so the caller reads the edited rows
''' from lcdtList afterwards. Every query here filters on _nRefBchid.
''' </summary>
Public Class dlgMapMnItmStoItm
    Public _nKtnId As Integer = 0
    ''' <summary>
    ''' Rows shown and edited by the grid. It must have every column named in InitListItem and
    ''' btAdd_Click, or the by-name lookups fail.
    ''' </summary>
    Public lcdtList As DataTable
    ''' <summary>
    ''' Matched against the bchid column in the category, item and cost queries.
    ''' </summary>
    Public _nRefBchid As Integer = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgMapMnItmStoItm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Mapping Stock Item"

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgMapMnItmStoItm))
        InitListStyle()

        InitListItem()

        LoadDetail()

        ' Unless gnBchid is 0 or 9999, the dialog is view-only: add, delete and cost are disabled
        ' and OK is hidden, leaving only Cancel.
        If gnBchid <> 0 AndAlso gnBchid <> 9999 Then
            btAdd.Enabled = False
            btDel.Enabled = False
            btCalCost.Enabled = False
            OK_Button.Visible = False
        End If

    End Sub
    Private Sub InitListStyle()
        With dgLV
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .RowHeadersVisible = True
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToOrderColumns = True
            .StandardTab = False
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .ShowCellToolTips = False
            .AllowUserToDeleteRows = True
            .AllowUserToAddRows = False
            ' The grid is read-only, so quantities and memos change only through the input
            ' controls and btAdd_Click.
            .ReadOnly = True
        End With
    End Sub
    Private Sub InitListItem()
        Dim ldv As DataView
        ' AllowNew on the view stops the grid from offering a blank new row.
        ldv = New DataView(lcdtList)
        ldv.AllowNew = False
        ' Binding while AutoGenerateColumns is still at its default builds the columns from
        ' lcdtList. Turning it off afterwards keeps those columns, which the lines below address
        ' by name.
        dgLV.DataSource = ldv
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("mncatid").Visible = False
        dgLV.Columns("stoitmCatid").Visible = False
        dgLV.Columns("stoitmid").Visible = False

        dgLV.Columns("stoitmName").ReadOnly = True
        dgLV.Columns("stoitmCatName").ReadOnly = True
        dgLV.Columns("mapMnItmStoItmQty").ReadOnly = True
        dgLV.Columns("mapMnItmStoItmMemo").ReadOnly = True
        dgLV.Columns("unitName").ReadOnly = True

        dgLV.Columns("stoitmName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmName", "")
        dgLV.Columns("stoitmCatName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmCatName", "")
        dgLV.Columns("mapMnItmStoItmQty").HeaderText = mdTools.mdGetLangString(Me.Name, "mapMnItmStoItmQty", "")
        dgLV.Columns("mapMnItmStoItmMemo").HeaderText = mdTools.mdGetLangString(Me.Name, "mapMnItmStoItmMemo", "")
        dgLV.Columns("unitName").HeaderText = mdTools.mdGetLangString(Me.Name, "Unit", "")

        clsLV.LVAutoColumn(dgLV)

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub
    Private Sub LoadDetail()
        Dim ldtPortion As New DataTable
        Dim lrow As DataRow

        mdSQLFillData(" Select stoitmCatid, stoitmCatName from TStoItmCat where stoitmCatActive=1 AND " _
                    + "ktnid IN (SELECT ktnid FROM TKitchen WHERE ktnActive=1 AND bchid=" & _nRefBchid & ") AND bchid=" & _nRefBchid & " Order by stoitmCatName", ldtPortion, False, Nothing)

        ' An extra "Non" entry with id 0 is put first, so the combo offers a choice even when no
        ' active category exists. Selecting it queries items whose stoitmCatid is 0.
        lrow = ldtPortion.NewRow
        lrow("stoitmCatid") = 0
        lrow("stoitmCatName") = "Non"
        ldtPortion.Rows.InsertAt(lrow, 0)
        ' AcceptChanges leaves the added row unchanged.
        ldtPortion.AcceptChanges()

        cbStoItmCat.DisplayMember = "stoitmCatName"
        cbStoItmCat.ValueMember = "stoitmCatid"
        ' DataSource is set last, after the member names, so the selection change it raises
        ' already yields ids and loads the item list.
        cbStoItmCat.DataSource = ldtPortion
    End Sub


    Private Sub cbStoItmCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbStoItmCat.SelectedIndexChanged
        Dim ldtStoItm As New DataTable

        Dim ls As String

        ls = ""
        ls &= " stoitmActive=1"
        ls &= String.Format(" AND stoitmType IN ({0},{1})", 0, 4)
        ' The selected category id is written straight into the filter text.
        ls &= String.Format(" AND stoitmCatid={0}", cbStoItmCat.SelectedValue)
        ls &= String.Format(" AND bchid={0}", _nRefBchid)

        mdSQLFillData(String.Format(" Select * from VStoItmAcc where {0} Order by stoitmName ", ls), ldtStoItm, False, Nothing)

        cbStoItmItem.DisplayMember = "stoitmName"
        cbStoItmItem.ValueMember = "stoitmid"
        cbStoItmItem.DataSource = ldtStoItm
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim lrow As DataRow

        ' Adding stops if mdVal reads the quantity as 0.
        If mdVal(txtQty.Text) = 0 Then
            Exit Sub
        End If

        ' If the chosen item is already in the grid, its quantity and memo are overwritten rather
        ' than summed, and no second row is added. For example, an existing qty 2 followed by
        ' adding 5 leaves 5.
        For i As Integer = 0 To dgLV.Rows.Count - 1
            If dgLV.Rows(i).Cells("stoitmid").Value = cbStoItmItem.SelectedValue Then
                lrow = CType(dgLV.Rows(i).DataBoundItem, DataRowView).Row
                lrow("mapMnItmStoItmQty") = mdVal(txtQty.Text)
                lrow("mapMnItmStoItmMemo") = txtMemo.Text.Trim
                dgLV.Rows(i).Selected = True
                Exit Sub
            End If
        Next

        lrow = lcdtList.NewRow
        lrow("stoitmCatName") = cbStoItmCat.Text
        lrow("mncatid") = 0
        lrow("stoitmName") = cbStoItmItem.Text
        lrow("mapMnItmStoItmQty") = mdVal(txtQty.Text)
        lrow("mapMnItmStoItmMemo") = txtMemo.Text.Trim
        lrow("stoitmCatid") = cbStoItmCat.SelectedValue
        lrow("stoitmid") = cbStoItmItem.SelectedValue
        ' DataTable column names match case-insensitively, so "UnitName" reaches the unitName
        ' column shown in the grid.
        lrow("UnitName") = txtUnit.Text
        lcdtList.Rows.Add(lrow)
        ' AcceptChanges marks the new row unchanged, so its RowState does not show that it was
        ' added here.
        lcdtList.AcceptChanges()

        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If dgLV.SelectedRows.Count <> 0 Then
            mdDeleteSelRow(dgLV)
        End If
    End Sub

    Private Sub cbStoItmItem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbStoItmItem.SelectedIndexChanged
        Dim ldt As DataTable

        ldt = cbStoItmItem.DataSource

        ' The unit is found by scanning the item table bound at cbStoItmItem for the row whose
        ' stoitmid equals the selection.
        For i As Integer = 0 To ldt.Rows.Count - 1
            If ldt.Rows(i)("stoitmid") = cbStoItmItem.SelectedValue Then
                txtUnit.Text = ldt.Rows(i)("unitName")
                Exit Sub
            End If
        Next
    End Sub

    Private Sub btCalCost_Click(sender As Object, e As EventArgs) Handles btCalCost.Click
        If dgLV.Rows.Count = 0 Then
            txtCalCost.Text = ""
            Exit Sub
        End If
        Dim ls As String = ""
        Dim ldt As New DataTable
        ' Builds one OR clause from every grid row. For example, items 3 and 7 give " stoitmid=3
        ' OR  stoitmid=7".
        For Each drow As DataGridViewRow In dgLV.Rows
            If ls <> "" Then
                ls &= " OR "
            End If

            ls += " stoitmid=" & drow.Cells("stoitmid").Value
        Next

        Dim lnCost As Decimal = 0

        Dim lsql As String = " select stoitmMvAvg,stoitmCostPrice,stoitmid from VStoItmAcc where bchid=" & _nRefBchid & " and (" & ls & ")"


        mdWait(True)

        mdSQLFillData(lsql, ldt, False, Nothing)

        mdWait(False)

        ' Each grid row is matched to its item's price row, and quantity times price is added to
        ' the total.
        For Each drowGrid As DataGridViewRow In dgLV.Rows
            For Each drowDB As DataRow In ldt.Rows
                If drowGrid.Cells("stoitmid").Value = drowDB("stoitmid") Then
                    ' With SimpleCost, stoitmCostPrice is used; any other setting uses
                    ' stoitmMvAvg. For example, qty 2 at 1.50 plus qty 0.5 at 4 totals 5.00.
                    If gCalCostType = enumCalCostType.SimpleCost Then
                        lnCost += (mdVal(drowDB("stoitmCostPrice")) * drowGrid.Cells("mapMnItmStoItmQty").Value)
                    Else
                        lnCost += (mdVal(drowDB("stoitmMvAvg")) * drowGrid.Cells("mapMnItmStoItmQty").Value)
                    End If

                    ' Only the first matching price row counts for each grid row.
                    Exit For
                End If
            Next
        Next

        ' Shows at least two and at most seven decimals with thousands separators. For example,
        ' 1234.5 shows as "1,234.50".
        txtCalCost.Text = lnCost.ToString("#,##0.00#####;-#,##0.00#####")


    End Sub

    ''' <summary>
    ''' Copies the selected row into the input controls so it can be changed and re-added. The
    ''' combos are set by display text, not by id.
    ''' </summary>
    Private Sub dgLV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellDoubleClick
        Dim lrow As DataRow
        If dgLV.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        lrow = CType(dgLV.Rows(dgLV.SelectedRows(0).Index).DataBoundItem, DataRowView).Row

        cbStoItmCat.Text = lrow("stoitmCatName")
        cbStoItmItem.Text = lrow("stoitmName")
        txtQty.Text = lrow("mapMnItmStoItmQty")
        txtMemo.Text = lrow("mapMnItmStoItmMemo")
        txtUnit.Text = lrow("UnitName")
    End Sub
End Class

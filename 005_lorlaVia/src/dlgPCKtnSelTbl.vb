''' <summary>
''' Lets the user pick one order from a list built from the second table of the data set in _ds, and
''' returns that order's odrhdrid in _odrhdrid with DialogResult OK. The caller must set _ds and
''' _fKtnMain before showing the dialog, because Load reads _ds and the show-all button calls into
''' _fKtnMain. On load the grid is styled, lcdtList gets its columns and is bound to the grid
''' through a DataView, and DispDetail copies the rows from _ds into lcdtList. The show-all button
''' fetches a new data set from the main form, replaces _ds, refills the same table and toggles its
''' side image as an on/off mark.
''' </summary>
Public Class dlgPCKtnSelTbl
    Public _ds As DataSet                                   'Indirect Argument Accepted
    Public lcdtList As New DataTable()                      'Local Data
    Public _odrhdrid As Integer                             'Indirect Argument Returned
    Public _fKtnMain As frmKtnMain

    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea

        ' With no selected row, OK does nothing and the dialog stays open.
        If dgLV.SelectedRows.Count = 0 Then
        Else
            ' MultiSelect is off, so there is at most one selected row; the hidden odrhdrid column
            ' can still be read by name.
            _odrhdrid = CInt(dgLV.SelectedRows.Item(0).Cells("odrhdrid").Value)
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btCancel_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgPCKtnSelTbl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "KtnSelTbl"
        mdEventLogging(Me, True)                                    'Event Logging: Form is loaded
        '
        'Data Initialisation
        '
        If btShowAll.SideImage IsNot Nothing Then
            ' Clearing the image makes the dialog always open in the unchecked state, so the first
            ' show-all click passes True to SQLRefreshMenu.
            btShowAll.SideImage.Dispose()
            btShowAll.SideImage = Nothing
        End If
        '
        'List Initialisation
        '
        InitListStyle()
        ' InitListItem must run before DispDetail, because DispDetail writes to columns that
        ' InitListItem creates.
        InitListItem()
        '
        'DispListItem
        '
        DispDetail()
    End Sub

    Private Sub dlgPCKtnSelTbl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        DoPaint(Me, sender, e)

    End Sub
    Private Sub DispDetail()
        '
        '       Input: lcdtList                Local Detail DataTable
        '              _ds
        '
        '       Process: Display the detail layer
        '
        Dim ldtDtl As DataTable = _ds.Tables(1)
        Dim ldrDtl As DataRow
        Dim li As Integer

        ' Clear removes the rows but keeps the columns, so each refresh replaces the list instead
        ' of adding to it.
        lcdtList.Clear()


        For li = 0 To ldtDtl.Rows.Count - 1
            ldrDtl = lcdtList.NewRow
            'Fill the list
            ldrDtl("odrhdrid") = ldtDtl.Rows(li)("odrhdrid")
            ldrDtl("odrhdrOrderNo") = ldtDtl.Rows(li)("odrhdrOrderNo")
            ' The three counts are joined into one text cell, e.g. ItemQty 5, QtyOn 2 and QtyEnd 1
            ' give "5 / 2 / 1".
            ldrDtl("Qty") = ldtDtl.Rows(li)("ItemQty") & " / " & ldtDtl.Rows(li)("QtyOn") & " / " & ldtDtl.Rows(li)("QtyEnd")
            ldrDtl("Table") = ldtDtl.Rows(li)("odrhdrOrderNo")
            ldrDtl("odrdtlCreateTime") = ldtDtl.Rows(li)("odrdtlCreateTime")
            ' The letter P is drawn in the symbol font set on this column in InitListItem; any
            ' other KtnEnd value gives an empty cell.
            ldrDtl("KtnEndStr") = If(ldtDtl.Rows(li)("KtnEnd") = 1, "P", "")
            lcdtList.Rows.Add(ldrDtl)
        Next
        dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
        Dim newFont As New Font(dgLV.DefaultCellStyle.Font.Name, 17, FontStyle.Bold)
        Dim newStyle As DataGridViewCellStyle = New DataGridViewCellStyle(dgLV.DefaultCellStyle)
        newStyle.Font = newFont
        ' RowTemplate.Height is then set to one and a half font heights with integer division,
        ' e.g. a font height of 27 gives rows 40 high.
        dgLV.DefaultCellStyle.ApplyStyle(newStyle)
        ' Mono sizes no row to this font and draws nothing of a text taller than its row.
        dgLV.RowTemplate.Height = newFont.Height * 3 \ 2
    End Sub
    Private Sub InitListItem()
        Dim ldv As DataView
        Dim lstyle As DataGridViewCellStyle
        Dim lfont As Font


        ldv = New DataView(lcdtList)
        lcdtList.Columns.Add("odrhdrid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("odrhdrOrderNo", Type.GetType("System.String"))
        lcdtList.Columns.Add("Table", Type.GetType("System.String"))
        lcdtList.Columns.Add("ItemQty", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("QtyOn", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("Qty", Type.GetType("System.String"))
        lcdtList.Columns.Add("odrdtlCreateTime", Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("KtnEnd", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("KtnEndStr", Type.GetType("System.String"))

        ldv.AllowNew() = True
        ' The grid builds its columns from lcdtList's schema when the source is assigned, so every
        ' column must already be added to the table.
        dgLV.DataSource() = ldv

        ' This only stops later rebuilding; the columns made at binding stay and are styled by
        ' name below.
        dgLV.AutoGenerateColumns() = False

        lstyle = dgLV.Columns("KtnEndStr").DefaultCellStyle()
        ' A column style may have no font of its own, so the grid font is cloned to get a size to
        ' start from.
        If lstyle.Font Is Nothing Then
            lstyle.Font = CType(dgLV.Font.Clone, Font)
        End If
        ' The symbol font is five units larger than the base font in the same unit, e.g. 9 points
        ' becomes 14 points.
        lfont = New Font("Wingdings 2", lstyle.Font.Size + 5, FontStyle.Bold, lstyle.Font.Unit)
        lstyle = New DataGridViewCellStyle(dgLV.Columns("KtnEndStr").DefaultCellStyle)
        lstyle.Font = lfont
        lstyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("KtnEndStr").DefaultCellStyle() = lstyle
        dgLV.Columns("KtnEndStr").HeaderText() = mdGetLangString(Me.Name, "KtnEndStr", "End")
        dgLV.Columns("KtnEndStr").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' These columns stay in the table for lookups such as the OK handler, but are hidden from
        ' the user.
        dgLV.Columns("odrhdrid").Visible = False
        dgLV.Columns("odrhdrOrderNo").Visible = False
        dgLV.Columns("KtnEnd").Visible = False
        dgLV.Columns("ItemQty").Visible = False
        dgLV.Columns("QtyOn").Visible = False

        dgLV.Columns("Qty").HeaderText = mdGetLangString(Me.Name, "Qty", "Qty")
        dgLV.Columns("odrdtlCreateTime").DefaultCellStyle.Format = gszTimeFormat
        dgLV.Columns("odrdtlCreateTime").HeaderText = "Time"
        dgLV.Columns("odrdtlCreateTime").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Sub btShowAll_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btShowAll.ClickButtonArea
        Dim ldsNew As DataSet

        ' The flag is True while the button shows no image, so clicks alternate between True and
        ' False, starting with True.
        ldsNew = _fKtnMain.SQLRefreshMenu(_fKtnMain._nKtnid, _odrhdrid, btShowAll.SideImage Is Nothing)
        ' The old data set is released before the reference moves to the new one, which DispDetail
        ' then reads from.
        _ds.Dispose()                                                       'release the old one
        _ds = ldsNew                                                        'pointer to new one
        DispDetail()                                                        'Refresh the dgLV with the new Data 
        If btShowAll.SideImage Is Nothing Then
            btShowAll.SideImage = My.Resources.checkbox_56
        Else
            btShowAll.SideImage.Dispose()
            btShowAll.SideImage = Nothing
        End If

    End Sub
End Class

' Maintains the TTmAttSchd attendance schedule through two read-only grids: dgLVDef shows the
' weekday default rows (null tmattschdDate) and dgLVSchd shows the dated rows, newest first. On
' load both grids are styled, and each is bound through a DataView to a form-level DataTable whose
' columns are declared in code. DispDetail then fills both tables from one two-query batch and
' runs a resource script first if the default query comes back empty. All edits go through the
' dlgTmAttDefSchd dialog: a double-click updates one row in the database and then in the bound
' table, btAdd inserts a dated row and btDelete removes one. After an edit or insert,
' LVRefreshHeader recomputes the DOW and WorkDay display columns from the stored values.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class frmTmtSchd
    ''' <summary>
    ''' Weekday default rows, the ones whose tmattschdDate is null, bound to dgLVDef.
    ''' </summary>
    Public _dtList As New DataTable
    ''' <summary>
    ''' Dated schedule rows bound to dgLVSchd, loaded in descending date order.
    ''' </summary>
    Public _dtSchd As New DataTable
    ''' <summary>
    ''' The order matters: the grids are styled first, the table columns are declared and bound
    ''' next, and data is loaded last, because DispDetail merges into tables that must already have
    ''' their columns.
    ''' </summary>
    Private Sub frmTmtSchd_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmTmtSchd))

        InitListStyle(dgLVDef)
        InitListStyle(dgLVSchd)
        InitListItem()
        InitListItemSchd()
        DispDetail()
    End Sub
    ''' <summary>
    ''' Used for both grids; the parameter shadows the dgLVDef field. Grids are read-only and users
    ''' cannot add or delete rows, so every change goes through the dialog handlers below.
    ''' </summary>
    Private Sub InitListStyle(ByVal dgLVDef As DataGridView)
        dgLVDef.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLVDef.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVDef.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVDef.RowHeadersVisible = False
        dgLVDef.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLVDef.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLVDef.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLVDef.AllowUserToResizeRows = False

        dgLVDef.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLVDef.MultiSelect = True  ' false=single ,true=multi
        dgLVDef.AllowUserToOrderColumns = True
        dgLVDef.StandardTab = False
        dgLVDef.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLVDef.ShowCellToolTips = False
        dgLVDef.AllowUserToDeleteRows = False
        dgLVDef.AllowUserToAddRows = False
        dgLVDef.ReadOnly = True
    End Sub
    Private Sub InitListItemSchd()
        ' The view wraps _dtSchd itself, so the later Clear, Merge and fill calls on _dtSchd show
        ' up in the grid without rebinding.
        Dim dtView As New DataView(_dtSchd)
        ' Only these columns receive data, because DispDetail merges with
        ' MissingSchemaAction.Ignore; DOW and WorkDay are display columns that LVRefreshHeader
        ' fills.
        _dtSchd.Columns.Add("tmattschdid", Type.GetType("System.Int32"))
        _dtSchd.Columns.Add("tmattschdDate", Type.GetType("System.DateTime"))
        _dtSchd.Columns.Add("tmattschdDefDOW", Type.GetType("System.Int32"))
        _dtSchd.Columns.Add("DOW", Type.GetType("System.String"))
        _dtSchd.Columns.Add("WorkDay", Type.GetType("System.String"))
        _dtSchd.Columns.Add("tmattschdWorkDay", Type.GetType("System.Boolean"))
        _dtSchd.Columns.Add("tmattschdTimeIn", Type.GetType("System.DateTime"))
        _dtSchd.Columns.Add("tmattschdTimeOut", Type.GetType("System.DateTime"))


        dtView.AllowNew = True
        ' Binding while auto-generation is still on creates one grid column per table column. The
        ' lines below look those columns up by name, so this must come before them.
        dgLVSchd.DataSource = dtView
        dgLVSchd.AutoGenerateColumns = False
        dgLVSchd.Columns("tmattschdid").Visible = False
        dgLVSchd.Columns("tmattschdWorkDay").Visible = False
        dgLVSchd.Columns("tmattschdDefDOW").Visible = False
        dgLVSchd.Columns("DOW").HeaderText = "DOW"
        dgLVSchd.Columns("tmattschdTimeIn").HeaderText = mdTools.mdGetLangString(Me.Name, "mnitmCode", "")
        dgLVSchd.Columns("tmattschdTimeIn").HeaderText = "Time in"
        dgLVSchd.Columns("tmattschdTimeIn").DefaultCellStyle.Format = "HH:mm"
        dgLVSchd.Columns("tmattschdTimeIn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVSchd.Columns("tmattschdTimeIn").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVSchd.Columns("tmattschdTimeOut").HeaderText = "Time out"
        dgLVSchd.Columns("tmattschdTimeOut").DefaultCellStyle.Format = "HH:mm"
        dgLVSchd.Columns("tmattschdTimeOut").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVSchd.Columns("tmattschdTimeOut").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLVSchd.Columns("tmattschdDate").HeaderText = "Date"
        ' Unlike the defaults grid, this grid shows the date column, in day/month/year form.
        dgLVSchd.Columns("tmattschdDate").DefaultCellStyle.Format = "dd/MM/yyyy"

        dgLVSchd.Columns("WorkDay").HeaderText = "WorkDay"
        dgLVSchd.Columns("WorkDay").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        With dgLVSchd.Columns("WorkDay").DefaultCellStyle
            If .Font Is Nothing Then
                .Font = CType(dgLVSchd.Font.Clone(), Font)
            End If
            ' WorkDay holds the text "P" or an empty string; drawing it in this symbol font shows
            ' the font's glyph for P instead of the letter.
            Dim fntList As Font = New Font("Wingdings 2", .Font.Size, FontStyle.Bold, .Font.Unit)
            ' A new style is built from a copy of the current one with only the font and alignment
            ' changed, so the column's other style settings carry over.
            Dim dcsNew As DataGridViewCellStyle = New DataGridViewCellStyle(dgLVSchd.Columns("WorkDay").DefaultCellStyle)
            dcsNew.Font = fntList
            dcsNew.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgLVSchd.Columns("WorkDay").DefaultCellStyle = dcsNew
        End With
        dgLVSchd.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(&HF9, &HF4, &HE8)

    End Sub

    Private Sub InitListItem()
        ' Same binding as InitListItemSchd, but the date column is hidden here because default
        ' rows have no date.
        Dim dtView As New DataView(_dtList)
        _dtList.Columns.Add("tmattschdid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("tmattschdDefDOW", Type.GetType("System.Int32"))
        _dtList.Columns.Add("DOW", Type.GetType("System.String"))
        _dtList.Columns.Add("WorkDay", Type.GetType("System.String"))
        _dtList.Columns.Add("tmattschdDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("tmattschdWorkDay", Type.GetType("System.Boolean"))
        _dtList.Columns.Add("tmattschdTimeIn", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("tmattschdTimeOut", Type.GetType("System.DateTime"))


        dtView.AllowNew = True
        dgLVDef.DataSource = dtView
        dgLVDef.AutoGenerateColumns = False
        dgLVDef.Columns("tmattschdid").Visible = False
        dgLVDef.Columns("tmattschdDate").Visible = False
        dgLVDef.Columns("tmattschdWorkDay").Visible = False
        dgLVDef.Columns("tmattschdDefDOW").Visible = False
        dgLVDef.Columns("DOW").HeaderText = "DOW"
        dgLVDef.Columns("tmattschdTimeIn").HeaderText = mdTools.mdGetLangString(Me.Name, "mnitmCode", "")
        dgLVDef.Columns("tmattschdTimeIn").HeaderText = "Time in"
        dgLVDef.Columns("tmattschdTimeIn").DefaultCellStyle.Format = "HH:mm"
        dgLVDef.Columns("tmattschdTimeIn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVDef.Columns("tmattschdTimeIn").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVDef.Columns("tmattschdTimeOut").HeaderText = "Time out"
        dgLVDef.Columns("tmattschdTimeOut").DefaultCellStyle.Format = "HH:mm"
        dgLVDef.Columns("tmattschdTimeOut").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVDef.Columns("tmattschdTimeOut").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLVDef.Columns("WorkDay").HeaderText = "WorkDay"
        dgLVDef.Columns("WorkDay").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The Wingdings 2 font needs the existing size and unit, so a font is taken from the grid
        ' when the column style has none.
        With dgLVDef.Columns("WorkDay").DefaultCellStyle
            ' make sure a font is present, in case you did not set one explicitly, but you want to use a specific variant
            If .Font Is Nothing Then
                .Font = CType(dgLVDef.Font.Clone(), Font)
            End If
            Dim fntList As Font = New Font("Wingdings 2", .Font.Size, FontStyle.Bold, .Font.Unit)
            Dim dcsNew As DataGridViewCellStyle = New DataGridViewCellStyle(dgLVDef.Columns("WorkDay").DefaultCellStyle)
            dcsNew.Font = fntList
            dcsNew.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgLVDef.Columns("WorkDay").DefaultCellStyle = dcsNew
        End With
        dgLVDef.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(&HF9, &HF4, &HE8)

    End Sub
    Private Sub DispDetail()
        Dim SQLcmd As String
        ' One batch, two result sets: Tables(0) holds the default rows with a null date, and
        ' Tables(1) holds the dated rows, newest first.
        Dim dsList As New DataSet
        SQLcmd = " select * from TTmAttSchd  where tmattschdDate is null "
        SQLcmd = SQLcmd & " select * from TTmAttSchd  where tmattschdDate is not null order by tmattschdDate desc "
        ' Merge appends rows, so both tables are cleared first; without this, a reload would
        ' duplicate every row.
        _dtList.Clear()
        _dtSchd.Clear()
        mdSqlComm.mdSQLFillData(SQLcmd, dsList, False, Nothing)
        _dtList.Merge(dsList.Tables(0), False, MissingSchemaAction.Ignore)
        _dtSchd.Merge(dsList.Tables(1), False, MissingSchemaAction.Ignore)
        ' If there are no default rows, the same two selects run again with the resource script
        ' appended, and DispDetail calls itself to reload. The outer call then returns, so header
        ' refresh and column sizing run once, inside the inner call.
        If _dtList.Rows.Count = 0 Then
            Dim dtShow As New DataTable
            SQLcmd = SQLcmd & My.Resources.SQL_InitTmtSchd
            mdSqlComm.mdSQLFillData(SQLcmd, dtShow, False, Nothing)
            DispDetail()
            Return
        End If

        LVRefreshHeader()

        ' Called only for the defaults grid.
        clsLV.LVAutoColumn(dgLVDef)

    End Sub
    Private Sub LVRefreshHeader()
        ' 1 October 2012 was a Monday, so adding tmattschdDefDOW − 1 days names the weekday: 1
        ' gives Monday and 7 gives Sunday, in the current culture's language.
        Dim dteExmpl As New DateTime(2012, 10, 1)
        dgLVSchd.SuspendLayout()
        dgLVDef.SuspendLayout()
        For i As Integer = 0 To _dtList.Rows.Count - 1
            ' The DBNull test has to come first; AndAlso then skips the comparison, which would
            ' fail on a null flag.
            If Not IsDBNull(_dtList.Rows(i).Item("tmattschdWorkDay")) AndAlso (_dtList.Rows(i).Item("tmattschdWorkDay") = True) Then
                _dtList.Rows(i).Item("WorkDay") = "P"
            Else
                _dtList.Rows(i).Item("WorkDay") = ""
            End If
            ' DOW is rebuilt from the stored number every time, so code that changes
            ' tmattschdDefDOW only needs to call this method again.
            _dtList.Rows(i).Item("DOW") = (dteExmpl.AddDays(_dtList.Rows(i).Item("tmattschdDefDOW") - 1)).ToString("dddd")
        Next
        For i As Integer = 0 To _dtSchd.Rows.Count - 1
            If Not IsDBNull(_dtSchd.Rows(i).Item("tmattschdWorkDay")) AndAlso (_dtSchd.Rows(i).Item("tmattschdWorkDay") = True) Then
                _dtSchd.Rows(i).Item("WorkDay") = "P"
            Else
                _dtSchd.Rows(i).Item("WorkDay") = ""
            End If
            ' Dated rows take their weekday name straight from their own date; these rows come
            ' from the "is not null" query or from btAdd, so each has a date.
            _dtSchd.Rows(i).Item("DOW") = CType(_dtSchd.Rows(i).Item("tmattschdDate"), DateTime).ToString("dddd")
        Next
        dgLVSchd.Refresh()
        dgLVDef.Refresh()
        dgLVSchd.ResumeLayout()
        dgLVDef.ResumeLayout()
    End Sub

    Private Sub dgLVDef_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLVDef.CellDoubleClick


        ' The handler acts on the first selected row rather than on e.RowIndex; with full-row
        ' selection, a double-click also selects the clicked row.
        If dgLVDef.SelectedRows.Count = 0 Then Return

        Dim dlg As New dlgTmAttDefSchd
        dlg._bDef = True
        Dim dteExmpl As New DateTime(2012, 10, 1)
        ' Uses the same Monday-based weekday mapping as LVRefreshHeader.
        dlg.txtDOW.Text = (dteExmpl.AddDays(dgLVDef.SelectedRows(0).Cells("tmattschdDefDOW").Value - 1)).ToString("dddd")
        dlg.ckWorkDay.Checked = Not IsDBNull(dgLVDef.SelectedRows(0).Cells("tmattschdWorkDay").Value) AndAlso CBool(dgLVDef.SelectedRows(0).Cells("tmattschdWorkDay").Value)
        ' Times are loaded only for work days, because non-work rows hold null times (the update
        ' below writes null when the box is cleared).
        If dlg.ckWorkDay.Checked = True Then
            dlg.dpTimeIn.Value = dgLVDef.SelectedRows(0).Cells("tmattschdTimeIn").Value
            dlg.dpTimeOut.Value = dgLVDef.SelectedRows(0).Cells("tmattschdTimeOut").Value
        End If
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim dtDum As New DataTable
            Dim SQLcmd As String
            If dlg.ckWorkDay.Checked = True Then
                ' Work day: the flag and both times are written for this tmattschdid.
                ' mdSQLFillData runs the statement, and dtDum only receives any result.
                SQLcmd = " update TTmAttSchd set tmattschdWorkDay=" & If(dlg.ckWorkDay.Checked, 1, 0) & ",tmattschdTimeIn=" & mdDBUtil.mdSQLDateTime(dlg.dpTimeIn.Value, True) & ",tmattschdTimeOut=" & mdDBUtil.mdSQLDateTime(dlg.dpTimeOut.Value, True) & "  where tmattschdid=" & dgLVDef.SelectedRows(0).Cells("tmattschdid").Value
            Else
                ' Non-work day: the flag is cleared and both times are set to null, matching what
                ' the grid row gets below.
                SQLcmd = " update TTmAttSchd set tmattschdWorkDay=" & If(dlg.ckWorkDay.Checked, 1, 0) & ",tmattschdTimeIn=null,tmattschdTimeOut=null  where tmattschdid=" & dgLVDef.SelectedRows(0).Cells("tmattschdid").Value
            End If
            mdSqlComm.mdSQLFillData(SQLcmd, dtDum, False, Nothing)
            If dlg.ckWorkDay.Checked = True Then
                ' The grid cells are bound, so these writes update the _dtList row in place
                ' instead of reloading from the database. LVRefreshHeader then recomputes the
                ' WorkDay mark.
                dgLVDef.SelectedRows(0).Cells("tmattschdTimeIn").Value = dlg.dpTimeIn.Value
                dgLVDef.SelectedRows(0).Cells("tmattschdTimeOut").Value = dlg.dpTimeOut.Value
            Else
                dgLVDef.SelectedRows(0).Cells("tmattschdTimeIn").Value = DBNull.Value
                dgLVDef.SelectedRows(0).Cells("tmattschdTimeOut").Value = DBNull.Value
            End If

            dgLVDef.SelectedRows(0).Cells("tmattschdWorkDay").Value = dlg.ckWorkDay.Checked
            LVRefreshHeader()

        End If
    End Sub
    ''' <summary>
    ''' Same flow as the defaults handler, but the date is also editable here and is written back
    ''' along with the times.
    ''' </summary>
    Private Sub dgLVSchd_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLVSchd.CellDoubleClick
        If dgLVSchd.SelectedRows.Count = 0 Then Return

        Dim dlg As New dlgTmAttDefSchd
        dlg._bDef = False
        Dim dteExmpl As New DateTime(2012, 10, 1)
        ' The stored date is placed in the dialog, so saving without changes writes the same date
        ' back.
        dlg.dpDate.Value = dgLVSchd.SelectedRows(0).Cells("tmattschdDate").Value
        dlg.ckWorkDay.Checked = Not IsDBNull(dgLVSchd.SelectedRows(0).Cells("tmattschdWorkDay").Value) AndAlso CBool(dgLVSchd.SelectedRows(0).Cells("tmattschdWorkDay").Value)
        If dlg.ckWorkDay.Checked = True Then
            dlg.dpTimeIn.Value = dgLVSchd.SelectedRows(0).Cells("tmattschdTimeIn").Value
            dlg.dpTimeOut.Value = dgLVSchd.SelectedRows(0).Cells("tmattschdTimeOut").Value
        End If
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim dtDum As New DataTable
            Dim SQLcmd As String
            If dlg.ckWorkDay.Checked = True Then
                ' The date is formatted with the second argument False, while the times use True,
                ' which is the same split the insert in btAdd uses.
                SQLcmd = " update TTmAttSchd set tmattschdWorkDay=" & If(dlg.ckWorkDay.Checked, 1, 0) & ",tmattschdTimeIn=" & mdDBUtil.mdSQLDateTime(dlg.dpTimeIn.Value, True) & ",tmattschdTimeOut=" & mdDBUtil.mdSQLDateTime(dlg.dpTimeOut.Value, True) & ",tmattschdDate=" & mdDBUtil.mdSQLDateTime(dlg.dpDate.Value, False) & "  where tmattschdid=" & dgLVSchd.SelectedRows(0).Cells("tmattschdid").Value
            Else
                SQLcmd = " update TTmAttSchd set tmattschdWorkDay=" & If(dlg.ckWorkDay.Checked, 1, 0) & ",tmattschdTimeIn=null,tmattschdTimeOut=null,tmattschdDate=" & mdDBUtil.mdSQLDateTime(dlg.dpDate.Value, False) & "  where tmattschdid=" & dgLVSchd.SelectedRows(0).Cells("tmattschdid").Value
            End If
            mdSqlComm.mdSQLFillData(SQLcmd, dtDum, False, Nothing)
            If dlg.ckWorkDay.Checked = True Then
                dgLVSchd.SelectedRows(0).Cells("tmattschdTimeIn").Value = dlg.dpTimeIn.Value
                dgLVSchd.SelectedRows(0).Cells("tmattschdTimeOut").Value = dlg.dpTimeOut.Value
            Else
                dgLVSchd.SelectedRows(0).Cells("tmattschdTimeIn").Value = DBNull.Value
                dgLVSchd.SelectedRows(0).Cells("tmattschdTimeOut").Value = DBNull.Value
            End If

            dgLVSchd.SelectedRows(0).Cells("tmattschdWorkDay").Value = dlg.ckWorkDay.Checked
            ' The date cell is updated too, so LVRefreshHeader picks up the new weekday name. The
            ' row keeps its position in the grid until the next full load.
            dgLVSchd.SelectedRows(0).Cells("tmattschdDate").Value = dlg.dpDate.Value
            LVRefreshHeader()
        End If
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim dlg As New dlgTmAttDefSchd
        dlg._bDef = False
        Dim dteExmpl As New DateTime(2012, 10, 1)
        ' New entries start as tomorrow, working 09:00–17:00. Only the time part of the 2010
        ' values matters, because the grids show them as HH:mm.
        dlg.dpDate.Value = Now.AddDays(1)
        dlg.dpTimeIn.Value = New DateTime(2010, 1, 1, 9, 0, 0)
        dlg.dpTimeOut.Value = New DateTime(2010, 1, 1, 17, 0, 0)
        dlg.ckWorkDay.Checked = True
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim dtDum As New DataTable
            Dim SQLcmd As String
            SQLcmd = " declare @id int " & vbCrLf
            ' When the box is cleared, the times are written as null, the same rule the edit
            ' handlers follow.
            SQLcmd = SQLcmd & " Insert INTO TTmAttSchd (tmattschdWorkDay,tmattschdTimeIn,tmattschdTimeOut,tmattschdDate)  VALUES(" & If(dlg.ckWorkDay.Checked, 1, 0) & "," & If(dlg.ckWorkDay.Checked, mdDBUtil.mdSQLDateTime(dlg.dpTimeIn.Value, True), "null") & "," & If(dlg.ckWorkDay.Checked, mdDBUtil.mdSQLDateTime(dlg.dpTimeOut.Value, True), "null") & "," & mdDBUtil.mdSQLDateTime(dlg.dpDate.Value, False) & ")"
            ' @@IDENTITY gives the id generated by the insert just above, in the same batch and
            ' session. The follow-up select returns only that new row.
            SQLcmd = SQLcmd & " select @id=CAST(@@IDENTITY  as int)  " & vbCrLf
            SQLcmd = SQLcmd & " select * from TTmAttSchd where tmattschdid=@id "
            ' The result set is filled into _dtSchd, the table behind dgLVSchd, and
            ' LVRefreshHeader then sets its DOW and WorkDay text.
            mdSqlComm.mdSQLFillData(SQLcmd, _dtSchd, False, Nothing)
            LVRefreshHeader()
        End If


    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        ' Only dated rows can be deleted; the default weekday rows have no delete path on this
        ' form.
        If dgLVSchd.SelectedRows.Count = 0 Then Return
        Dim dtDum As New DataTable
        mdSqlComm.mdSQLFillData(" delete from TTmAttSchd where tmattschdid=" & dgLVSchd.SelectedRows(0).Cells("tmattschdid").Value, dtDum, False, Nothing)
        ' The database row is deleted first. Removing the grid row then removes the bound _dtSchd
        ' row, so no reload is needed.
        dgLVSchd.Rows.RemoveAt(dgLVSchd.SelectedRows(0).Index)
    End Sub
End Class

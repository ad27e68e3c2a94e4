' Shows customer repayment records from TRepym in a grid, filtered by creation date range and an
' optional customer, and lets the user add, edit, delete and export them. Loading the form binds
' an empty DataTable to the grid and fills the filter controls; no rows appear until Search is
' pressed. DispDetail is the single query path: with id 0 it reloads the whole filtered list, with
' a record id it replaces just that record's row. Add and Edit open dlgCustRepayment and then
' refresh the affected row. Delete removes the record in the database first and only then drops
' the grid row.
Imports System.Reflection
Imports Newtonsoft.Json.Linq
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Columns


Public Class frmCustRepaymentList
    ''' <summary>
    ''' Bound once to gcList and refilled in place by DispDetail, so the grid binding never has to
    ''' be reset.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    Private _nBchid As Integer
    Private _dtGrpEdit As DataTable

    ''' <summary>
    ''' Nulling the helper after disposal keeps a repeated close from disposing it twice.
    ''' </summary>
    Private Sub frmCustRepaymentList_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmCustRepaymentList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)

        InitList()
    End Sub

    ''' <summary>
    ''' The table is bound to the grid before the helper is constructed for that grid, the form name
    ''' and TRepym, and only then are the filter controls filled.
    ''' </summary>
    Sub InitList()

        _dtList = New DataTable
        gcList.DataSource = _dtList
        _gcClass = New clsGcClass(gcList, Me.Name, "TRepym", "", "")
        InitVal()
    End Sub

    Private Sub InitVal()
        Dim dsDetail As New DataSet

#Region "Customer"
        ' Only active customers are listed; the lookup's value is cstid, which DispDetail uses as
        ' the repymCstid filter.
        mdSqlComm.mdSQLFillData(" Select cstid,cstDispName,cstDispName,cstIC,cstTel,cstSMS,cstEmail from VCst where  cstActive=1; ", dsDetail, False, Nothing)
        sluCst.Properties.DataSource = dsDetail.Tables(0)
        sluCst.Properties.ValueMember = "cstid"
        sluCst.Properties.DisplayMember = "cstDispName"

        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstDispName", mdGetLangString("Global", "Name", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstIC", mdGetLangString("Global", "ICTxt", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstTel", mdGetLangString("Global", "Tel", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstSMS", mdGetLangString("Global", "SMS", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstEmail", mdGetLangString("Global", "Email", ""), True, False)

#End Region

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        Dim dtmDate As New Date
        ' For a run on 15 March, From becomes 1 March and To becomes 1 April minus one day, i.e.
        ' 31 March; the same arithmetic gives the last day of any month, February included.
        dtmDate = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dtmDate
        dpTo.Value = dtmDate.AddMonths(1).AddDays(-1)


        ' btExport_Click compares cbExport.Text against these exact strings, and the editor is
        ' locked so no other text can be typed.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub DispDetail(id As Integer)
        Dim sSQL As String
        Dim colCol As New Hashtable
        Dim colDate As New List(Of String)
        Dim sCol As String = ""
        Dim n As Integer

        ' GetField fills colCol, whose keys are the column names, and colDate with date columns;
        ' the keys come first, then the date columns. Keys a, b and date column d give " a,  b,
        ' d".
        clsSQLColumn.GetField("TRepym", colCol, Me.Name, colDate, Nothing)
        For n = 0 To colCol.Count - 1
            If sCol <> "" Then sCol &= ", "
            sCol += " " & colCol.Keys.Cast(Of Object)().ElementAtOrDefault(n) & ""
        Next
        For n = 0 To colDate.Count - 1
            If sCol <> "" Then sCol &= ", "
            sCol &= " " & colDate(n) & ""
        Next

        sSQL = " SELECT " & sCol & " FROM TRepym "

        If id <> 0 Then
            sSQL &= " WHERE  repymid=" & id
        Else
            ' The date clause is placed straight after the column name, so the text returned by
            ' SQLGetDayShiftedTime has to supply the comparison itself.
            sSQL &= "WHERE repymCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
            ' With no customer chosen EditValue is Nothing and every customer in the date range is
            ' returned.
            If sluCst.EditValue IsNot Nothing Then sSQL += " AND repymCstid= " & sluCst.EditValue
        End If


        ' For a single record the old row is removed before the fill appends a fresh copy, so it
        ' does not appear twice; a full search clears the table instead.
        If id <> 0 Then
            '删除LIST 
            For n = 0 To _dtList.Rows.Count - 1
                ' Exit For is required because RemoveAt shifts the later rows while the loop's
                ' upper bound stays fixed.
                If _dtList.Rows(n).Item("repymid") = id Then
                    _dtList.Rows.RemoveAt(n)
                    Exit For
                End If
            Next n

        Else
            _dtList.Clear()

        End If

        mdSqlComm.mdSQLFillData(sSQL, _dtList, False, Nothing)


    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim fd As New SaveFileDialog
        ' Every branch follows the same pattern: a save dialog owned by Me.Owner, then an export
        ' of gcList only if the dialog was not cancelled.
        If cbExport.Text = "CSV" Then
            Dim sPath As String
            fd.RestoreDirectory = False
            fd.DefaultExt = "*.csv"
            fd.Filter = "CSV File|*.csv"
            If fd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                sPath = fd.FileName
                gcList.ExportToCsv(sPath)
            End If
        ElseIf cbExport.Text = "PDF" Then
            Dim sPath As String
            fd.RestoreDirectory = False
            fd.DefaultExt = "*.PDF"
            fd.Filter = "PDF File|*.PDF"
            If fd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                sPath = fd.FileName
                gcList.ExportToPdf(sPath)
            End If
        ElseIf cbExport.Text = "Text" Then
            Dim sPath As String
            fd.RestoreDirectory = False
            fd.DefaultExt = "*.TXT"
            fd.Filter = "TXT File|*.TXT"
            If fd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                sPath = fd.FileName
                gcList.ExportToText(sPath)
            End If
        ElseIf cbExport.Text = "XLS" Then
            Dim sPath As String
            fd.RestoreDirectory = False
            fd.DefaultExt = "*.XLS"
            fd.Filter = "XLS File|*.XLS"
            If fd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                sPath = fd.FileName
                gcList.ExportToXls(sPath)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            Dim sPath As String
            fd.RestoreDirectory = False
            fd.DefaultExt = "*.XLSX"
            fd.Filter = "XLSX File|*.XLSX"
            If fd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                sPath = fd.FileName
                gcList.ExportToXlsx(sPath)
            End If

        End If

    End Sub

    ''' <summary>
    ''' After OK, dlg._id is read back and passed to DispDetail, so the dialog must hold the saved
    ''' record's id there; if it stayed 0 the whole search would be reloaded instead.
    ''' </summary>
    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim dlg As New dlgCustRepayment
        dlg._id = 0
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            dlg.Dispose()
            Exit Sub
        End If

        DispDetail(dlg._id)
        dlg.Dispose()
        ' The refreshed record was appended by the fill, so focusing the last data row selects it.
        gvList.FocusedRowHandle = gvList.DataRowCount - 1
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim dlg As New dlgCustRepayment
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows(0))
        dlg._id = dr.Item("repymid")
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            dlg.Dispose()
            Exit Sub
        End If
        ' The selected row is removed here, so DispDetail finds no match for the id and simply
        ' appends the updated row at the end, where the next line focuses it.
        _dtList.Rows.Remove(dr)
        DispDetail(dlg._id)
        dlg.Dispose()
        gvList.FocusedRowHandle = gvList.DataRowCount - 1
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub

        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows(0))
        Dim id As Integer = dr.Item("repymid")

        Dim sSQL As String
        Dim objRes As Object
        Dim dtSta As New DataTable

        ' Nothing is changed and the wait indicator is not shown unless the user confirms.
        If MsgBox("Are you sure to delete this record?", MsgBoxStyle.Exclamation + vbYesNo) = vbNo Then
            Exit Sub
        End If

        mdWait(True)

        sSQL = ""
        ' The batch ends with "select 1" so a successful run returns the Integer 1; any
        ' non-Integer result is treated as an error message and shown as is.
        sSQL = sSQL + " declare @usrid int " + vbCrLf
        sSQL = sSQL + " declare @Count int " + vbCrLf
        sSQL = sSQL + " select @usrid=" & id & vbCrLf
        sSQL = sSQL + " delete from TRepym where repymid=@usrid " & vbCrLf
        sSQL = sSQL + " select 1 " + vbCrLf

        objRes = mdSQLTransEndRet(sSQL, False)
        If TypeOf objRes Is Integer Then
            If objRes <= 0 Then
                MsgBox("SQL Internel Error.", MsgBoxStyle.Exclamation)
                mdWait(False)
                Exit Sub
            End If
        Else
            MsgBox(objRes, MsgBoxStyle.Exclamation)
            mdWait(False)
            Exit Sub
        End If

        ' The grid row is dropped only after the database delete has succeeded, and every exit
        ' path above turns the wait indicator off again.
        _dtList.Rows.Remove(dr)

        mdWait(False)
    End Sub


End Class

' Lists the SST account codes of the current branch from TSSTAcc in a grid and lets the user add,
' edit or delete them. On load the form copies gnBchid into _nBchid, builds the grid helper and
' fills _dtList through DispDetail. Add and edit open dlgSSTAccInfo and then reload only the
' returned id into the same table. Deleting runs one SQL batch that refuses a code still
' referenced by TStoItmAcc or TMnItem. The handlers only act when gnBchid is 9999 or 0; for 9999 a
' delete covers every branch id read into _dtGrpEdit at load.
Imports DevExpress.XtraGrid.Views.Base
Public Class frmSSTAccList

    ''' <summary>
    ''' Bound to the grid. DispDetail fills it, and the edit and delete handlers remove rows from it
    ''' in place.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    Private _nBchid As Integer
    ''' <summary>
    ''' Filled only when gnBchid is 9999, and read by btDel_Click only in that case.
    ''' </summary>
    Private _dtGrpEdit As DataTable
    Private Sub frmSSTAccList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub


    Private Sub frmSSTAccList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSSTAccList))
        ' For any other nonzero branch id, add and delete are hidden; edit stays visible, but its
        ' handler does nothing for these branches.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then
            btAdd.Visible = False
            btDel.Visible = False
        End If
        If gnBchid = 9999 Then
            ' These branch ids become one delete statement each when a code is deleted under
            ' branch 9999.
            Dim strSQL = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable()
            mdSQLComm.mdSQLFillData(strSQL, _dtGrpEdit, False, Nothing)
        End If
        _nBchid = gnBchid
        InitList()
        ' Id 0 adds no sstaccid filter, so every code of the branch is loaded.
        DispDetail(0)
    End Sub
    Sub InitList()
        _dtList = New DataTable
        gcList.DataSource = _dtList
        _gcClass = New clsGcClass(Me.gcList, Me.Name, "TSSTAcc", "", "")
        InitVal()
    End Sub

    Private Sub InitVal()
    End Sub

    Private Sub DispDetail(id As Integer)
        Dim keys As New Hashtable
        Dim listcols As New List(Of String)
        Dim addfields As String
        Dim strSQL As String
        ' GetField fills keys and listcols for TSSTAcc on this form. The key columns come first in
        ' the SELECT, then the list columns; for example, key k and list column c1 give " k,  c1".
        clsSQLColumn.GetField("TSSTAcc", keys, Me.Name, listcols, Nothing)
        addfields = ""
        For i As Integer = 0 To keys.Count - 1
            If addfields <> "" Then
                addfields &= ", "
            End If
            addfields += " " & keys.Keys(i) & ""
        Next
        For i As Integer = 0 To listcols.Count - 1
            If addfields <> "" Then
                addfields &= ", "
            End If
            addfields += " " + listcols(i)
        Next

        strSQL = " SELECT " + addfields + "  FROM TSSTAcc where bchid=" & _nBchid
        ' A positive id narrows the query to one row, used after the dialog closes to load just
        ' the saved code.
        If id > 0 Then
            strSQL = strSQL & " AND sstaccid=" & id
        End If
        mdSQLComm.mdSQLFillData(strSQL, _dtList, False, Nothing)
    End Sub


    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        If gnBchid = 9999 OrElse gnBchid = 0 Then
            Dim dlg As New dlgSSTAccInfo

            ' Id 0 opens the dialog for a new record; after OK, _id is read back as the code to
            ' load.
            dlg._id = 0
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                DispDetail(dlg._id)
                gvList.FocusedRowHandle = gvList.DataRowCount - 1
            End If
        End If
    End Sub

    Private Sub btEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEdit.Click
        If gnBchid = 9999 OrElse gnBchid = 0 Then
            If gvList.SelectedRowsCount = 0 Then
                Exit Sub
            End If
            Dim dlg As New dlgSSTAccInfo
            Dim roww As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
            dlg._id = CInt(roww("sstaccid"))
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' The old row is removed before the reload so the table does not hold the
                ' refreshed code twice.
                _dtList.Rows.Remove(roww)
                DispDetail(dlg._id)
                gvList.FocusedRowHandle = gvList.DataRowCount - 1
            End If
        End If
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If gnBchid = 9999 OrElse gnBchid = 0 Then
            If gvList.SelectedRowsCount = 0 Then Return
            If MsgBox(mdGetLangString("Global", "AreYouSureToDeleteThisSSTCode", ""), CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), Nothing) = MsgBoxResult.No Then
                Exit Sub
            End If
            Dim result As Object
            Dim id As Integer
            Dim dt As New DataTable
            Dim roww As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
            id = CInt(roww("sstaccid"))

            ' Ids of 4 or below are refused before any SQL runs.
            If id <= 4 Then
                MsgBox(mdGetLangString("Global", "StandardSSTCodeCannotDelete", ""), MsgBoxStyle.Exclamation, Nothing)
                Exit Sub
            End If
            Dim strsql As String
            strsql = ""


            mdUtil.mdWait(True)

            ' @usrid carries the chosen id through the whole batch, so each check and delete uses
            ' the same value.
            strsql &= " declare @usrid int " + vbCrLf
            strsql &= " declare @Count int " + vbCrLf
            strsql &= " select @usrid=" & id & vbCrLf

            strsql &= " select @Count=(Select count(*) From TStoItmAcc Where sstaccid=@usrid) " + vbCrLf
            ' If any row still uses the code, the batch selects the localized message and returns,
            ' so nothing is deleted.
            strsql &= " if @Count>0 BEGIN select N'" & mdSQLMkStr(mdTools.mdGetLangString(Me.Name, "CodeInUsed", "SST Code Already In Use. Cannot Delete.")) & "' RETURN END " + vbCrLf

            strsql &= " select @Count=(Select count(*) From TMnItem Where sstaccid=@usrid) " + vbCrLf
            strsql &= " if @Count>0 BEGIN select N'" & mdSQLMkStr(mdTools.mdGetLangString(Me.Name, "CodeInUsed", "SST Code Already In Use. Cannot Delete.")) & "' RETURN END " + vbCrLf

            ' Under branch 9999 the code is deleted for every branch id in _dtGrpEdit; otherwise
            ' it is deleted only for the current branch.
            If _nBchid = 9999 Then
                For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                    strsql += " delete from TSSTAcc where sstaccid=@usrid and bchid=" & _dtGrpEdit.Rows(i)("bchid") & vbCrLf
                Next
            Else
                strsql &= " delete from TSSTAcc where sstaccid=@usrid and bchid=" & _nBchid & vbCrLf
            End If

            ' This line is reached only when both usage checks pass, so 1 marks success.
            strsql &= " select 1 " + vbCrLf
            result = mdSQLTransEndRet(strsql, False)
            ' An Integer result means the batch reached select 1; any other value is the in-use
            ' message and is shown as is.
            If TypeOf result Is Integer Then
                If result > 0 Then
                    _dtList.Rows.Remove(roww)
                Else
                    MsgBox(mdGetLangString("Global", "SQLInternelError", ""), MsgBoxStyle.Exclamation, Nothing)
                End If
            Else
                MsgBox(result, MsgBoxStyle.Exclamation, Nothing)
            End If
            mdUtil.mdWait(False)

        End If
    End Sub

End Class

Imports System.Data.SqlClient

''' <summary>
''' GST code listing (TGSTAcc) of the own branch. HQ (9999) and a stand-alone shop (0) add, edit
''' and delete codes through dlgGSTAccInfo; other branches only view them.
''' </summary>
Public Class frmGSTAccList

    Private _dtList As DataTable
    Private _gcClass As clsGcClass

    Private Sub frmGSTAccList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmGSTAccList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmGSTAccList))
        ' Each button handler checks the branch again.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then
            btAdd.Visible = False
            btEdit.Visible = False
            btDel.Visible = False
        End If
        _dtList = New DataTable
        gcList.DataSource = _dtList
        _gcClass = New clsGcClass(Me.gcList, Me.Name, "TGSTAcc", "", "")
        DispDetail(0)
    End Sub

    ''' <summary>
    ''' With id 0 the whole list of the branch is loaded; with an id only that row is appended.
    ''' </summary>
    Private Sub DispDetail(ByVal id As Integer)
        Dim htCol As New Hashtable
        Dim lstHide As New List(Of String)
        Dim szCol As String = ""
        clsSQLColumn.GetField("TGSTAcc", htCol, Me.Name, lstHide, Nothing)
        ' The key columns come first, then the hidden ones.
        For Each szKey As String In htCol.Keys
            If szCol <> "" Then szCol &= ", "
            szCol &= szKey
        Next
        For Each szKey As String In lstHide
            If szCol <> "" Then szCol &= ", "
            szCol &= szKey
        Next

        Dim lstPrm As New List(Of Object) From {"@bchid", gnBchid}
        Dim szSQL As String = " SELECT " & szCol & " FROM TGSTAcc WHERE bchid=@bchid"
        If id > 0 Then
            szSQL &= " AND gstaccid=@id"
            lstPrm.AddRange({"@id", id})
        Else
            _dtList.Clear()
            szSQL &= " ORDER BY gstaccCode"
        End If
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then Exit Sub
        Dim dlg As New dlgGSTAccInfo
        dlg._id = 0
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            DispDetail(dlg._id)
            ' The new row is appended last.
            gvList.FocusedRowHandle = gvList.DataRowCount - 1
        End If
    End Sub

    Private Sub btEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEdit.Click
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then Exit Sub
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim dlg As New dlgGSTAccInfo
        dlg._id = CInt(dr("gstaccid"))
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' The edited row is read again and lands last.
            _dtList.Rows.Remove(dr)
            DispDetail(dlg._id)
            gvList.FocusedRowHandle = gvList.DataRowCount - 1
        End If
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then Exit Sub
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisGSTCode", "Are you sure to delete this GST code?"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim id As Integer = CInt(dr("gstaccid"))

        ' A code still set on a stock item, menu item or supplier is kept.
        Dim dtUse As New DataTable
        mdSQLFillParam(" SELECT (SELECT COUNT(*) FROM TStoItmAcc WHERE stoitmGSTPchid=@id OR stoitmGSTSpyid=@id) + " &
                       " (SELECT COUNT(*) FROM TMnItem WHERE gstaccid=@id) + (SELECT COUNT(*) FROM TCstSpr WHERE gstaccid=@id) ",
                       dtUse, "@id", id)
        If dtUse.Rows.Count = 0 OrElse CInt(dtUse.Rows(0)(0)) > 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "CodeInUsed", "GST Code Already In Use. Cannot Delete."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' HQ deletes the code of every branch it keeps; a shop deletes its own.
        Dim cmd As SqlCommand
        If gnBchid = 9999 Then
            cmd = New SqlCommand(" DELETE FROM TGSTAcc WHERE gstaccid=@id AND bchid IN (SELECT bchinfoid FROM TBchInfo WHERE bchid=9999) ")
        Else
            cmd = New SqlCommand(" DELETE FROM TGSTAcc WHERE gstaccid=@id AND bchid=@bchid ")
            cmd.Parameters.AddWithValue("@bchid", gnBchid)
        End If
        cmd.Parameters.AddWithValue("@id", id)
        mdUtil.mdWait(True)
        If ExecSQL(New List(Of SqlCommand) From {cmd}) Then
            _dtList.Rows.Remove(dr)
        End If
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Runs the commands in one transaction; nothing is kept when one of them fails.
    ''' </summary>
    Private Function ExecSQL(ByVal lstCmd As List(Of SqlCommand)) As Boolean
        Dim szSQL As String = ""
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                cn.Open()
                Using tr As SqlTransaction = cn.BeginTransaction()
                    For Each cmd As SqlCommand In lstCmd
                        szSQL = cmd.CommandText
                        cmd.Connection = cn
                        cmd.Transaction = tr
                        cmd.ExecuteNonQuery()
                    Next
                    tr.Commit()
                End Using
            End Using
            Return True
        Catch ex As Exception
            mdLogException(ex, False, False, "SQL: " & szSQL)
            MsgBox(mdTools.mdGetLangString("Global", "SQLInternelError", "SQL Internal Error"), MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

End Class

Imports System.Data.SqlClient

''' <summary>
''' All stored report layouts (TXmlSto) with their report type. A layout can be deleted, and the
''' whole set can be exported to an XML file and imported again (clsXmlSto), for instance to copy
''' the layouts to another shop.
''' </summary>
Public Class frmRptMaintainance

    Private _dtList As DataTable
    Private _gcClass As clsGcClass

    Private Sub frmRptMaintainance_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmRptMaintainance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmRptMaintainance))
        ' Changing the layouts needs the manage-report right.
        Dim bManage As Boolean = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btDel.Visible = bManage
        btImport.Visible = bManage
        _dtList = New DataTable
        _dtList.Columns.Add("TypeStr", Type.GetType("System.String"))
        clsDevEx.GridViewAddColumn(gvList, "TypeStr", mdTools.mdGetLangString(Me.Name, "ReportType", "Report Type"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        _gcClass = New clsGcClass(gcList, Me.Name, "TXmlSto", "", "")
        gcList.DataSource = _dtList
        DispDetail()
    End Sub

    Private Sub DispDetail()
        mdUtil.mdWait(True)
        _dtList.Clear()
        ' The layout data itself is not needed in the list.
        mdSqlComm.mdSQLFillData(" SELECT xmlstoid, xmlstoType, xmlstoName, xmlstoModifyByAlias, xmlstoModifyDate FROM TXmlSto ORDER BY xmlstoType, xmlstoName ", _dtList, False, Nothing)
        For Each dr As DataRow In _dtList.Rows
            dr("TypeStr") = [Enum].GetName(GetType(clsXmlSto.enumXmlStoType), CInt(dr("xmlstoType")))
        Next
        mdUtil.mdWait(False)
    End Sub

    Private Sub btRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRefresh.Click
        DispDetail()
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisRecord", "Are you sure to delete this record?"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim cmd As New SqlCommand(" DELETE FROM TXmlSto WHERE xmlstoid=@id ")
        cmd.Parameters.AddWithValue("@id", CInt(dr("xmlstoid")))
        If ExecSQL(New List(Of SqlCommand) From {cmd}) Then
            _dtList.Rows.Remove(dr)
        End If
    End Sub

    Private Sub btExportRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportRpt.Click
        Dim dlg As New SaveFileDialog
        dlg.DefaultExt = "*.xml"
        dlg.Filter = "XML File|*.xml"
        dlg.FileName = "XmlSto.xml"
        If dlg.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
        mdUtil.mdWait(True)
        clsXmlSto.ExportXmlSto(dlg.FileName)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Adds the layouts of the file; a layout whose name and type are already stored is kept as it is.
    ''' </summary>
    Private Sub btImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImport.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "XML File|*.xml"
        If dlg.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
        mdUtil.mdWait(True)
        Try
            clsXmlSto.ImportXmlSto(dlg.FileName)
        Catch ex As Exception
            mdLogException(ex, True, False, "frmRptMaintainance.Import")
        End Try
        mdUtil.mdWait(False)
        DispDetail()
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

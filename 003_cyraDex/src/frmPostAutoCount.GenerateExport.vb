' Builds accounting export data from cashier transaction batches, for either AutoCount or SQL
' Account. The Generate handler loads cashier records for the chosen date range and groups them by
' branch and creation time. It fetches each group's transactions and passes them to the builder
' for the active format. For AutoCount, the grids are then bound to the tables of _dsAC, which the
' Export handler writes out. For SQL Account, the XML files in _szSQLWorkFolder are zipped by an
' external tool into the file the user chose, and the folder is then removed.
Imports System.IO
Imports System.IO.Compression
Imports System.Data
Imports System.Management
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.PivotGridControl
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports System.Web.Services
Imports Newtonsoft.Json
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports System.Xml

Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one full generation. Exits before the wait indicator is shown use Exit Sub, and every
    ''' later exit jumps to Finish so the indicator is always turned off.
    ''' </summary>
    Private Sub btGenerate_Click(sender As Object, e As EventArgs) Handles btGenerate.Click

        Dim dtStart As Date = Now
        Dim szZipApp As String = ""

        ' Both dates are cut to midnight. The queries use dtTo.AddDays(1) as the upper bound so
        ' the whole last day is covered: a range from the 1st to the 3rd reaches midnight at the
        ' start of the 4th.
        Dim dtFrom As Date = dateFrom.DateTime.Date
        Dim dtTo As Date = dateTo.DateTime.Date

        Dim szBchSql As String = ""
        Dim dt As New DataTable
        Dim szSql As String = ""
        Dim nBatchBchid As Integer
        Dim bMultiCashier As Boolean

        bMultiCashier = clsCommon.IsMultiCashier()

        _szMsg = ""

        ' Only the SQLAccount and AutoCount form types go on; any other type returns before
        ' anything is loaded.
        If _nFormType = enumFormType.SQLAccount Then

            If Not Directory.Exists(_szSQLWorkFolder) Then    ''SqlAccount Add - 20210808
                Directory.CreateDirectory(_szSQLWorkFolder)
            End If

            ' SQL Account output depends on PKZIPC.exe beside the application. If it is missing,
            ' the user is told and nothing is generated.
            szZipApp = Application.StartupPath & "\PKZIPC.exe"  'PkZip

            If Not File.Exists(szZipApp) Then
                MsgBox(mdTools.mdGetLangString("Global", "PKZIPCexeNotFound") & szZipApp & "'", vbCritical)
                Exit Sub
            End If

            Dim dlg As New SaveFileDialog
            dlg.DefaultExt = "*.zip"
            dlg.Filter = "ZIP File|*.zip"
            dlg.InitialDirectory = clsCommon.GetTmpFolder()
            dlg.FileName = "SQLACC.zip"

            If dlg.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

            _szSQLSavePath = dlg.FileName


        ElseIf _nFormType = enumFormType.AutoCount Then
            ' The dataset is cleared and re-initialized so rows from an earlier Generate run are
            ' not mixed into this one.
            _dsAC.Clear()
            InitdsAutoCount()
        Else
            Exit Sub
        End If
        mdUtil.mdWait(True)

        ' The branch filter is added only when gnBchid is 9999 and a branch other than -1 is
        ' selected. Otherwise no bchid condition is added.
        If gnBchid = 9999 Then
            If sluBch.EditValue IsNot Nothing AndAlso sluBch.EditValue <> -1 Then
                szBchSql = " AND bchid=" & sluBch.EditValue
            End If
        End If

        ' The extra chrtrnFlag column starts at 0 to mark each row as unprocessed. chrtrnType is 2
        ' for the TransactionDate setting and 1 otherwise.
        szSql += " SELECT *,0 as chrtrnFlag from TChrTrn where chrtrnType=" & If(_nCashierDateType = enumPostAccCashierDateType.TransactionDate, 2, 1) & szBchSql & " and chrtrnCreateTime between " & mdSQLDateTime(dtFrom) & " and " & mdSQLDateTime(dtTo.AddDays(1))
        mdSqlComm.mdSQLFillData(szSql, dt)

        ' Each unflagged row starts a group of unflagged rows from the same branch created within
        ' 24 hours of that row's time. For example, a row at 09:00 collects rows until just before
        ' 09:00 the next day.
        For dt_i As Integer = 0 To dt.Rows.Count - 1
            If Not dt(dt_i)("chrtrnFlag") = 1 Then

                nBatchBchid = dt(dt_i)("bchid")

                Dim dr() As DataRow
                dr = dt.Select("chrtrnCreateTime >= " & mdSQLDateTime(dt(dt_i)("chrtrnCreateTime")) & " and chrtrnCreateTime < " & mdSQLDateTime(CDate(dt(dt_i)("chrtrnCreateTime")).AddDays(1)) & " and bchid=" & nBatchBchid & " and chrtrnFlag=0")

                If dr.Length > 0 Then

                    Dim szBatchList As String = ""
                    Dim ds As DataSet

                    ' Joins the group's batches into one condition. Batches 5 and 8 give
                    ' "chrtrnBatch=5 OR chrtrnBatch=8".
                    For i As Integer = 0 To dr.Length - 1
                        If szBatchList <> "" Then
                            szBatchList += " OR "
                        End If

                        szBatchList += "chrtrnBatch=" & dr(i)("chrtrnBatch")
                    Next

                    ds = New DataSet
                    Try

                        ' One key code selects its own query template. Otherwise SQL Account takes
                        ' trnhdrType 1 or 7, and AutoCount takes only type 1. With multiple
                        ' cashiers, SQL Account also limits results to the date of the group's
                        ' first row.
                        If clsKeyCode.GetKeyCode() = "pKhG54" Then
                            szSql = String.Format(_szTransactionByBatchForAxis, nBatchBchid, szBatchList)

                        ElseIf _nFormType = enumFormType.SQLAccount Then

                            If bMultiCashier Then
                                szSql = String.Format(_szTransactionByBatch, nBatchBchid, szBatchList, "trnhdrType=1 or trnhdrType=7", " AND CAST(chrtrnCreateTime as date)=" & mdSQLDateTime(dt(dt_i)("chrtrnCreateTime")))
                            Else
                                szSql = String.Format(_szTransactionByBatch, nBatchBchid, szBatchList, "trnhdrType=1 or trnhdrType=7", "")
                            End If

                        Else
                            szSql = String.Format(_szTransactionByBatch, nBatchBchid, szBatchList, "trnhdrType=1", "")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        GoTo Finish
                    End Try

                    mdSqlComm.mdSQLFillData(szSql, ds)

                    ' The group is skipped by both builders when the fill returns exactly one
                    ' table.
                    If ds.Tables.Count <> 1 Then
                        If _nFormType = enumFormType.AutoCount Then
                            GenDataForAutoCount(ds, dt(dt_i)("chrtrnCreateTime"), nBatchBchid)
                        ElseIf _nFormType = enumFormType.SQLAccount Then
                            GenDataForSqlAccount(ds, dt(dt_i)("chrtrnCreateTime"), nBatchBchid)
                        End If
                    End If

                    ' Flagging the group's rows makes later iterations skip them, so each cashier
                    ' row is handled in only one group.
                    For de_i As Integer = 0 To dr.Length - 1
                        dr(de_i)("chrtrnFlag") = 1
                    Next

                    ds.Dispose()
                End If
            End If

        Next

        If _nFormType = enumFormType.AutoCount Then

            gcARInvoice.DataSource = _dsAC.Tables("ARInvoice")
            gcARPayment.DataSource = _dsAC.Tables("ARPayment")
            gcCashBook.DataSource = _dsAC.Tables("CashBook")
            gcARCN.DataSource = _dsAC.Tables("ARCN")

        ElseIf _nFormType = enumFormType.SQLAccount Then
            GenCustomerForSqlAccount()
            GenSupplierForSqlAccount()

            Dim dsInvoice As DataSet
            Try
                ' With gnBchid 9999, invoices are generated once per TBchInfo row, or for the one
                ' selected bchinfoid. Otherwise they are generated once for gnBchid.
                If gnBchid = 9999 Then
                    Dim dtBranch As New DataTable
                    If sluBch.EditValue IsNot Nothing AndAlso sluBch.EditValue <> -1 Then

                        szSql = " SELECT *  from TBchInfo where bchid=" & gnBchid & " AND bchinfoid=" & sluBch.EditValue
                    Else
                        szSql = " SELECT *  from TBchInfo where bchid=" & gnBchid
                    End If
                    mdSqlComm.mdSQLFillData(szSql, dtBranch)

                    For ib_i As Integer = 0 To dtBranch.Rows.Count - 1
                        szSql = String.Format(_szInvoiceByDate, dtBranch(ib_i)("bchinfoid"), mdSQLDateTime(dtFrom), mdSQLDateTime(dtTo.AddDays(1)))
                        dsInvoice = New DataSet
                        mdSqlComm.mdSQLFillData(szSql, dsInvoice)

                        GenInvoiceForSqlAccount(dsInvoice, dtBranch(ib_i)("bchinfoid"))

                    Next

                Else
                    szSql = String.Format(_szInvoiceByDate, gnBchid, mdSQLDateTime(dtFrom), mdSQLDateTime(dtTo.AddDays(1)))
                    dsInvoice = New DataSet
                    mdSqlComm.mdSQLFillData(szSql, dsInvoice)

                    GenInvoiceForSqlAccount(dsInvoice, gnBchid)
                End If


            Catch ex As Exception
                MsgBox(ex.Message)
                GoTo Finish
            End Try

            GenInvMsg()

            Dim szWinRAR As String = ""

            'Zip xml files and copy to _szSQLSavePath
            szWinRAR = """" & _szSQLWorkFolder & "\*.xml" & """"

            ' The old target file is deleted so the archive is created fresh from this run's XML
            ' files.
            If File.Exists(_szSQLSavePath) Then File.Delete(_szSQLSavePath)

            Try
                ' WaitForExit blocks until zipping ends, so the work folder is not deleted while
                ' the tool still reads it.
                Diagnostics.Process.Start(New ProcessStartInfo With {.UseShellExecute = False, .WorkingDirectory = Application.StartupPath, .FileName = szZipApp, .Arguments = " -add """ & _szSQLSavePath & """ " & szWinRAR, .WindowStyle = ProcessWindowStyle.Hidden, .CreateNoWindow = True}).WaitForExit()
            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True, " Error Zip Xml File: ")
                GoTo Finish
            End Try

            Try
                ' Errors while deleting the work folder are ignored. The next SQL Account run
                ' recreates the folder if it is missing.
                If Directory.Exists(_szSQLWorkFolder) Then Directory.Delete(_szSQLWorkFolder, True)
            Catch ex As Exception

            End Try

            MsgBox(mdTools.mdGetLangString("Global", "GenerateCompleted"), vbInformation)


        End If

        ' _szMsg was reset at the start and is shown only when the run reaches this point without
        ' jumping to Finish.
        txtMsg.EditValue = _szMsg

Finish:
        mdUtil.mdWait(False)

        ' A local machine registry value showtestspeed of "1" shows the minutes elapsed since
        ' dtStart.
        If mdRegistry.mdRegGetLocalMachineString("showtestspeed", "0") = "1" Then
            MsgBox((Now - dtStart).TotalMinutes)
        End If

    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        ' Only the AutoCount form exports here. SQL Account output was already zipped during
        ' Generate.
        If _nFormType = enumFormType.AutoCount Then

            ExportToAutoCountXML()

        End If

    End Sub
End Class

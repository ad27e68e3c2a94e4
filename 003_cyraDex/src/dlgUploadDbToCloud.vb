' Runs a background job that backs up the local database to a temp file, polls a status file until
' the backup reports success or failure, uploads the backup, and then asks the HQ web service to
' restore it for the merchant code. The worker thread reports each step through DisplayMsg, which
' marshals to the UI thread, and records any failure in _szError. RunWorkerCompleted reads
' _szError to either close the dialog or show the error. _szMerchantCode must be set before the
' dialog loads, since Load starts the worker and the merchant code names both the backup file and
' the restore target.
Imports System.ComponentModel
Imports System.IO

Public Class dlgUploadDbToCloud
    Public Delegate Sub CallMsgDelegate(ByVal data As String, ByVal szPrevData As String, ByVal szPercent As String)

    Public _szMerchantCode As String = ""
    Public _szError As String = ""
    Private _szPData As String = ""
    Private _nProgress As Integer = 0
    Private _bComplete As Boolean = False, _bHasError As Boolean = False
    Dim _szLogLoc As String = clsCommon.GetTmpFolder & "LogUploadCloud.txt"


    Friend WithEvents bgwkSync As New System.ComponentModel.BackgroundWorker
    Public Sub DisplayMsg(ByVal data As String, szPrevData As String, ByVal szPercent As String)
        If Me.InvokeRequired Then
            Me.Invoke(New CallMsgDelegate(AddressOf DisplayMsg), New Object() {data, szPrevData, szPercent})
        Else
            ' Repeated messages are skipped, so the log label only gains a line when the text
            ' changes; only data is displayed.
            If _szPData <> data Then
                _szPData = data
                lblMainMsg.Text = data
                lblMsg.Text &= data & vbCrLf
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If bgwkSync.IsBusy = True Then
            bgwkSync.CancelAsync()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgUploadDbToCloud_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Upload DB To Cloud"
        mdUtil.mdEventLogging(Me, True)
        lblMsg.Text = ""
        lblMainMsg.Text = ""
        lblMainMsg.ForeColor = Color.Black
        ' Cancel stays disabled until RunWorkerCompleted re-enables it.
        Cancel_Button.Enabled = False
        bgwkSync.RunWorkerAsync()
    End Sub

    Private Sub bgwkSync_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles bgwkSync.DoWork
        Dim d As New CallMsgDelegate(AddressOf DisplayMsg)

        _szError = ""

        Dim dtStart As Date = Now(), dtEnd As Date
        Dim szSyncFile As String = clsCommon.GetTmpFolder & "mPos_" & _szMerchantCode & "_SyncDB.rbak"
        ' For merchant code M01 this gives temp\bl_mPos_M01_SyncDB.tmp under the temp folder.
        Dim szStatusFile As String = clsCommon.GetTmpFolder & "temp\" & "bl_" & IO.Path.GetFileNameWithoutExtension(szSyncFile) & ".tmp"

        Try
            ' A leftover status file is removed first so the poll below cannot read an earlier
            ' run's "complete"; a failed delete is swallowed.
            If File.Exists(szStatusFile) = True Then File.Delete(szStatusFile)
        Catch ex As Exception

        End Try
        d.Invoke("Backup Database.....", "", "")

        clsSQLBackupRestore.DoBackup("", szSyncFile, "")

        'wait for complete backup
        While True
            Dim szStatus As String

            ' Polls once a second on "process"; "complete" ends the wait, text starting with
            ' "error" ends the job with _szError set, and any other text loops again without
            ' sleeping. A missing file makes ReadAllText throw, which reaches RunWorkerCompleted
            ' as e.Error.
            szStatus = IO.File.ReadAllText(szStatusFile)

            If szStatus = "process" Then
                Threading.Thread.Sleep(1000)
            ElseIf szStatus = "complete" Then
                File.Delete(szStatusFile)
                Exit While
            ElseIf szStatus.StartsWith("error") Then
                _szError = "Backup Error : " & szStatus
                clsCommon.LogToFile(_szLogLoc, "DoUploadDbToCloud.Error1 : " & szStatus)
                File.Delete(szStatusFile)
                Exit Sub
            End If
        End While

        'write to host
        d.Invoke("Uploading Database To Cloud.....", "", "")

        Dim szErrMsg As String = ""

        ' When the upload fails without filling szErrMsg, a generic message is used instead.
        If clsCommon.UploadFile(szSyncFile, szErrMsg, "{0}/upload.aspx") = False Then
            If szErrMsg = "" Then
                _szError = "Upload Database Failed"
                clsCommon.LogToFile(_szLogLoc, "DoUploadDbToCloud.Error2 : Upload DB Failed")
            Else
                _szError = szErrMsg
                clsCommon.LogToFile(_szLogLoc, "DoUploadDbToCloud.Error2 : " & szErrMsg)
            End If
            Exit Sub
        End If

        d.Invoke("Restoring Database.....", "", "")

        Dim retData As String

        Try
            ' Timeout is in milliseconds, so the restore call may wait up to two minutes.
            Dim svHQ As New WebSvcHQ.Service1 With {.Timeout = 120000, .Url = mdConst.mdGetHQWebSvcURL("")}
            retData = svHQ.RestoreDB("0", _szMerchantCode, "HQ", IO.Path.GetFileName(szSyncFile))
            ' Any reply containing "error" in any letter case counts as failure; the "error|"
            ' prefix is stripped for display.
            If retData.ToLower.Contains("error") = True Then
                _szError = "Restore Error : " & retData.Replace("error|", "")
                clsCommon.LogToFile(_szLogLoc, "DoUploadDbToCloud.Error3 : " & retData.Replace("error|", ""))
                Exit Sub
            End If
        Catch ex As Exception
            _szError = "Restore Error : " & ex.Message
            clsCommon.LogToFile(_szLogLoc, "DoUploadDbToCloud.Error4 : " & ex.Message)
            Exit Sub

        End Try

        dtEnd = Now()
        Dim ts As TimeSpan

        ' Duration is logged in minutes; a 90-second run logs 1.5.
        ts = dtEnd - dtStart
        clsCommon.LogToFile(_szLogLoc, "DoUploadDbToCloud.Completed : " & ts.TotalMinutes & " Minutes")

        d.Invoke("Upload Database To Cloud Completed.....", "", "")

    End Sub

    Private Sub bgwkSync_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles bgwkSync.RunWorkerCompleted
        Cancel_Button.Enabled = True

        ' An exception thrown in DoWork arrives as e.Error, but a message DoWork already recorded
        ' takes priority.
        If e.Error IsNot Nothing AndAlso _szError = "" Then _szError = e.Error.Message

        ' Success closes the dialog without setting DialogResult; failure keeps it open with the
        ' message in red and the progress bar hidden.
        If _szError = "" Then
            Me.Close()
            Exit Sub
        End If

        lblMainMsg.ForeColor = Color.Red
        lblMainMsg.Text = _szError
        lblMsg.Text &= _szError & vbCrLf
        pbProgress.Visible = False
    End Sub

End Class

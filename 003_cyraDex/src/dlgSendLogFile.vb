Imports System.IO
Imports System.Net

''' <summary>
''' Sends this machine's log files to the support FTP server. The server address comes from the
''' LogFtpUrl machine setting, shown here (for example ftp://user:password@host/logs). Each file
''' is stored there under the merchant code (or the machine name), the time and its own name, so
''' the logs of many shops can sit in one folder. The service runs the same upload unattended through -schedulebackup.
''' </summary>
Public Class dlgSendLogFile

    Private Sub dlgSendLogFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Send Log File"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSendLogFile))

        txtFtpUrl.Text = mdRegistry.mdRegGetLocalMachineString("LogFtpUrl", "")
        lstFile.Items.Clear()
        For Each szFile As String In GetLogFiles()
            lstFile.Items.Add(Path.GetFileName(szFile))
        Next
        lbMsg.Text = lstFile.Items.Count & " file(s)"
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If txtFtpUrl.Text.Trim = "" Then
            MsgBox("FTP address not set (LogFtpUrl).", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        mdUtil.mdWait(True)
        OK_Button.Enabled = False
        Dim bOK As Boolean = SendLogToFTP()
        OK_Button.Enabled = True
        mdUtil.mdWait(False)

        If bOK Then
            MsgBox(mdTools.mdGetLangString("Global", "Complete", "Complete"), MsgBoxStyle.Information)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Send log file failed.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The log files: the daily exception logs (Log folder of the temp folder) and the *.txt and
    ''' *.log files at the top of the temp folder.
    ''' </summary>
    Private Shared Function GetLogFiles() As List(Of String)
        Dim lstFile As New List(Of String)
        Dim szFolder As String = clsCommon.GetTmpFolder()
        If Directory.Exists(Path.Combine(szFolder, "Log")) Then lstFile.AddRange(Directory.GetFiles(Path.Combine(szFolder, "Log"), "*.log"))
        If Directory.Exists(szFolder) Then
            lstFile.AddRange(Directory.GetFiles(szFolder, "*.txt"))
            lstFile.AddRange(Directory.GetFiles(szFolder, "*.log"))
        End If
        Return lstFile
    End Function

    ''' <summary>
    ''' Uploads every log file; returns False when the address is not set or any file fails
    ''' (the others are still sent). Failures are written to the exception log.
    ''' </summary>
    Public Shared Function SendLogToFTP() As Boolean
        Dim szUrl As String = mdRegistry.mdRegGetLocalMachineString("LogFtpUrl", "").Trim
        If szUrl = "" Then
            clsCommon.LogException("dlgSendLogFile.SendLogToFTP : LogFtpUrl not set", Nothing, "")
            Return False
        End If

        Dim szPrefix As String = gszSyncMchtCode
        If szPrefix = "" Then szPrefix = Environment.MachineName
        szPrefix &= "_" & Format(Now, "yyyyMMddHHmmss") & "_"

        Dim bOK As Boolean = True
        For Each szFile As String In GetLogFiles()
            Try
                UploadFile(szUrl, szPrefix & Path.GetFileName(szFile), szFile)
            Catch ex As Exception
                bOK = False
                clsCommon.LogException("dlgSendLogFile.SendLogToFTP : " & szFile, ex, "")
            End Try
        Next
        Return bOK
    End Function

    Private Shared Sub UploadFile(ByVal szUrl As String, ByVal szRemoteName As String, ByVal szFile As String)
        Dim uriBase As New Uri(szUrl.TrimEnd("/"c) & "/")
        Dim req As FtpWebRequest = CType(WebRequest.Create(New Uri(uriBase, Uri.EscapeDataString(szRemoteName))), FtpWebRequest)
        req.Method = WebRequestMethods.Ftp.UploadFile
        req.UseBinary = True
        req.UsePassive = True
        req.KeepAlive = False
        req.Timeout = 60000
        If uriBase.UserInfo <> "" Then
            Dim aszUser() As String = Uri.UnescapeDataString(uriBase.UserInfo).Split(New Char() {":"c}, 2)
            req.Credentials = New NetworkCredential(aszUser(0), If(aszUser.Length > 1, aszUser(1), ""))
        End If

        ' The log may still be open for writing by this or another program.
        Dim abData() As Byte
        Using fs As New FileStream(szFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
            Using ms As New MemoryStream
                fs.CopyTo(ms)
                abData = ms.ToArray
            End Using
        End Using
        req.ContentLength = abData.Length
        Using st As Stream = req.GetRequestStream()
            st.Write(abData, 0, abData.Length)
        End Using
        Using resp As FtpWebResponse = CType(req.GetResponse(), FtpWebResponse)
        End Using
    End Sub

End Class

' Collects the closing transactions recorded in a date range and mails a report of them over SMTP.
' GetChrTrn reads the matching rows from the database, newest first. SendEmail writes an
' end-of-day text report per batch to the temp folder, lists the closings in the body, attaches
' the files that exist and sends. The same account is both sender and recipient, and any failure
' is only logged.
Imports System.Net
Imports System.Net.Mail

Public Class clsEmailSmtp

    Private Shared Function GetChrTrn(ByVal dtFrom As DateTime, dtTo As DateTime) As DataTable
        Dim szQuery As String
        Dim dt As New DataTable

        ' Adding a day to dtTo takes in the whole last day: a To at midnight reaches the next
        ' midnight, and because BETWEEN is inclusive a row stamped exactly at that midnight also
        ' matches.
        szQuery = "select chrtrnCreateTime,chrtrnBatch,chrtrndbid,MachineName from VChrTrn where chrtrnType=2 and  chrtrnCreateTime between " & mdDBUtil.mdSQLDateTime(dtFrom, False) & " and " & mdDBUtil.mdSQLDateTime(dtTo.AddDays(1), False) & " order by chrtrndbid desc"

        Using db As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
            db.FillData(szQuery, dt, Nothing)
        End Using

        Return dt

    End Function

    Public Shared Sub SendEmail(cEmailRpt As clsEmailRpt, dtFrom As DateTime, dtTo As DateTime)
        Dim lstFile As New List(Of String)

        Try
            Dim username As String = cEmailRpt._szUserName
            ' SSL is turned on for every send, and the account name doubles as login, sender and
            ' recipient.
            Using client As New SmtpClient(cEmailRpt._szSmtpServer, cEmailRpt._nSmtpPort)
            client.EnableSsl = True
            client.Credentials = New System.Net.NetworkCredential(username, cEmailRpt._szPassword)


            ' Create the message object.
            Dim from As New MailAddress(username)
            Dim [to] As New MailAddress(username)
            Using message As New MailMessage(from, [to])
            message.Subject = "Daily report " & dtFrom.ToString("yyyy-MM-dd") & " - " & dtTo.ToString("yyyy-MM-dd")
            ' The cash closings of the period, one a line, each with its closing report attached.
            Dim dtChr As DataTable = GetChrTrn(dtFrom, dtTo)
            For Each dr As DataRow In dtChr.Rows
                ' The file name depends only on the batch number, so a batch that appears twice
                ' overwrites its own file before attaching.
                Dim szFile As String = clsCommon.GetTmpFolder() & "Closing_" & CStr(dr("chrtrnBatch")) & ".txt"
                System.IO.File.WriteAllLines(szFile, New clsAxis().GetEODReport(CInt(dr("chrtrnBatch")), gnBchid, False))
                lstFile.Add(szFile)
            Next
            ' Each body line follows the row order of the query, so the highest chrtrndbid comes
            ' first.
            message.Body = String.Join(vbCrLf, dtChr.Rows.Cast(Of DataRow).Select(Function(dr) dr("MachineName") & " batch " & dr("chrtrnBatch") & " closed " & Format(dr("chrtrnCreateTime"), gszDateTimeLongFormat)))

            Call clsCommon.LogException("Send 3-" & username, Nothing, "")

            For i As Integer = 0 To lstFile.Count - 1
                Dim szFile As String = lstFile.Item(i)
                ' Only files still present on disk are attached, so a missing report drops its
                ' attachment but not the send.
                If System.IO.File.Exists(szFile) = True Then
                    Dim oAttachment As New Attachment(szFile)
                    message.Attachments.Add(oAttachment)
                End If
            Next
            client.Send(message)
            Dim szMsg As String = message.Subject
            End Using
            End Using
        Catch ex As Exception
            ' The exception is logged and not rethrown, so callers cannot tell whether the mail
            ' went out.
            Call clsCommon.LogException("Send fail", ex, "")
            Dim szMsg As String = ex.Message
        End Try
    End Sub


End Class

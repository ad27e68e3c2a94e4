''' <summary>
''' Schedule backup: how often, in hours, the service backs up the database of this server
''' (TCommon ScheduleBackup, comInt32; 0 stops it), and when the last backup ran (its
''' comDateTime, set by the backup). The service's pass (-schedulebackup) reads the interval.
''' </summary>
Public Class dlgScheduleBackup

    Private Sub dlgScheduleBackup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Schedule Backup"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgScheduleBackup))

        Dim dt As New DataTable
        mdSQLFillParam(" SELECT comInt32, comDateTime FROM TCommon WHERE comid=@comid AND bchid=@bchid", dt, "@comid", CInt(enumTCommon.ScheduleBackup), "@bchid", gnBchid)
        ' No row or no value yet is the setting screen's default of 15 hours.
        nuInterval.Value = 15
        txtLastBackup.Text = ""
        If dt.Rows.Count > 0 Then
            If dt.Rows(0)("comInt32") IsNot DBNull.Value Then nuInterval.Value = Math.Max(nuInterval.Minimum, Math.Min(nuInterval.Maximum, CDec(dt.Rows(0)("comInt32"))))
            If dt.Rows(0)("comDateTime") IsNot DBNull.Value Then txtLastBackup.Text = CDate(dt.Rows(0)("comDateTime")).ToString(gszDateTimeShortSecondFormat)
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim nComid As Integer = CInt(enumTCommon.ScheduleBackup)
        Dim nInterval As Integer = CInt(nuInterval.Value)
        Dim szSQL As String = ""
        szSQL &= " IF EXISTS(SELECT * FROM TCommon WHERE comid=@comid AND bchid=@bchid) BEGIN " & vbCrLf
        szSQL &= "   UPDATE TCommon SET comInt32=@interval WHERE comid=@comid AND bchid=@bchid" & vbCrLf
        szSQL &= " END ELSE BEGIN " & vbCrLf
        szSQL &= "   INSERT INTO TCommon(comid, bchid, comInt32) VALUES(@comid, @bchid, @interval) " & vbCrLf
        szSQL &= " END " & vbCrLf
        szSQL &= " SELECT 1 " & vbCrLf

        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, "@comid", nComid, "@bchid", gnBchid, "@interval", nInterval)
        If TypeOf oRet Is Integer AndAlso CInt(oRet) = 1 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

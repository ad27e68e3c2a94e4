''' <summary>
''' Switches the database between demo and live mode, with TCompany.cmpid as the flag: 1 means demo,
''' and any other value or null means live. Load reads the flag into the shared gProgramMode, and
''' the button uses gProgramMode to choose the direction. Going to demo backs up the current
''' database to a file under the temp folder, sets cmpid=1 and restarts a service. Going to live
''' restores that file, sets cmpid=0 and deletes the file's folder, so a switch to demo must come
''' first.
''' </summary>
Public Class dlgProgramMode

    Private Sub dlgProgramMode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dt As New DataTable
        Using sql As New clsSQLConn(mdGetSQLConnectString(False))
            sql.FillData("SELECT * FROM TCompany", dt, Nothing)
        End Using
        If dt.Rows.Count = 0 Then MsgBox("Company info no found.", MsgBoxStyle.Critical) : Me.Close() : Exit Sub
        ' The DBNull test comes first, and AndAlso skips the comparison with 1 when the value is
        ' null.
        If (dt.Rows(0).Item("cmpid") IsNot DBNull.Value AndAlso dt.Rows(0).Item("cmpid") = 1) Then gProgramMode = enumProgramMode.Demo Else gProgramMode = enumProgramMode.Live
        If (gProgramMode = enumProgramMode.Demo) Then lbMsg.Text = "Currently in demo mode" : btSwitch.Text = "Switch to live" Else lbMsg.Text = "Currently in live mode" : btSwitch.Text = "Switch to demo"
    End Sub

    Private Sub btSwitch_Click(sender As Object, e As EventArgs) Handles btSwitch.Click
        If clsCommon.IsServer() = False Then MsgBox("Please run in main computer.", MsgBoxStyle.Exclamation) : Exit Sub
        Dim szPath As String = clsCommon.GetTmpFolder() & "DoNotDelete\mPosLiveData.rbak"
        If (gProgramMode = enumProgramMode.Demo) Then
            Try
                btSwitch.Enabled = False
                ' Exit Sub inside the Try still runs Finally, so the button is enabled again.
                If IO.File.Exists(szPath) = False Then MsgBox("Cannot find live backup data file.", MsgBoxStyle.Critical) : Exit Sub
                Dim bckup = New clsSQLBackupRestore()
                bckup.Restore(szPath, "", False)
                If bckup._szError = "" Then
                    Using sql As New clsSQLConn(mdGetSQLConnectString(False))
                        sql.ExecString("UPDATE TCompany SET cmpid=0")
                    End Using
                    ' Errors here are ignored, so a folder that cannot be deleted does not stop
                    ' the switch from being reported as a success.
                    Try : IO.Directory.Delete(IO.Path.GetDirectoryName(szPath), True) : Catch ex As Exception : End Try
                    MsgBox("Success.. Currently in live mode.. ", MsgBoxStyle.Critical)
                    Me.Close()
                Else
                    MsgBox("Restore fail.. Cannot switch to live mode. " & bckup._szError, MsgBoxStyle.Critical)
                End If
            Catch ex As Exception
                Call clsCommon.LogException("btSwitch_ClickToLive.Error : ", ex, "")
                MsgBox("Error : " & ex.Message, MsgBoxStyle.Critical)
            Finally
                btSwitch.Enabled = True
            End Try

        Else
            Try
                btSwitch.Enabled = False
                Dim bckup = New clsSQLBackupRestore()
                ' The backup is taken before cmpid is set to 1, so the saved copy keeps the
                ' database as it was before the switch.
                bckup.Backup(szPath, IntPtr.Zero, False, "")
                If bckup._szError = "" Then
                    Using sql As New clsSQLConn(mdGetSQLConnectString(False))
                        sql.ExecString("UPDATE TCompany SET cmpid=1")
                    End Using
                    Call clsCommon.SirPosSvcStatus(ServiceStatus.Restart)
                    MsgBox("Success.. Currently in demo mode.. ", MsgBoxStyle.Critical)
                    Me.Close()
                Else
                    MsgBox("Backup fail.. Cannot switch to demo mode. " & bckup._szError, MsgBoxStyle.Critical)
                End If
            Catch ex As Exception
                Call clsCommon.LogException("btSwitch_ClickToDemo.Error : ", ex, "")
                MsgBox("Error : " & ex.Message, MsgBoxStyle.Critical)
            Finally
                btSwitch.Enabled = True
            End Try
        End If
    End Sub
End Class

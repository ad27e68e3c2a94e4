' Backs up and restores the application's SQL Server database on a BackgroundWorker, either behind
' a modal progress form or by blocking the caller when hidden. Backup and Restore choose the file
' path, set the shared mode fields and start the worker. DoWork uses _bBackup to pick DoWorkBackup
' or DoWorkRestore, which stage files in a temp folder named after the backup file, run SQL
' resource scripts against master and write a status file. RunWorkerCompleted logs _szError,
' restarts the service after a visible restore and passes the result to the form. The shared
' helpers start a separate process to back up or restore, and decide whether a backup is due.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.ComponentModel
Imports System.IO
Imports System.Management



Public Class clsSQLBackupRestore

    ''' <summary>
    ''' One worker serves both operations, so calling Backup or Restore again while it is still busy
    ''' makes RunWorkerAsync throw.
    ''' </summary>
    Friend WithEvents bgwkCreateBackup As New BackgroundWorker
    ''' <summary>
    ''' Cleared at the start of each operation and set by the worker on any failure;
    ''' RunWorkerCompleted treats a non-empty value as an error.
    ''' </summary>
    Public _szError As String = ""
    Private Const _szPreName As String = "mPos"
    ''' <summary>
    ''' Marker file in the temp path. DoWorkBackup overwrites it with the finished backup path only
    ''' if it already exists, and DoBackup reads it and then deletes it.
    ''' </summary>
    Private Const _szPastBackupFile As String = "~lstfile.tmp"

    'Used in synchronizing the calling thread with the worker thread.
    Private doneEvent As New AutoResetEvent(False)

    ' Stored proceedure
    ' SP_Restore
    ' SSP_GetBackupDate

    Dim fBackupRestore As New frmBackupRestore
    ''' <summary>
    ''' Chooses the DoWork branch and the log prefix, and controls the service restart in
    ''' RunWorkerCompleted.
    ''' </summary>
    Dim _bBackup As Boolean
    ''' <summary>
    ''' When False the caller blocks on doneEvent instead of showing the form, and
    ''' RunWorkerCompleted skips the form callback.
    ''' </summary>
    Dim _bVisible As Boolean
    ''' <summary>
    ''' An empty value makes BackupDB and RestoreDB fall back to the configured database name.
    ''' </summary>
    Dim _szDBName As String

#Region "BackgroundWorker"

    Public Sub Backup(szAutoPath As String, OwnerHandle As IntPtr, bVisible As Boolean, Optional szDBName As String = "")

        _bBackup = True
        _bVisible = bVisible
        _szError = ""
        _szDBName = szDBName

        fBackupRestore.lcbBackup = _bBackup

        ' The default name is the prefix plus yyyyMMdd_HHmmss built from Now, so backups taken in
        ' the same second get the same name.
        Dim szFN As String = "mPos_" & Now.Year & Now.Month.ToString("00") & Now.Day.ToString("00") & "_" & Now.Hour.ToString("00") & Now.Minute.ToString("00") & Now.Second.ToString("00") & ".rbak"

        If szAutoPath = "" Then
            Dim dlg As New Windows.Forms.SaveFileDialog
            dlg.RestoreDirectory = True
            dlg.DefaultExt = "*.rbak"
            dlg.Filter = "Backup File|*.rbak"
            dlg.FileName = szFN
            ' A zero handle shows the dialog with no owner. Otherwise WindowWrapper lets a raw
            ' handle act as the owner window.
            Dim drs = dlg.ShowDialog(If(OwnerHandle = IntPtr.Zero, Nothing, New WindowWrapper(OwnerHandle)))
            If drs = DialogResult.Cancel Then Return
            szFN = dlg.FileName
        Else
            Dim szFolder As String
            Dim szFileName As String
            ' The extension test is case-sensitive. A path without a backup extension only
            ' supplies its folder, so a bare folder given without a trailing backslash, such as
            ' D:\Bk, yields D:\ as the folder and the timestamped name as the file.
            If Path.GetExtension(szAutoPath) = ".rbak" OrElse Path.GetExtension(szAutoPath) = ".rbakx" Then
                szFolder = Path.GetDirectoryName(szAutoPath)
                szFileName = Path.GetFileName(szAutoPath)
            Else
                szFolder = Path.GetDirectoryName(szAutoPath)
                szFileName = szFN
            End If

            If Directory.Exists(szFolder) = False Then Directory.CreateDirectory(szFolder)
            ' Write access is checked by a probe file, and the folder is only opened to the
            ' service account if that probe fails.
            If IsFolderSecurityOK(szFolder) = False Then clsShare.SetDirectoryPermission_NetworkService(szFolder)
            szFN = szFolder & "\" & szFileName
        End If

        ' Start the asynchronous operation to backup.
        doneEvent.Reset()
        ' With the form visible, ShowDialog runs the message loop while the worker runs, and the
        ' form is told the outcome through RunWorkerCompleted.
        bgwkCreateBackup.RunWorkerAsync(szFN)
        If bVisible = True Then
            fBackupRestore.Text = "mPos System Backup"
            fBackupRestore.ShowDialog(If(OwnerHandle = IntPtr.Zero, Nothing, New WindowWrapper(OwnerHandle)))
        Else
            ' If Wait till the background operation is done.
            doneEvent.WaitOne()
        End If
    End Sub

    Public Sub Restore(szAutoPath As String, szDBName As String, bVisible As Boolean)

        _bBackup = False
        _bVisible = bVisible
        _szError = ""
        _szDBName = szDBName

        fBackupRestore.lcbBackup = _bBackup

        ' Restore is refused unless this registry value is set to something other than "0"; a
        ' missing value counts as "0".
        If mdRegistry.mdRegGetLocalMachineString("BypassRestore", "0") = "0" Then
            MsgBox("Cannot restore", MsgBoxStyle.Exclamation)
            Return
        End If

        Dim szFN As String = "mPos_" & Now.Year & Now.Month.ToString("00") & Now.Day.ToString("00") & "_" & Now.Hour.ToString("00") & Now.Minute.ToString("00") & ".rbak"

        If szAutoPath = "" Then
            Dim dlg As New Windows.Forms.OpenFileDialog
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.rbak"
            dlg.Filter = "Backup File|*.rbak;*.rbakx"
            If dlg.ShowDialog() = DialogResult.Cancel Then Return
            szFN = dlg.FileName
        Else

            Dim szFolder As String
            szFolder = Path.GetDirectoryName(szAutoPath)
            ' An automatic restore must name the backup file itself, unlike Backup, which accepts
            ' a folder.
            If Path.GetExtension(szAutoPath) <> ".rbak" AndAlso Path.GetExtension(szAutoPath) <> ".rbakx" Then
                clsCommon.LogException("Restore Error Auto Path Not Match : " & szAutoPath)
                Return
            End If

            If Directory.Exists(szFolder) = False Then
                If bVisible = True Then
                    MsgBox("Folder : '" & szFolder & "' not found.", MsgBoxStyle.Exclamation)
                End If
                Return
            End If

            ' Same probe-then-grant check as in Backup, so the service account can reach the file.
            If IsFolderSecurityOK(szFolder) = False Then clsShare.SetDirectoryPermission_NetworkService(szFolder)
            szFN = szAutoPath
        End If

        ' stop service 
        clsCommon.SirPosSvcStatus(mdConst.ServiceStatus.Stopped)

        ' Start the asynchronous operation to restore.
        doneEvent.Reset()
        ' The service stays stopped while the database is replaced.
        bgwkCreateBackup.RunWorkerAsync(szFN)

        If bVisible = True Then
            fBackupRestore.Text = "mPosSystem Restore"
            fBackupRestore.ShowDialog()
        Else
            ' If Wait till the background operation is done.
            doneEvent.WaitOne()
            ' RunWorkerCompleted is posted to this thread, which may end (the -runrestore mode)
            ' before it runs: the service is started here.
            clsCommon.SirPosSvcStatus(mdConst.ServiceStatus.Running)
        End If

    End Sub

    ''' <summary>
    ''' Every failure records _szError, writes "error|message" to the status file and jumps to
    ''' SkipError, so the temp folder is removed whatever the outcome.
    ''' </summary>
    Private Sub DoWorkBackup(e As System.ComponentModel.DoWorkEventArgs)

        Dim szDBBackupName As String = "mPosBkup"

        Dim szFN As String = CStr(e.Argument)
        Dim szFolder As String = ""
        Dim szStatusFile As String = ""
        Dim szDBTmpFolder As String = ""
        Dim szPKZIP As String = ""

        ' The status file holds "process", "error|message" or "complete", keyed by the backup file
        ' name without its extension.
        szStatusFile = clsCommon.GetTmpFolder & "temp\bl_" & Path.GetFileNameWithoutExtension(szFN) & ".tmp"
        If Directory.Exists(Path.GetDirectoryName(szStatusFile)) = False Then Directory.CreateDirectory(Path.GetDirectoryName(szStatusFile))
        File.WriteAllText(szStatusFile, "process")

        szPKZIP = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\PKZIPC.exe"
        ' This check exits before the temp folder is created, so cleanup at SkipError has nothing
        ' to remove.
        If File.Exists(szPKZIP) = False Then
            _szError = "PKZIPC.exe not found. '" & szPKZIP & "'"
            File.WriteAllText(szStatusFile, "error|" & _szError)
            Exit Sub
        End If

        Try
            ' Each backup file name gets its own staging folder, and any .bak left there from an
            ' earlier run is deleted so the existence check below cannot pass on a stale file.
            szDBTmpFolder = clsCommon.GetTmpFolder & "\" & Path.GetFileNameWithoutExtension(szFN) & "\"

            If Directory.Exists(szDBTmpFolder) = False Then Directory.CreateDirectory(szDBTmpFolder)
            If IsFolderSecurityOK(szDBTmpFolder) = False Then clsShare.SetDirectoryPermission_NetworkService(szDBTmpFolder)
            If File.Exists(szDBTmpFolder & "\" & szDBBackupName & ".bak") Then File.Delete(szDBTmpFolder & "\" & szDBBackupName & ".bak")
        Catch ex As Exception
            _szError = ex.Message
            File.WriteAllText(szStatusFile, "error|" & _szError)
            GoTo SkipError
        End Try

        Try
            ' BackupDB throws on SQL failure rather than returning False, so the Catch below
            ' records that error.
            If BackupDB(szDBTmpFolder & "\" & szDBBackupName & ".bak", _szDBName) = False Then GoTo SkipError
            If File.Exists(szDBTmpFolder & "\" & szDBBackupName & ".bak") = False Then
                _szError = "SQL Create Backup Fail! '" & szDBTmpFolder & "\" & szDBBackupName & ".bak'"
                File.WriteAllText(szStatusFile, "error|" & _szError)
                GoTo SkipError
            End If
        Catch ex As Exception
            _szError = ex.Message
            File.WriteAllText(szStatusFile, "error|" & _szError)
            GoTo SkipError
        End Try

        Try
            ' The .bak is moved into a subfolder so the archive step runs with that subfolder as
            ' its working directory and the temp archive is written there.
            szFolder = szDBTmpFolder & szDBBackupName
            If Directory.Exists(szFolder) Then Directory.Delete(szFolder, True)
            Directory.CreateDirectory(szFolder)
            File.Move(szDBTmpFolder & "\" & szDBBackupName & ".bak", szFolder & "\" & szDBBackupName & ".bak")

            ' An existing file at the target path is removed first so the later File.Move into it
            ' cannot fail.
            If File.Exists(szFN) Then File.Delete(szFN)
        Catch ex As Exception
            _szError = ex.Message
            File.WriteAllText(szStatusFile, "error|" & _szError)
            GoTo SkipError
        End Try

        Try
            ' An .rbakx target uses clsCommon.CompressFile directly. Any other extension is zipped
            ' by the external tool into zzz.zip, which is then moved to the target path after the
            ' process exits.
            If Path.GetExtension(szFN).ToLower = ".rbakx" Then
                clsCommon.CompressFile(szFolder & "\" & szDBBackupName & ".bak", szFN)
            Else
                Dim PInfoZipJob As New ProcessStartInfo

                PInfoZipJob.UseShellExecute = False
                PInfoZipJob.WorkingDirectory = szFolder
                PInfoZipJob.FileName = szPKZIP
                PInfoZipJob.Arguments = " -add " & """" & szFolder & "\" & "zzz.zip" & """ " & """" & szFolder & "\" & szDBBackupName & ".bak" & """"
                PInfoZipJob.WindowStyle = ProcessWindowStyle.Hidden
                PInfoZipJob.CreateNoWindow = True

                Dim proExpCmd As Process = System.Diagnostics.Process.Start(PInfoZipJob)
                proExpCmd.WaitForExit()

                File.Move(szFolder & "\" & "zzz.zip", szFN)

            End If

        Catch ex As Exception
            _szError = ex.Message
            File.WriteAllText(szStatusFile, "error|" & _szError)
            GoTo SkipError
        End Try

        Dim szPastFile As String = ""
        szPastFile = mdUtil.mdGetTmpPath & "\" & _szPastBackupFile
        If File.Exists(szPastFile) Then
            File.WriteAllText(szPastFile, szFN)
        End If

        ' Save in the sql sirpos database table last backup date
        Try
            Using Db As New clsSQLConn(mdConst.mdGetSQLConnectString(True))

                Dim SzSQL As String = ""
                ' Only updates an existing TCommon row for this comid and branch; no row is
                ' inserted when none exists.
                SzSQL = SzSQL & " IF EXISTS(SELECT * FROM TCommon WHERE comid=" & enumTCommon.ScheduleBackup & " and bchid=" & gnBchid & ") BEGIN " & vbCrLf
                SzSQL = SzSQL & "  UPDATE TCommon Set comDateTime=GETDATE() WHERE comid=" & enumTCommon.ScheduleBackup & " and bchid=" & gnBchid & " "
                SzSQL = SzSQL & " END "

                ' A failure here is swallowed, so the backup is still reported as complete.
                Db.ExecString(SzSQL)
            End Using
        Catch ex As Exception
        End Try

        File.WriteAllText(szStatusFile, "complete")

' Reached on both success and failure; only the staging folder is removed, never the finished
' backup file.
SkipError:

        Try
            If szDBTmpFolder <> "" Then
                If Directory.Exists(szDBTmpFolder) Then Directory.Delete(szDBTmpFolder, True)
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Mirrors DoWorkBackup: staging folder, status file and SkipError cleanup work the same way,
    ''' with an "rl_" status prefix.
    ''' </summary>
    Private Sub DoWorkRestore(e As System.ComponentModel.DoWorkEventArgs)

        Dim szDBBackupName As String = "mPosBkup"

        Dim szFN As String = CStr(e.Argument)
        Dim szFolder As String = ""
        Dim szStatusFile As String = ""
        Dim szDBTmpFolder As String = ""
        szStatusFile = clsCommon.GetTmpFolder & "temp\rl_" & Path.GetFileNameWithoutExtension(szFN) & ".tmp"
        If Directory.Exists(Path.GetDirectoryName(szStatusFile)) = False Then Directory.CreateDirectory(Path.GetDirectoryName(szStatusFile))
        File.WriteAllText(szStatusFile, "process")

        Dim szPKZIP As String = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\PKZIPC.exe"
        If File.Exists(szPKZIP) = False Then
            _szError = "PKZIPC.exe Not found. '" & szPKZIP & "'"
            File.WriteAllText(szStatusFile, "error|" & _szError)
            Exit Sub
        End If

        Try
            szDBTmpFolder = clsCommon.GetTmpFolder & "\" & Path.GetFileNameWithoutExtension(szFN) & "\"
            If Directory.Exists(szDBTmpFolder) = False Then Directory.CreateDirectory(szDBTmpFolder)
            ' Unlike Backup, permission is granted here without a probe, because the SQL Server
            ' service must read the staged .bak.
            clsShare.SetDirectoryPermission_NetworkService(szDBTmpFolder)
        Catch ex As Exception
            _szError = ex.Message
            File.WriteAllText(szStatusFile, "error|" & _szError)
            GoTo SkipError
        End Try

        Try
            szFolder = szDBTmpFolder & szDBBackupName
            If Directory.Exists(szFolder) Then Directory.Delete(szFolder, True)

            If Path.GetExtension(szFN).ToLower = ".rbakx" Then ' compress file
                ' .rbakx files decompress straight to the staging .bak path, which skips the
                ' archive fallback below.
                clsCommon.DecompressFile(szFN, szDBTmpFolder & "\" & szDBBackupName & ".bak")
            Else ' compress file pkzip
                Directory.CreateDirectory(szFolder)
                ' The archive is copied rather than moved, so the source backup file is left in
                ' place.
                File.Copy(szFN, szFolder & "\" & "zzz.zip")

                Dim PInfoZipJob As New ProcessStartInfo

                PInfoZipJob.UseShellExecute = False
                PInfoZipJob.WorkingDirectory = szFolder
                PInfoZipJob.FileName = szPKZIP
                PInfoZipJob.Arguments = " -extract " & """" & szFolder & "\" & "zzz.zip" & """"
                PInfoZipJob.WindowStyle = ProcessWindowStyle.Hidden
                PInfoZipJob.CreateNoWindow = True

                Dim proExpCmd As Process = System.Diagnostics.Process.Start(PInfoZipJob)

                proExpCmd.WaitForExit()

                Try
                    File.Delete(szFolder & "\" & "zzz.zip")
                Catch ex As Exception

                End Try

                Try
                    ' Clears any earlier .bak at the destination so the File.Move below can
                    ' succeed.
                    If File.Exists(szDBTmpFolder & "\" & szDBBackupName & ".bak") Then
                        File.Delete(szDBTmpFolder & "\" & szDBBackupName & ".bak")
                    End If
                Catch ex As Exception

                End Try

                ' for restore old .bak / compatible other sirpos folder
                Dim szTempBackupName As String = szDBBackupName
                ' Archives whose .bak has the other base name are accepted: RestantBkup is tried
                ' when the expected name is absent, and the restore fails only if neither exists.
                If File.Exists(szFolder & "\" & szTempBackupName & ".bak") = False Then
                    szTempBackupName = "RestantBkup"
                    If File.Exists(szFolder & "\" & szTempBackupName & ".bak") = False Then
                        _szError = "Cannot find backup file"
                        File.WriteAllText(szStatusFile, "error|" & _szError)
                        GoTo SkipError
                    End If
                End If

                Try
                    File.Move(szFolder & "\" & szTempBackupName & ".bak", szDBTmpFolder & "\" & szDBBackupName & ".bak")
                Catch ex As Exception
                    _szError = ex.Message
                    File.WriteAllText(szStatusFile, "error|" & _szError)
                    GoTo SkipError
                End Try
            End If

        Catch ex As Exception
            _szError = ex.Message
            File.WriteAllText(szStatusFile, "error|" & _szError)
            GoTo SkipError
        End Try

        Try
            ' Both paths end with the .bak at the same staging location, so permission and restore
            ' use one path.
            clsShare.SetFilePermission_NetworkService(szDBTmpFolder & "\" & szDBBackupName & ".bak")
            ' RestoreDB throws if the SQL restore fails; a reindex failure is only logged and
            ' still counts as success.
            RestoreDB(szDBTmpFolder & "\" & szDBBackupName & ".bak", _szDBName)
        Catch ex As Exception
            _szError = ex.Message
            File.WriteAllText(szStatusFile, "error|" & _szError)
            GoTo SkipError
        End Try

        File.WriteAllText(szStatusFile, "complete")

SkipError:

        Try
            If szDBTmpFolder <> "" Then
                If Directory.Exists(szDBTmpFolder) Then Directory.Delete(szDBTmpFolder, True)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Finally guarantees doneEvent is set even if the work throws, so a hidden Backup or Restore
    ''' never waits forever.
    ''' </summary>
    Private Sub bgwkCreateBackup_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwkCreateBackup.DoWork
        Try
            If _bBackup Then
                DoWorkBackup(e)
            Else
                DoWorkRestore(e)
            End If
        Finally
            ' Done 
            doneEvent.Set()
        End Try

    End Sub

    Private Sub bgwkCreateBackup_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwkCreateBackup.RunWorkerCompleted

        ' Errors are logged here, on the thread that started the worker, not inside DoWork.
        If _szError <> "" Then
            clsCommon.LogException((If(_bBackup, "Backup", "Restore")) & ".Error : " & _szError) ' Write log error info
        End If

        ' This pairs with the stop in Restore (a hidden restore starts it there). The service is
        ' started again whether the restore succeeded or failed.
        If _bBackup = False AndAlso _bVisible = True Then
            ' start service 
            clsCommon.SirPosSvcStatus(mdConst.ServiceStatus.Running)
        End If

        If _bVisible = True Then
            ' Lets the progress form close or show the error; an empty string means success.
            fBackupRestore.RunComplete(_szError)
        End If

    End Sub

#End Region


    ''' <summary>
    ''' Connects as sa to master so the database itself can be restored. In the local case the lpc:
    ''' prefix selects the SqlClient shared-memory protocol.
    ''' </summary>
    Private Shared Function GetConnectionString() As String
        Dim sConstr As String
        If mdRegistry.mdRegGetLocalMachineString("IsCloud", "0") = "0" Then
            sConstr = String.Format("Server=lpc:{0};Database=master;User ID=sa;Password={1}", mdGetSQLInst(), mdGetSQLSaPw(enumSQLConnType.Local))
        Else
            sConstr = String.Format("Server={0};Database=master;User ID=sa;Password={1}", mdGetSQLInst(), mdGetSQLSaPw(enumSQLConnType.Cloud))
        End If
        Return sConstr
    End Function

    Private Shared Function SQLOpenConnection(ByVal szConn As String) As SqlConnection
        Dim sqlcon As SqlConnection
        Try
            sqlcon = New SqlConnection(szConn)
            sqlcon.Open()
        Catch ex As Exception
            ' Only the message is kept; the original exception and stack are dropped.
            Throw New Exception(ex.Message)
        End Try
        SQLOpenConnection = sqlcon
    End Function

    Private Shared Sub SQLExecString(ByVal szSQL As String, szDBName As String)
        Dim sqlcon As SqlConnection
        Dim cmd As SqlCommand

        Dim szError As String = ""
        Dim Err As Exception = Nothing
        Try
            sqlcon = SQLOpenConnection(GetConnectionString)
        Catch ex As Exception
            clsCommon.LogException("SQLExecString SQLOpenConnection : ", ex)
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

        cmd = New SqlCommand(szSQL, sqlcon)
        ' CommandTimeout is in seconds, so long backups and restores are not cut off.
        cmd.CommandTimeout = 120000

        ' Execution errors are captured rather than thrown, so the command and connection are
        ' closed first and the error is rethrown at the end.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Messages containing "password failure" are reported as "Wrong Password!", keeping
            ' the inner exception.
            If ex.ToString.Contains("password failure") Then
                szError = "Wrong Password!"
                Err = ex.InnerException
            Else
                szError = ex.Message
                Err = ex.InnerException
            End If
            clsCommon.LogException("SQLExecString nRowEffected : ", ex)
        End Try
        cmd.Dispose()

        sqlcon.Close()
        sqlcon.Dispose()
        If szError <> "" Then Throw New Exception(szError, Err)
    End Sub

    Private Shared Sub RestoreDB(ByVal szRestoreFileFullPath As String, Optional ByVal szDatabaseName As String = "")

        ' An empty name falls back to the configured database name.
        If szDatabaseName = "" Then szDatabaseName = mdConst.mdGetSQLDBName()

        Try
            ' The resource script has {DATABASENAME}, {RESTOREFILEFULLPATH} and {DATABASEPATH}
            ' placeholders; the last is replaced with an empty string.
            Dim SzSQL As String = My.Resources.SQL_RestoreDB
            SzSQL = SzSQL.Replace("{DATABASENAME}", szDatabaseName)
            SzSQL = SzSQL.Replace("{RESTOREFILEFULLPATH}", szRestoreFileFullPath)
            SzSQL = SzSQL.Replace("{DATABASEPATH}", "")

            SQLExecString(SzSQL, "master")

        Catch ex As Exception
            clsCommon.LogException("RestoreDB - ", ex)
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

        ' reindex after restore
        Try
            Dim SzSQL As String = My.Resources.SQL_REINDEX_DB
            Using Db As New clsSQLConn(mdConst.mdGetSQLConnectString(True))
                Db.ExecString(SzSQL)
            End Using
        Catch ex As Exception
            clsCommon.LogException("RestoreDB.Reindex.Error - ", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True or throws; a SQL error in the backup script reaches DoWorkBackup as an
    ''' exception.
    ''' </summary>
    Private Shared Function BackupDB(ByVal szBackupFileFullPath As String, Optional ByVal szDatabaseName As String = "") As Boolean
        If szDatabaseName = "" Then szDatabaseName = mdConst.mdGetSQLDBName()

        Try
            ' The script receives the database name and the full .bak path through its
            ' placeholders.
            Dim SzSQL As String = My.Resources.SQL_ShrinkBackupDB
            SzSQL = SzSQL.Replace("{DATABASENAME}", szDatabaseName)
            SzSQL = SzSQL.Replace("{BACKUPFULLPATH}", szBackupFileFullPath)
            SQLExecString(SzSQL, "master")

        Catch ex As Exception
            clsCommon.LogException("BackupDB - ", ex)
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

        ' reindex after backup
        Try
            Dim SzSQL As String = My.Resources.SQL_REINDEX_DB
            Using Db As New clsSQLConn(mdConst.mdGetSQLConnectString(True))
                Db.ExecString(SzSQL)
            End Using
        Catch ex As Exception
            clsCommon.LogException("BackupDB.Reindex.Error - ", ex)
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Tests write access by deleting, creating and deleting a probe file. File.Delete does not
    ''' throw on a missing file, so only a real access or path error returns False.
    ''' </summary>
    Private Shared Function IsFolderSecurityOK(ByVal szFolder As String) As Boolean
        Dim bRet As Boolean = True

        mdUtil.mdGetTmpPath()
        Dim szFN As String = szFolder & "\Rest_~.tmp"
        Try
            File.Delete(szFN)
            File.Create(szFN).Close()
            File.Delete(szFN)
        Catch ex As Exception
            bRet = False
        End Try
        Return bRet
    End Function

#Region "Static"

    ''' <summary>
    ''' Runs the backup in a separate executable and blocks until it exits. It returns the path read
    ''' from the marker file, or an empty string when not on a server or when no path was recorded.
    ''' </summary>
    Public Shared Function DoBackup(ByVal szHandle As String, szFolder As String, Optional szDBName As String = "") As String
        Dim szRet As String = ""

        If clsCommon.IsServer() = False Then Return ""

        mdUtil.mdGetTmpPath()
        Dim PInfoZipJob As New ProcessStartInfo

        PInfoZipJob.UseShellExecute = True
        PInfoZipJob.WorkingDirectory = Application.StartupPath
        PInfoZipJob.FileName = Path.Combine(Application.StartupPath, "sirPosBack.exe")
        PInfoZipJob.Arguments = " -runbackup "

        ' The owner handle lets the child process parent its dialogs to the caller's window.
        If szHandle <> "" Then PInfoZipJob.Arguments &= " -owner " & szHandle

        If szFolder <> "" Then
            ' Folder and database name travel as one single-quoted argument separated by a pipe.
            PInfoZipJob.Arguments &= " -folder '" & szFolder & "|" & szDBName & "'"
            IsFolderSecurityOK(szFolder)
        End If

        PInfoZipJob.WindowStyle = ProcessWindowStyle.Normal
        Dim proExpCmd As Process = System.Diagnostics.Process.Start(PInfoZipJob)
        proExpCmd.WaitForExit()

        Dim lstLstFile As String = mdUtil.mdGetTmpPath & "\" & _szPastBackupFile
        If File.Exists(lstLstFile) Then
            szRet = File.ReadAllText(lstLstFile)
            File.Delete(lstLstFile)
        End If

        Return szRet
    End Function

    ''' <summary>
    ''' Returns False off the server or when the folder is missing, creating it if possible.
    ''' Otherwise it returns True only if no matching backup was written in the last 20 hours. For
    ''' example, a file written 19.5 hours ago returns False, and an empty folder returns True.
    ''' </summary>
    Public Shared Function NeedBackup(ByVal szBackupFolder As String) As Boolean

        If clsCommon.IsServer() = False Then Return False

        If Directory.Exists(szBackupFolder) = False Then
            Try
                Directory.CreateDirectory(szBackupFolder)
            Catch ex As Exception
            End Try
            Return False
        End If

        Dim szFiles() As String

        ' get all backup files
        szFiles = Directory.GetFiles(szBackupFolder, "mPos_*.rbak*")

        Dim szDate As DateTime
        Dim szNowDate As DateTime
        szNowDate = Now
        For X As Integer = 0 To szFiles.Length - 1
            szDate = File.GetLastWriteTime(szFiles(X))
            If (szNowDate - szDate).TotalHours < 20 Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Relaunches the current executable in restore mode and waits for it; an empty folder starts
    ''' it without -folder.
    ''' </summary>
    Public Shared Sub StartupRestore(Optional ByVal szFolder As String = "", Optional ByVal szDBName As String = "")

        Dim PInfoZipJob As New ProcessStartInfo

        PInfoZipJob.UseShellExecute = True
        PInfoZipJob.WorkingDirectory = Application.StartupPath
        PInfoZipJob.FileName = Application.ExecutablePath
        PInfoZipJob.Arguments = "  -runrestore  "

        If szFolder <> "" Then
            If szDBName = "" Then szDBName = mdGetSQLDBName()
            PInfoZipJob.Arguments &= " -folder '" & szFolder & "|" & szDBName & "'"
            IsFolderSecurityOK(szFolder)
        End If

        PInfoZipJob.WindowStyle = ProcessWindowStyle.Normal
        ' The runas verb requests elevation except on XP. If the user cancels the prompt,
        ' Process.Start throws, and that exception is swallowed.
        If clsCommon.IsWinXP() = False Then PInfoZipJob.Verb = "runas"
        Try
            Dim proExpCmd As Process = System.Diagnostics.Process.Start(PInfoZipJob)
            proExpCmd.WaitForExit()
        Catch ex As Exception ' User press cancel runas
        End Try
    End Sub
#End Region

End Class

''' <summary>
''' Wraps a raw window handle as an IWin32Window, so a handle known only as a number can own a
''' dialog.
''' </summary>
Public Class WindowWrapper
    Implements System.Windows.Forms.IWin32Window
    Public Sub New(ByVal handle As IntPtr)
        _hwnd = handle
    End Sub

    Public ReadOnly Property Handle() As IntPtr _
     Implements System.Windows.Forms.IWin32Window.Handle
        Get
            Return _hwnd
        End Get
    End Property

    Private _hwnd As IntPtr
End Class

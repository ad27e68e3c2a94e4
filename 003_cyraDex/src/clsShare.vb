' Shared helpers used across the program: finding and creating a fixed per-machine data folder,
' pruning old backup and log files, a profit ratio, removing a DataGridView row while keeping a
' current cell, building and restyling a column of select buttons, granting NETWORK SERVICE full
' control of files and folders, and sizing forms against the main window. The data folder path is
' cached in a shared variable after it is first computed. The select-button helpers share state
' through the typed table: Init stores each button it creates in its row, and Refresh finds the
' selection by matching against those stored buttons.
Imports System.IO
Imports System.Management
Public Class clsShare

    Public Enum enumEditType As Integer
        TypeView
        TypeNew
        TypeModify
    End Enum
    Public Shared Function GetCommonAppDataPath() As String
        If gszCommonAppDataPath = "" Then
            Dim szTemp As String
            Dim iPos As Integer

            szTemp = Application.CommonAppDataPath
            iPos = szTemp.LastIndexOfAny({"\"c, "/"c})
            szTemp = szTemp.Substring(0, iPos) & "\1.0.0.0"

            If Not Directory.Exists(szTemp) Then
                Directory.CreateDirectory(szTemp)
            End If
            szTemp = szTemp & "\" & "mPos"

            If Not Directory.Exists(szTemp) Then
                Directory.CreateDirectory(szTemp)
            End If
            gszCommonAppDataPath = szTemp
        End If
        Return gszCommonAppDataPath
    End Function
    ' ***************************************************************************************
    ' DeleteOldFile: Delete File after 1 year
    ' ***************************************************************************************
    Public Shared Function DeleteOldFile(ByVal szFolder As String) As Boolean
        Dim i As Integer
        Dim aFiles() As String
        Dim aFilters() As String = {"*.rbak", "*.rbakx", "*.zip"}
        Dim dtWrite As DateTime
        Dim nDriverFreeSpace As ULong
        Dim nNumOfDayToDelete As Integer
        '//////////////////////////////////////////////////////////////////////////////////////////
        If Directory.Exists(szFolder) = False Then
            Return False
        End If
        Try
            '/////////////////////////////////////////////////////////////////
            Dim szDriverName As String
            Dim szDriverSearch As String

            ' Only the drive letter and colon, for example "C:", are kept to build the WMI object
            ' path for that logical disk, whose FreeSpace is reported in bytes.
            szDriverName = Path.GetPathRoot(szFolder)
            szDriverName = szDriverName.Substring(0, 2)
            szDriverSearch = "win32_logicaldisk.deviceid=" & Chr(34) & szDriverName & Chr(34)
            'win32_logicaldisk.deviceid=c:
            Dim disk As New ManagementObject(szDriverSearch)
            disk.Get()
            ' Free bytes are divided by one million and rounded to whole megabytes: 450,000,000
            ' free bytes gives 450, which is under 600, so the retention period drops from 365
            ' days to 7.
            nDriverFreeSpace = CULng(CULng(disk("FreeSpace")) / 1000000)

            nNumOfDayToDelete = 365 'One year
            If nDriverFreeSpace < 600 Then
                nNumOfDayToDelete = 7
            End If
            '/////////////////////////////////////////////////////////////////
            For Each szFilter As String In aFilters
                aFiles = Directory.GetFiles(szFolder, szFilter)
                For i = aFiles.Length - 1 To 0 Step -1
                    dtWrite = File.GetLastWriteTime(aFiles(i))
                    ' Age is counted in whole days and must exceed the limit. With the 7-day
                    ' limit, a file 7 days and 23 hours old is kept and one 8 days old is removed.
                    ' A failed delete is ignored so the remaining files are still checked.
                    If (Now - dtWrite).Days > nNumOfDayToDelete Then
                        Try
                            File.Delete(aFiles(i))
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Next
        Catch ex As Exception
            ' Any other failure, such as the disk query, is logged and the method still returns
            ' True; False only means that the folder does not exist.
            clsCommon.LogException("clsShare.DeleteOldFile.Error : ", ex, "")
        End Try

        Return True

    End Function

    ' ***************************************************************************************
    ' DeleteUnwantedFile: Delete the files
    '                   1/ LogactivityFile: Will kept for 30 days
    '                   2 Data folder: 2 Week
    ' ***************************************************************************************
    Public Shared Function DeleteUnwantedFilesAndFolders(ByVal szFolder As String) As Boolean
        ' Unlike DeleteOldFile, this ignores free space. It removes mPos_ folders and, depending
        ' on a registry setting, all LogAndroidFunction logs, then activity logs by age. An
        ' unexpected failure is logged and returned as False.
        Dim i As Integer
        Dim aFiles() As String
        Dim aFolderRemoves() As String
        Dim dtWrite As Date
        Dim dtNow As Date
        '//////////////////////////////////////////////////////////////////////////////////////////
        If Directory.Exists(szFolder) = False Then
            Return False
        End If
        Try
            '//////////////////// DELETE Directory mPos_... //////////////
            aFolderRemoves = Directory.GetDirectories(szFolder, "mPos_*")
            ' Every subfolder whose name starts with mPos_ is removed with all its contents,
            ' whatever its age. A folder that cannot be deleted is skipped.
            For i = aFolderRemoves.Length - 1 To 0 Step -1
                Try
                    Directory.Delete(aFolderRemoves(i), True)
                Catch ex As Exception

                End Try
            Next
            '//////////////////////////////////////////////////////////////////////////////////////////
            dtNow = Now
            ' When this registry setting reads "0", every LogAndroidFunction file is deleted
            ' regardless of age; any other value keeps them all.
            If mdRegistry.mdRegGetLocalMachineString("LogAndroidFunction", "0") = "0" Then
                aFiles = Directory.GetFiles(szFolder, "LogAndroidFunction_*.txt")
                For i = aFiles.Length - 1 To 0 Step -1
                    Try
                        File.Delete(aFiles(i))
                    Catch ex As Exception

                    End Try
                Next
            End If
            aFiles = Directory.GetFiles(szFolder, "LogActivity_*.txt")
            For i = aFiles.Length - 1 To 0 Step -1
                dtWrite = File.GetLastWriteTime(aFiles(i))
                ' Activity logs more than 30 whole days old are removed.
                If (dtNow - dtWrite).Days > 30 Then
                    Try
                        File.Delete(aFiles(i))
                    Catch ex As Exception

                    End Try

                End If
            Next
        Catch ex As Exception
            clsCommon.LogException("clsShare.DeleteUnwantedFolder.Error : ", ex, "")
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Returns a ratio, not a percentage: (decCstAmount - decSprAmount) / decSprAmount, so 80 and
    ''' 100 give 0.25. A zero decSprAmount returns 1 instead of dividing, because Decimal division
    ''' by zero throws.
    ''' </summary>
    Public Shared Function CalProfitPercent(ByVal decSprAmount As Decimal, ByVal decCstAmount As Decimal) As Decimal
        If decSprAmount = 0 Then
            Return 1
        Else
            Return (decCstAmount - decSprAmount) / decSprAmount
        End If
    End Function

    ' ***************************************************************************************
    ' DeleteSelRow: 
    ' ***************************************************************************************
    Public Shared Function DeleteSelRow(ByVal dgLVRef As DataGridView) As Integer
        ' Moves the current cell, in the same column, to a neighbouring row and then removes the
        ' row it was on. Returns the index that neighbour will have after the removal, or -1 when
        ' the grid becomes empty. A current cell is required.
        Dim nCurRow As Integer = -1
        Dim nCurColumn As Integer

        nCurColumn = dgLVRef.CurrentCell.ColumnIndex
        nCurRow = dgLVRef.CurrentRow.Index

        If dgLVRef.CurrentRow.Index = 0 AndAlso dgLVRef.Rows.Count = 1 Then
            DeleteSelRow = -1
        ElseIf dgLVRef.CurrentRow.Index = 0 AndAlso dgLVRef.Rows.Count > 1 Then
            DeleteSelRow = 0
            dgLVRef.CurrentCell = dgLVRef.Rows(1).Cells(nCurColumn)
        ElseIf dgLVRef.CurrentRow.Index = dgLVRef.Rows.Count - 1 Then
            DeleteSelRow = dgLVRef.Rows.Count - 2
            dgLVRef.CurrentCell = dgLVRef.Rows(dgLVRef.Rows.Count - 2).Cells(nCurColumn)
        Else
            ' Middle row: the next row becomes current and shifts down into the removed index;
            ' with 5 rows and row 2 current, row 3 is selected and 2 is returned.
            DeleteSelRow = nCurRow
            dgLVRef.CurrentCell = dgLVRef.Rows(nCurRow + 1).Cells(nCurColumn)
        End If
        dgLVRef.Rows.RemoveAt(nCurRow)

    End Function
    ' ***************************************************************************************
    ' AssignSelectBtn_Init: Init the Button 
    ' ***************************************************************************************
    Public Shared Sub AssignSelectBtn_Init(ByVal pnlParent As Panel, ByVal btRef As Button, ByVal dt As dsButton.btnDataTable, Optional ByVal AddressClick As System.EventHandler = Nothing)
        ' btRef only supplies the left edge, width and font, and is hidden. One button per row is
        ' stacked from the top of pnlParent, and each is stored in its row's btObj so
        ' AssignSelectBtn_Refresh can find it.
        Dim btAssign As Button
        Dim nHeight As Integer
        btRef.Visible = False


        ' The panel height is shared among the rows and capped at 60: a 300-pixel panel with 4
        ' rows gives 75, cut to 60, so the buttons sit at y 1, 61, 121 and 181. With an empty
        ' table this division is infinite and CInt throws.
        nHeight = CInt(pnlParent.Height / dt.Rows.Count)
        If nHeight > 60 Then
            nHeight = 60
        End If
        For i As Integer = 0 To dt.Rows.Count - 1
            btAssign = New Button
            dt(i).btObj = btAssign
            btAssign.SetBounds(btRef.Left, nHeight * i + 1, btRef.Width, nHeight)
            btAssign.Text = dt(i).btName
            btAssign.Font = btRef.Font
            AddHandler btAssign.Click, AddressClick
            btAssign.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
            ' The selected row shows the stretched resource image; the others get a dark gray back
            ' colour instead.
            If dt(i).btSelect = True Then
                btAssign.BackgroundImage = My.Resources.img_bt_2
            Else
                If btAssign.BackgroundImage IsNot Nothing Then
                    btAssign.BackgroundImage.Dispose()
                    btAssign.BackgroundImage = Nothing
                End If
                btAssign.BackColor = Color.FromArgb(44, 44, 44)
            End If
            btAssign.ForeColor = Color.White
            pnlParent.Controls.Add(btAssign)

        Next
    End Sub
    ' ***************************************************************************************
    ' AssignSelectBtn_Refresh: 
    ' ***************************************************************************************
    Public Shared Sub AssignSelectBtn_Refresh(ByVal dt As dsButton.btnDataTable, ByVal btSel As Button)
        ' Marks as selected only the row whose stored button is btSel. It then restyles every
        ' row's button: the old background image is disposed and cleared, the selected button gets
        ' the image again, and the others get the dark gray back colour. Every row must hold a
        ' button from AssignSelectBtn_Init.
        Dim btTarget As Button
        '/////////////////////////////////////////////////////////////////
        For i As Integer = 0 To dt.Rows.Count - 1
            If btSel.Equals(dt(i).btObj) Then
                dt(i).btSelect = True
            Else
                dt(i).btSelect = False
            End If
        Next
        '/////////////////////////////////////////////////////////////////
        For i As Integer = 0 To dt.Rows.Count - 1
            btTarget = dt(i).btObj
            If btTarget.BackgroundImage IsNot Nothing Then
                btTarget.BackgroundImage.Dispose()
                btTarget.BackgroundImage = Nothing
            End If
            If dt(i).btSelect = True Then
                btTarget.BackgroundImage = My.Resources.img_bt_2
            Else
                btTarget.BackColor = Color.FromArgb(44, 44, 44)
            End If
        Next
    End Sub
    ' ***************************************************************************************
    ' SetDirectoryPermission: Set full control of the folder "Cai nay tra nho lam"
    ' ***************************************************************************************
    Public Shared Function SetDirectoryPermission_NetworkService(ByVal szFolderName As String) As Boolean
        ' Adds an allow rule giving NETWORK SERVICE full control to the folder's access list and
        ' keeps the existing rules. Any failure is rethrown as a plain Exception that carries only
        ' the original message, so the method either returns True or throws and never returns
        ' False.
        Dim dirInfo As DirectoryInfo
        Dim dirSecurity As System.Security.AccessControl.DirectorySecurity
        ' Windows access rules exist only on Windows; elsewhere the database server reads the folder as it is.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Return True
        '/////////////////////////////////////////////////////////////////////////////////////
        Try
            dirInfo = New DirectoryInfo(szFolderName)
            dirSecurity = dirInfo.GetAccessControl(System.Security.AccessControl.AccessControlSections.Access)
            dirSecurity.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule("nt authority\NETWORK SERVICE", System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.AccessControlType.Allow))
            dirInfo.SetAccessControl(dirSecurity)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        '/////////////////////////////////////////////////////////////////////////////////////
        Return True
    End Function
    ''' <summary>
    ''' Grants NETWORK SERVICE the same full control on a single file, with no inheritance flags.
    ''' Errors from reading or writing the access list reach the caller unchanged.
    ''' </summary>
    Public Shared Function SetFilePermission_NetworkService(ByVal szFileName As String) As Boolean
        Dim sr As System.Security.AccessControl.FileSecurity
        Dim FileRule As System.Security.AccessControl.FileSystemAccessRule
        If Environment.OSVersion.Platform = PlatformID.Unix Then Return True
        sr = File.GetAccessControl(szFileName)

        FileRule = New System.Security.AccessControl.FileSystemAccessRule("nt authority\NETWORK SERVICE", System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.InheritanceFlags.None, System.Security.AccessControl.PropagationFlags.InheritOnly, System.Security.AccessControl.AccessControlType.Allow)
        sr.AddAccessRule(FileRule)
        File.SetAccessControl(szFileName, sr)
        Return True
    End Function
    '//////////////////////////////////////////////////////////////////////////////////////////
    Public Shared Sub MaximizedWindow(ByVal f As Form)
        ' The form first takes fMain's size and position and is only then maximized, so wherever
        ' maximizing has no effect it still covers the main window's area.
        f.Width = fMain.Width
        f.Height = fMain.Height
        f.Left = fMain.Left
        f.Top = fMain.Top
        ' Mono puts a form of the default start position 22 px down and right of the last one, not at
        ' Left/Top, and maximizes only through a window manager: without one the form would keep the
        ' main window's size that far down and right, its bottom right (Exit) off the screen. So on
        ' Unix the form is placed at Left/Top.
        If Environment.OSVersion.Platform = PlatformID.Unix Then f.StartPosition = FormStartPosition.Manual
        f.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Leaves WindowState unchanged. It only gives the form a fixed single border, a taskbar entry
    ''' and all three title-bar buttons, so the user can minimize, maximize or close it.
    ''' </summary>
    Public Shared Sub MinimizedWindow(ByVal f As Form)
        f.FormBorderStyle = FormBorderStyle.FixedSingle
        f.ShowInTaskbar = True
        f.MinimizeBox = True
        f.MaximizeBox = True
        f.ControlBox = True
    End Sub

End Class

' Imports customer and supplier records from a ZIP archive the user picks into the database. The
' click handler clears and recreates _szSQLWorkFolder, extracts the archive there with the
' external PKZIPC.exe through ZipAndUnzipFile, then loads each extracted XML file into a DataSet
' with ImportSQLAccXml. Files whose path contains AR_Customer go to SaveCustomer and those
' containing AP_Supplier go to SaveSupplier, and the message each returns is collected and shown
' together at the end. SaveCustomer builds one T-SQL batch that rejects a duplicate debtor code,
' assigns the next customer id and inserts the row inside a transaction.
#Region "Imports"

Imports System.IO
Imports System.Xml
Imports DevExpress.Utils.Extensions
Imports System.IO.File
Imports System.Runtime.ConstrainedExecution
Imports DevExpress.Office.XtraExport
Imports System.Runtime.InteropServices
Imports DevExpress.PivotGrid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports SecuGen.FDxSDKPro.Windows.CEPlatfromHandle

#End Region

Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

#Region "Private Variable"
#End Region

#Region "Import"


    Private Sub btImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btImport.Click


        Dim OpenFileDialog As New OpenFileDialog
        OpenFileDialog.DefaultExt = "*.zip"
        OpenFileDialog.Filter = ("ZIP File|*.zip")
        OpenFileDialog.InitialDirectory = clsCommon.GetTmpFolder
        OpenFileDialog.FileName = "Export.zip"

        ' Any result other than Cancel counts as a chosen file, so the import only runs after the
        ' user confirms a path.
        If (OpenFileDialog.ShowDialog <> System.Windows.Forms.DialogResult.Cancel) Then

            ' The work folder is wiped and recreated before extraction so that only XML files from
            ' this archive are picked up by the GetFiles scan below.
            If System.IO.Directory.Exists(_szSQLWorkFolder) Then
                System.IO.Directory.Delete(_szSQLWorkFolder, True)
            End If

            IO.Directory.CreateDirectory(_szSQLWorkFolder)

            If ZipAndUnzipFile(_szSQLWorkFolder, OpenFileDialog.FileName, False) Then

                Dim FileNotExist As String = ""

                ' Files are matched by substring of their full path, so a name containing neither
                ' AR_Customer nor AP_Supplier is loaded but otherwise ignored.
                For Each file In System.IO.Directory.GetFiles(_szSQLWorkFolder, "*.xml")

                    Dim ds As New DataSet
                    Dim szMsg As String = ""
                    ' A file that XmlDocument cannot parse makes ImportSQLAccXml return False
                    ' after showing the error, and the loop moves on to the next file.
                    If Not ImportSQLAccXml(ds, file) Then Continue For

                    If file.Contains("AR_Customer") Then

                        SaveCustomer(ds, szMsg)
                        ' A newline is appended even when szMsg is empty, so once any customer or
                        ' supplier file is handled the summary text is non-empty and the message
                        ' box appears.
                        FileNotExist &= szMsg & vbNewLine

                    ElseIf file.Contains("AP_Supplier") Then

                        SaveSupplier(ds, szMsg)
                        FileNotExist &= szMsg & vbNewLine

                    End If

                Next

                If Not FileNotExist = "" Then
                    MsgBox(FileNotExist, MsgBoxStyle.Information)
                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Produces a DataSet from an XML file with every line from an opening METADATA tag through its
    ''' closing tag removed; the same temporary path is used first for the rewrite and then for the
    ''' filtered copy, and it is deleted afterwards.
    ''' </summary>
    Private Function ImportSQLAccXml(ByRef ds As DataSet, ByVal szPath As String) As Boolean
        Dim bStatus As Boolean = False

        Dim szTmpPath As String = clsCommon.GetWorkFolder & "\" & "~TmpSQLAcc.xml"
        Dim szOneLine As String = ""
        Dim bSkipLogoDet As Boolean = False

        Dim XDoc As New XmlDocument
        ' With the resolver cleared, Load does not fetch external DTDs or entities referenced by
        ' the file.
        XDoc.XmlResolver = Nothing
        Try
            ' The file is reloaded and saved back over itself, so the line-based scan below reads
            ' the XmlDocument's own serialized layout rather than the original text.
            XDoc.Load(szPath)
            XDoc.Save(szTmpPath)
            File.Copy(szTmpPath, szPath, True)
            File.Delete(szTmpPath)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

        Dim objReader As New System.IO.StreamWriter(szTmpPath, False)

        Using objReader2 As StreamReader = New StreamReader(szPath)

            Do While True

                szOneLine = objReader2.ReadLine()

                If szOneLine Is Nothing Then
                    Exit Do
                End If

                ' The opening-tag test runs before the skip test, so a line holding both tags is
                ' dropped on its own; for lines A, <METADATA>, x, </METADATA>, B only A and B are
                ' written.
                If szOneLine.Contains("<METADATA>") Then
                    bSkipLogoDet = True
                End If

                If bSkipLogoDet = True Then
                    If szOneLine.Contains("</METADATA>") Then
                        bSkipLogoDet = False
                    End If
                    Continue Do
                End If

                objReader.WriteLine(szOneLine)

            Loop
        End Using

        objReader.Close()
        objReader.Dispose()

        ' ReadXml infers tables from the remaining elements; SaveCustomer relies on these
        ' including tables named ROW and, optionally, ROWsdsBranch.
        ds.ReadXml(szTmpPath)

        Try
            File.Delete(szTmpPath)
        Catch ex As Exception

        End Try

        bStatus = True
        Return bStatus
    End Function

    ''' <summary>
    ''' Runs PKZIPC.exe from the application folder and waits for it to finish; True means the tool
    ''' exited, False means it was missing or could not be started.
    ''' </summary>
    Private Function ZipAndUnzipFile(ByVal szSavePath As String, ByVal szCommandLine As String, ByVal bIsCompress As Boolean) As Boolean
        Dim bStatus As Boolean = False
        Dim szAppPath As String = ""

        szAppPath = Application.StartupPath & "\" & "PKZIPC.exe"

        If Not File.Exists(szAppPath) Then
            MsgBox(mdGetLangString("Global", "PKZIPCexeNotFound", "") & szAppPath & "'", MsgBoxStyle.Critical)
            Exit Function
        End If

        Dim StartInfo As New ProcessStartInfo
        ' In compress mode szSavePath is the archive to create and szCommandLine the files to add;
        ' in extract mode szSavePath is the target folder and szCommandLine the archive.
        If bIsCompress Then

            'Delete Exist File
            Try
                ' Any existing archive is removed first so the add command builds a fresh file; a
                ' failed delete is ignored.
                If File.Exists(szSavePath) Then
                    File.Delete(szSavePath)
                End If
            Catch ex As Exception

            End Try

            Try
                StartInfo.UseShellExecute = False
                StartInfo.WorkingDirectory = Application.StartupPath
                StartInfo.FileName = szAppPath
                StartInfo.Arguments = " -add " & szSavePath & " " & szCommandLine
                StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                StartInfo.CreateNoWindow = True

                Dim exeProcess As Process = Process.Start(StartInfo)
                exeProcess.WaitForExit()

            Catch ex As Exception
                mdLogException(ex, True, True, " Error Zip Xml File: ")
                Exit Function
            End Try

        Else

            If Not Directory.Exists(szSavePath) Then
                System.IO.Directory.CreateDirectory(_szSQLWorkFolder)
            End If

            Try
                StartInfo.UseShellExecute = False
                ' Extraction has no destination argument, so the files land in the working
                ' directory, which is set to the full path of the target folder.
                StartInfo.WorkingDirectory = Path.GetFullPath(szSavePath)
                StartInfo.FileName = szAppPath
                StartInfo.Arguments = " -extract " & Chr(34) & szCommandLine & Chr(34)
                StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                StartInfo.CreateNoWindow = True

                Dim exeProcess As Process = Process.Start(StartInfo)
                exeProcess.WaitForExit()

            Catch ex As Exception
                mdLogException(ex, True, True, " Error Unzip Xml File: ")
                Exit Function
            End Try

        End If

        bStatus = True
        Return bStatus
    End Function

    ''' <summary>
    ''' Imports only the first row of the ROW table as one TCst customer; szMsg receives either a
    ''' success line or whatever the batch returned instead of an id.
    ''' </summary>
    Private Function SaveCustomer(ByVal ds As DataSet, ByRef szMsg As String) As Boolean
        SaveCustomer = False

        Dim szTspID As Object
        Dim szField As String = ""
        Dim szValue As String = ""
        Dim setValue As String = ""
        Dim szSQLString As String = ""

        ' mdWait(True) is matched by mdWait(False) on both the failure and success exits.
        mdWait(True)

        szSQLString &= " declare @dbid int " & vbNewLine
        szSQLString &= " declare @cstid int " & vbNewLine
        szSQLString &= " declare @Count int " & vbNewLine
        szSQLString &= " declare @docUserNameid int " & vbNewLine
        szSQLString &= " declare @docPrefixDebtor nvarchar(10) " & vbNewLine
        szSQLString &= " declare @DebtorCode nvarchar(20) " & vbNewLine

        ' mdSQLMkStr is applied to the CODE value before it is embedded in the quoted SQL literal.
        szSQLString &= " select @Count=(Select count(*) From TCst Where cstDebtorCode='" & mdSQLMkStr(ds.Tables("ROW")(0)("CODE")) & "') " & vbNewLine
        ' If the debtor code already exists, the batch selects the localized message and stops
        ' before the transaction starts, so that text comes back in place of an id.
        szSQLString &= " if @Count>0 BEGIN select N'" & mdSQLMkStr(ds.Tables("ROW")(0)("CODE") & mdGetLangString("Global", "DebtorCodeAlreadyExist", "")) & "' RETURN END " & vbNewLine

        ' The new id is one past the highest cstid within the current branch only; with a maximum
        ' of 41 it becomes 42, and with no rows ISNULL gives 0 so it becomes 1.
        szSQLString &= " select @cstid=(ISNULL((Select max(cstid) From TCst where bchid=" & gnBchid & "),0)) " & vbNewLine
        szSQLString &= " select @cstid=@cstid + 1 " & vbNewLine

        szSQLString &= " begin transaction " & vbNewLine

        mdDBInstString(szField, szValue, "cstDispName", Trim(ds.Tables("ROW")(0)("COMPANYNAME")), setValue, False)
        mdDBInstString(szField, szValue, "cstName", Trim(ds.Tables("ROW")(0)("COMPANYNAME")), setValue, False)
        mdDBInstString(szField, szValue, "cstDebtorCode", Trim(ds.Tables("ROW")(0)("CODE")), setValue, False)
        mdDBInstString(szField, szValue, "cstActive", 1, setValue, False)

        mdDBInstString(szField, szValue, "cstIC", "", setValue, False)
        mdDBInstString(szField, szValue, "cstMale", 1, setValue, False)

        ' An empty ROWsdsBranch table is added when the file has none, so every Columns.Contains
        ' check below is False and blank values are used; when a column does exist, row 0 must be
        ' present.
        If Not ds.Tables.Contains("ROWsdsBranch") Then ds.Tables.Add("ROWsdsBranch")
        If ds.Tables("ROWsdsBranch").Columns.Contains("FAX1") Then
            mdDBInstString(szField, szValue, "cstSMS", Trim(ds.Tables("ROWsdsBranch")(0)("FAX1")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstSMS", "", setValue, False)
        End If

        If ds.Tables("ROWsdsBranch").Columns.Contains("PHONE1") Then
            mdDBInstString(szField, szValue, "cstTel", Trim(ds.Tables("ROWsdsBranch")(0)("PHONE1")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstTel", "", setValue, False)
        End If

        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS1") Then
            mdDBInstString(szField, szValue, "cstAddr1", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS1")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstAddr1", "", setValue, False)
        End If

        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS2") Then
            mdDBInstString(szField, szValue, "cstAddr2", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS2")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstAddr2", "", setValue, False)
        End If

        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS3") Then
            mdDBInstString(szField, szValue, "cstAddr3", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS3")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstAddr3", "", setValue, False)
        End If

        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS4") Then
            mdDBInstString(szField, szValue, "cstAddr4", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS4")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstAddr4", "", setValue, False)
        End If

        If ds.Tables("ROWsdsBranch").Columns.Contains("EMAIL") Then
            mdDBInstString(szField, szValue, "cstEmail", Trim(ds.Tables("ROWsdsBranch")(0)("EMAIL")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstEmail", "", setValue, False)
        End If

        mdDBInstString(szField, szValue, "cstAddr5", "", setValue, False)
        mdDBInstString(szField, szValue, "cstAddr6", "", setValue, False)
        mdDBInstString(szField, szValue, "cstAddr7", "", setValue, False)
        mdDBInstString(szField, szValue, "cstCitizen", "", setValue, False)
        mdDBInstString(szField, szValue, "cstRace", "", setValue, False)
        mdDBInstString(szField, szValue, "cstPriceGroup", 0, setValue, False)
        mdDBInstString(szField, szValue, "cstRfidSerial", "", setValue, False)


        ' The calls passing True carry SQL expressions such as null, @cstid and GetDate() rather
        ' than literal text values.
        mdDBInstString(szField, szValue, "cstBirthday", "null", setValue, True)
        mdDBInstString(szField, szValue, "cstCardNum", "", setValue, False)

        mdDBInstString(szField, szValue, "cstid", "@cstid", setValue, True)
        mdDBInstString(szField, szValue, "cstCreatedUser", glUsrName, setValue, False)
        mdDBInstString(szField, szValue, "cstDateCreated", "GetDate()", setValue, True)
        mdDBInstString(szField, szValue, "cstLastModifiedDate", "GetDate()", setValue, True)
        mdDBInstString(szField, szValue, "cstLastModifiedUser", glUsrName, setValue, False)

        If ds.Tables("ROW").Columns.Contains("REMARK") Then
            mdDBInstString(szField, szValue, "cstMemo", Trim(ds.Tables("ROW")(0)("REMARK")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstMemo", "", setValue, False)
        End If

        If ds.Tables("ROW").Columns.Contains("REGISTERNO") Then
            mdDBInstString(szField, szValue, "cstCmpRegNo", Trim(ds.Tables("ROW")(0)("REGISTERNO")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstCmpRegNo", "", setValue, False)
        End If

        If ds.Tables("ROW").Columns.Contains("GSTNO") Then
            mdDBInstString(szField, szValue, "cstGSTNo", Trim(ds.Tables("ROW")(0)("GSTNO")), setValue, False)
        Else
            mdDBInstString(szField, szValue, "cstGSTNo", "", setValue, False)
        End If


        ' The bitwise And tests the CustomerCentralized flag within gModuleType; only with branch
        ' 9999 and that flag set is the customer copied to several branches.
        If gnBchid = 9999 AndAlso (gModuleType And enumModuleType.CustomerCentralized) Then
            Dim szTempString As String
            Dim szTempValue As String
            For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                ' szField and szValue are copied each pass so one branch's bchid is not carried
                ' into the next insert; with three rows in _dtGrpEdit, three rows sharing @cstid
                ' are inserted.
                szTempString = szField
                szTempValue = szValue

                mdDBInstString(szTempString, szTempValue, "bchid", _dtGrpEdit.Rows(i)("bchid"), "|", False)
                mdSQLTransInsert(szSQLString, "TCst", szTempString, szTempValue)
            Next
            mdDBUpdateChangeTable(szSQLString, "TCst", "")
        Else
            mdDBInstString(szField, szValue, "bchid", gnBchid, setValue, False)
            mdSQLTransInsert(szSQLString, "TCst", szField, szValue)
        End If

        szSQLString &= " COMMIT TRANSACTION " & vbNewLine
        ' The final select returns the new id, which is what mdSQLTransEndRet hands back on
        ' success.
        szSQLString &= " Select @cstid " & vbNewLine

        szTspID = mdSQLTransEndRet(szSQLString, False)

        ' Only an Integer result counts as success; any other value, such as the duplicate-code
        ' message, becomes szMsg and the function returns False.
        If TypeOf (szTspID) Is Integer Then
            szMsg = ds.Tables("ROW")(0)("COMPANYNAME") & " \ " & ds.Tables("ROW")(0)("CODE") & " - Record Added"
        Else
            szMsg = szTspID
            mdWait(False)
            Exit Function
        End If

        SaveCustomer = True
        mdWait(False)
    End Function

#End Region

End Class

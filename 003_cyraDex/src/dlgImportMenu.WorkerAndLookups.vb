' Runs either an export of menu and stock items to an Excel workbook or an import from one,
' depending on _bIsExport. Load checks the database version and reads TBchInfo to fill the
' group-edit controls and _dtGrpEdit, whose rows later set which bchid values new lookup rows are
' inserted under. A browse click stores the file name and import options in fields, locks controls
' and starts BackgroundWorker1. DoWork exports, or takes each worksheet through import, verify and
' save, reporting through AddMsg_CallBack; RunWorkerCompleted unlocks the controls. The Get…ID
' functions return an existing id by name, or insert a row whose id is one above the current
' maximum and return it.
Partial Public Class dlgImportMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the caption by mode, runs the version check, then shows or hides group and import-only
    ''' controls; if the check fails the application exits before any control setup runs.
    ''' </summary>
    Private Sub dlgImportMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _bIsExport Then
            Me.Text = "Export Menu And Stock Item"
        Else
            Me.Text = "Import Menu"
        End If

        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(dlgImportMenu))

        ' The current _nMaxRcpName is passed as the second argument in text form, and the result
        ' goes back through CInt, so the registry value must be numeric text.
        _nMaxRcpName = CInt(mdRegistry.mdRegGetLocalMachineString("ItemNameLen", CStr(_nMaxRcpName)))

        Dim szSQL As String
        Dim dtStaff As New DataTable
        Dim bExit As Boolean = False
        If gnBchid = 9999 Then
            '9999
            szSQL = String.Format(My.Resources.SQL_UPDATE_REQ, 1468)

        Else
            '9998
            szSQL = String.Format(My.Resources.SQL_UPDATE_REQ, 1468)

        End If

        ' The check passes only when the query runs and the first column of the first row equals
        ' 0; a failed query, an empty result or any other value ends the application.
        If Not mdSqlComm.mdSQLFillData(szSQL, dtStaff, True, Nothing) Then
            bExit = True
        ElseIf dtStaff.Rows.Count = 0 OrElse dtStaff(0)(0) <> 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "VersionNotMatchPleaseUpdatedVersionFirst", ""), MsgBoxStyle.Exclamation)
            bExit = True
        End If

        If bExit Then
            ' Exit Sub keeps the rest of Load from running while the application shuts down.
            Application.Exit()
            Exit Sub
        End If

        If _bIsExport Then 'export
            btBrowser.Text = mdTools.mdGetLangString("Global", "ExportTo", "")
            'Query Grp Edit
            If gnBchid = 9999 Then
                ' Two result sets: table 0 holds every bchinfoid, aliased as bchid, for the
                ' current gnBchid; table 1 holds the distinct group names shown in the picker.
                szSQL = " SELECT bchinfoid as bchid, bchinfoGroupEditName from TBchInfo" _
                                    & " WHERE bchid=" & gnBchid _
                                    & " ORDER BY bchinfoid desc; " _
                                    & " SELECT DISTINCT bchinfoGroupEditName from TBchInfo" _
                                    & " WHERE bchid=" & gnBchid _
                                    & " ORDER BY bchinfoGroupEditName; "
                Dim dsData As New DataSet
                mdSqlComm.mdSQLFillData(szSQL, dsData, False, Nothing)
                ' Copy gives _dtGrpEdit its own table apart from dsData; the lookup functions loop
                ' over it and insert one row per bchid when gnBchid is 9999.
                _dtGrpEdit = dsData.Tables(0).Copy

                For nLoop As Integer = 0 To dsData.Tables(1).Rows.Count - 1
                    Dim szGrpEditName As String = dsData.Tables(1)(nLoop)("bchinfoGroupEditName")
                    Me.cbGrpEdit.Properties.Items.Add(szGrpEditName)
                Next

                ' The group combo is shown only for two or more distinct names; for example HQ and
                ' ALL make it visible, while a single name hides it and clears _bIsMultiGroup.
                If dsData.Tables(1).Rows.Count > 1 Then
                    _bIsMultiGroup = True
                    Me.lbGrpEdit.Visible = True
                    Me.cbGrpEdit.Visible = True
                Else
                    _bIsMultiGroup = False
                    Me.lbGrpEdit.Visible = False
                    Me.cbGrpEdit.Visible = False
                End If
            Else
                Me.lbGrpEdit.Visible = False
                Me.cbGrpEdit.Visible = False
            End If

            ' Export has no use for the duplicate-name, delete, UOM and code-numbering options, so
            ' they and the group list panel are hidden.
            Me.ckCanDupName.Visible = False
            Me.ckDeleteData.Visible = False
            Me.ckUOM.Visible = False
            Me.Label1.Visible = False
            Me.txtPrefixCode.Visible = False
            Me.Label2.Visible = False
            Me.txtCodeNum.Visible = False
            Me.SplitContainer1.Panel1Collapsed = True
        Else 'import
            btBrowser.Text = mdTools.mdGetLangString("Global", "Browe...", "")
            If gnBchid = 9999 Then
                szSQL = " SELECT bchinfoid as bchid, bchinfoGroupEditName from TBchInfo" _
                                    & " WHERE bchid=" & gnBchid _
                                    & " ORDER BY bchinfoid desc; " _
                                    & " SELECT DISTINCT bchinfoGroupEditName from TBchInfo" _
                                    & " WHERE bchid=" & gnBchid _
                                    & " ORDER BY bchinfoGroupEditName; "
                Dim dsData As New DataSet
                mdSqlComm.mdSQLFillData(szSQL, dsData, False, Nothing)
                _dtGrpEdit = dsData.Tables(0).Copy

                For nLoop As Integer = 0 To dsData.Tables(1).Rows.Count - 1
                    Dim szGrpEditName As String = dsData.Tables(1)(nLoop)("bchinfoGroupEditName")
                    ' HQ and ALL start checked in the import group list; every other name starts
                    ' unchecked.
                    If szGrpEditName = "HQ" OrElse szGrpEditName = "ALL" Then
                        Me.lstGrpEdit.Items.Add(szGrpEditName, CheckState.Checked, False)
                    Else
                        Me.lstGrpEdit.Items.Add(szGrpEditName, False)
                    End If
                Next

                ' With zero or one name the group panel is collapsed and _bIsMultiGroup keeps
                ' whatever value it already had.
                If dsData.Tables(1).Rows.Count > 1 Then
                    _bIsMultiGroup = True
                Else
                    Me.SplitContainer1.Panel1Collapsed = True
                End If
            Else
                Me.SplitContainer1.Panel1Collapsed = True
            End If

            Me.lbGrpEdit.Visible = False
            Me.cbGrpEdit.Visible = False
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' OK does nothing while the worker runs, so the dialog cannot close mid-run.
        If BackgroundWorker1.IsBusy() Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowser.Click
        Dim ofdBrowser As OpenFileDialog
        Dim sfdBrowser As SaveFileDialog

        ' Clears any stop request left from an earlier run so the new run is not ended at its
        ' first check.
        _bStop = False

        If _bIsExport Then 'export
            sfdBrowser = New SaveFileDialog
            With sfdBrowser
                .RestoreDirectory = True
                .AddExtension = True
                .DefaultExt = "xlsx"
                .FileName = "Menu And Stock Item"
                .Filter = "*.xlsx|*.xlsx"
            End With

            If sfdBrowser.ShowDialog() = DialogResult.OK Then
                _szFileName = sfdBrowser.FileName
                'Clr price index var
                _nPriceMaxIndex = 0
                _nPropMaxIndex = 0
                'Lock Form
                btBrowser.Enabled = False
                ' In export only the browse button is locked; RunWorkerCompleted re-enables it
                ' along with the rest.
                BackgroundWorker1.RunWorkerAsync()
            End If
        Else 'import
            ofdBrowser = New OpenFileDialog
            With ofdBrowser
                .RestoreDirectory = True
                .AddExtension = True
                .DefaultExt = "xlsx"
                .FileName = ""
                .Filter = "*.xlsx|*.xlsx"
            End With

            If ofdBrowser.ShowDialog() = DialogResult.OK Then
                'Lock Form
                btBrowser.Enabled = False
                OK_Button.Enabled = False
                txtPrefixCode.Enabled = False
                txtCodeNum.Enabled = False
                ckCanDupName.Enabled = False

                _szFileName = ofdBrowser.FileName
                _bCanDupName = ckCanDupName.Checked
                ' _nCodeNum is the numeric value of the text, while _nCodeNumLen is its raw
                ' character count, which sets the width of generated codes.
                _nCodeNum = CInt(mdUtil.mdVal(txtCodeNum.Text))
                _nCodeNumLen = txtCodeNum.Text.Length
                ' An empty box passes, but one to four characters are rejected; for example "1234"
                ' gives length 4 and the form unlocks without starting, while "00001" gives length
                ' 5 and is accepted.
                If _nCodeNumLen > 0 And _nCodeNumLen < 5 Then
                    MsgBox(mdTools.mdGetLangString("Global", "ItemCodeNumberMustMoreThen5Charector", ""), MsgBoxStyle.Exclamation)
                    'UnLock Form
                    btBrowser.Enabled = True
                    OK_Button.Enabled = True
                    txtPrefixCode.Enabled = True
                    txtCodeNum.Enabled = True
                    ckCanDupName.Enabled = True
                    Exit Sub
                End If
                _szPrefixCodeNum = txtPrefixCode.Text
                ' The merchant warning appears only when gszSyncMchtCode is set; any answer other
                ' than No starts the worker, and an empty code starts it at once.
                If String.IsNullOrEmpty(gszSyncMchtCode) OrElse MsgBox($"Warning!!! You are import menu into merchant : {gszSyncMchtCode}. Do you wish to continue? ", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) <> MsgBoxResult.No Then
                    BackgroundWorker1.RunWorkerAsync()
                Else
                    'UnLock Form
                    btBrowser.Enabled = True
                    OK_Button.Enabled = True
                    txtPrefixCode.Enabled = True
                    txtCodeNum.Enabled = True
                    ckCanDupName.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the per-sheet row buffer and column tracking so the next worksheet is read from a
    ''' clean state.
    ''' </summary>
    Private Sub ClrBuffer()
        _lstRow.Clear()
        _lstEmptyCol.Clear()
        _nLastCol = 0
    End Sub

    ''' <summary>
    ''' Lets the worker thread post messages; Invoke waits until the text box is updated on the UI
    ''' thread, and the message is dropped once the form is disposed.
    ''' </summary>
    Public Sub AddMsg_CallBack(ByVal data As String)
        If Me.IsDisposed = False Then
            If Me.InvokeRequired Then
                Dim d As New DoStuffDelegate(AddressOf AddMsg_CallBack)
                Me.Invoke(d, New Object() {data})
            Else
                Call AddMsg(data)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Newest message goes on top, with earlier ones below it.
    ''' </summary>
    Private Sub AddMsg(ByVal szMsg As String)
        If txtMsg.Text = "" Then
            txtMsg.Text = szMsg
        Else
            txtMsg.Text = szMsg & vbCrLf & txtMsg.Text
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread once DoWork ends by any path, and unlocks every control either browse
    ''' path may have locked.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        'UnLock Form
        btBrowser.Enabled = True
        OK_Button.Enabled = True
        txtPrefixCode.Enabled = True
        txtCodeNum.Enabled = True
        ckCanDupName.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on the worker thread; the file name is taken from the field set by btBrowser_Click
    ''' before the worker was started.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim szFileName As String
        Dim lsWorkSheets() As String
        Dim nInd As Integer

        szFileName = _szFileName
        Call AddMsg_CallBack("Start")
        If _bIsExport Then
            Call DoExportItem()
        Else
            lsWorkSheets = GetAllWorkSheetName(szFileName)

            'Process Delete Data
            Dim bDelete As Boolean
            ' Read once; set to False after first use so ClearData runs at most once per run,
            ' after the first sheet imports and before anything is saved.
            bDelete = ckDeleteData.Checked

            For nInd = 0 To lsWorkSheets.Length - 1
                ' Worksheets whose names begin with "rem " are skipped entirely and never
                ' imported.
                If Not lsWorkSheets(nInd).StartsWith("rem ") Then
                    _szWorkSheet = lsWorkSheets(nInd)

                    Call AddMsg_CallBack(CStr(nInd + 1) & " -EXCEL- " & lsWorkSheets(nInd))

                    ' On a failed import the user picks whether to go on when sheets remain; OK
                    ' skips saving this sheet, and a failure on the last sheet ends the loop.
                    If ImportExcelSheet(szFileName, lsWorkSheets(nInd)) = False Then
                        If nInd < lsWorkSheets.Length - 1 Then
                            If MsgBox(mdTools.mdGetLangString("Global", "DoYouWantToContinueToNextSheet", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                Continue For
                            Else
                                Exit For
                            End If
                        Else
                            Exit For
                        End If
                    End If

                    ' The stop flag is checked after import and again after saving, so a stop
                    ' takes effect at sheet boundaries.
                    If _bStop Then
                        Exit For
                    End If

                    If bDelete Then
                        bDelete = False
                        ' If clearing fails the run ends before any sheet is saved.
                        If dlgDBManage.ClearData() = False Then
                            Call AddMsg_CallBack(" -DELETE DATE- : Failed")
                            Exit For
                        End If
                    End If

                    Call AddMsg_CallBack(CStr(nInd + 1) & " -SAVE- " & lsWorkSheets(nInd))

                    ' _bStore picks the stock path or the menu path; a failed verify ends the
                    ' whole run, and ClrBuffer runs only after a save.
                    If _bStore Then
                        If VerifyStoItem() Then
                            Call AddMsg_CallBack(" -SAVING- " & lsWorkSheets(nInd))
                            Call SaveStoItem()
                            Call ClrBuffer()
                        Else
                            Call AddMsg_CallBack(" -EXIT- " & lsWorkSheets(nInd))
                            Exit For
                        End If
                    Else
                        If VerifyMnItem() Then
                            Call AddMsg_CallBack(" -SAVING- " & lsWorkSheets(nInd))
                            Call SaveMnItem()
                            Call ClrBuffer()
                        Else
                            Call AddMsg_CallBack(" -EXIT- " & lsWorkSheets(nInd))
                            Exit For
                        End If
                    End If

                    If _bStop Then
                        Exit For
                    End If
                End If
            Next
        End If
        Call AddMsg_CallBack("Finish - END")
    End Sub

    ''' <summary>
    ''' Finds the stock category by kitchen id and name; if none exists, inserts it and returns the
    ''' new id, or 0 when the insert batch does not return an integer.
    ''' </summary>
    Public Function GetStoCatID(ByVal szCat As String, ByVal ktnid As Integer, ByVal szColor As String) As Integer
        Dim SQL As String
        Dim dtCat As New DataTable

        SQL = " Select stoitmCatid from TStoItmCat" _
                & " where ktnid=" & ktnid _
                & " and stoitmCatName=N'" & mdDBUtil.mdSQLMkStr(szCat) & "'"

        mdSqlComm.mdSQLFillData(SQL, dtCat, False, Nothing)

        If dtCat.Rows.Count = 0 Then

            'Insert New Category
            Dim szColumns As String = ""
            Dim szValues As String = ""
            Dim szTransSQL As String = ""


            szTransSQL &= " declare @Count int " & vbCrLf
            szTransSQL &= " declare @id int " & vbCrLf
            szTransSQL &= " declare @stoitmCatIndex int " & vbCrLf
            ' The id and index are each computed as max plus one before the transaction; for
            ' example a highest stoitmCatid of 41 gives 42, and an empty table gives 1. Every row
            ' inserted in this batch shares that id and index.
            szTransSQL &= " select @id=(ISNULL((Select max(stoitmCatid) From TStoItmCat),0)) " & vbCrLf
            szTransSQL &= " select @id=@id + 1 " & vbCrLf
            szTransSQL &= " select @stoitmCatIndex=(ISNULL((Select max(stoitmCatIndex) From TStoItmCat),0)) " & vbCrLf
            szTransSQL &= " select @stoitmCatIndex=@stoitmCatIndex + 1 " & vbCrLf
            szTransSQL &= " begin transaction " & vbCrLf

            mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatIndex", "@stoitmCatIndex", "|", True)
            mdDBUtil.mdDBInstString(szColumns, szValues, "ktnid", ktnid, "|", False)
            mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatName", szCat, "|", False)
            mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatDesp", szCat, "|", False)

            ' An empty color, or one above the last gaBackColor index, stores 0 for both colors;
            ' otherwise the number indexes gaBackColor and gaForeColor, so "3" picks entry 3 of
            ' each.
            If szColor = "" OrElse mdUtil.mdVal(szColor) > gaBackColor.Length - 1 Then
                mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatBackColor", 0, "|", False)
                mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatForeColor", 0, "|", False)
            Else
                mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatBackColor", gaBackColor(CInt(mdUtil.mdVal(szColor))), "|", False)
                mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatForeColor", gaForeColor(CInt(mdUtil.mdVal(szColor))), "|", False)
            End If

            mdDBUtil.mdDBInstString(szColumns, szValues, "stoitmCatid", "@id", "|", True)

            ' When gnBchid is 9999 one row is inserted per _dtGrpEdit row with that row's bchid;
            ' the column and value strings are copied each pass so bchid is not appended twice.
            ' Otherwise a single row uses _bchid.
            If gnBchid = 9999 Then
                '9999
                For nLoop As Integer = 0 To _dtGrpEdit.Rows.Count - 1 Step 1
                    Dim szBchColumns As String = szColumns
                    Dim szBchValues As String = szValues
                    mdDBUtil.mdDBInstString(szBchColumns, szBchValues, "bchid", _dtGrpEdit(nLoop)("bchid"), "|", False)
                    mdSqlTSql.mdSQLTransInsert(szTransSQL, "TStoItmCat", szBchColumns, szBchValues)
                Next
            Else
                '9998
                mdDBUtil.mdDBInstString(szColumns, szValues, "bchid", _bchid, "|", False)
                mdSqlTSql.mdSQLTransInsert(szTransSQL, "TStoItmCat", szColumns, szValues)
            End If

            szTransSQL &= " COMMIT TRANSACTION " & vbCrLf
            szTransSQL &= " select @id " & vbCrLf
            Dim varRet As Object
            varRet = mdSqlComm.mdSQLTransEndRet(szTransSQL, False)

            ' Only an integer result counts as success; anything else is shown as a message and 0
            ' is returned, so callers get 0 when the insert fails.
            If TypeOf varRet Is Integer Then
                Return CInt(varRet)
            Else
                MsgBox(varRet, MsgBoxStyle.Exclamation)
                Return 0
            End If
        Else
            'Return Cat ID
            Return dtCat.Rows(0)(0)
        End If
    End Function

    ''' <summary>
    ''' Finds a unit of measure by name alone, with the same insert-if-missing pattern as
    ''' GetStoCatID but with no kitchen or color columns.
    ''' </summary>
    Public Function GetStoUnitID(ByVal szUnitName As String) As Integer

        Dim SQL As String
        Dim dtUnit As New DataTable

        SQL = " Select unitID from TUnit" _
              & " where unitName=N'" & mdDBUtil.mdSQLMkStr(szUnitName) & "'"

        mdSqlComm.mdSQLFillData(SQL, dtUnit, False, Nothing)

        If dtUnit.Rows.Count = 0 Then
            'Insert New UOM
            Dim szColumns As String
            Dim szValues As String
            Dim szTransSQL As String

            szColumns = ""
            szValues = ""
            szTransSQL = ""


            szTransSQL = szTransSQL & " declare @Count int " & vbCrLf
            szTransSQL = szTransSQL & " declare @id int " & vbCrLf
            szTransSQL = szTransSQL & " declare @unitIndex int " & vbCrLf
            ' unitID and unitIndex are each one above their current maximum, taken before the
            ' transaction starts.
            szTransSQL = szTransSQL & " select @id=(ISNULL((Select max(unitID) From TUnit),0)) " & vbCrLf
            szTransSQL = szTransSQL & " select @id=@id + 1 " & vbCrLf
            szTransSQL = szTransSQL & " select @unitIndex=(ISNULL((Select max(unitIndex) From TUnit),0)) " & vbCrLf
            szTransSQL = szTransSQL & " select @unitIndex=@unitIndex + 1 " & vbCrLf
            szTransSQL = szTransSQL & " begin transaction " & vbCrLf

            mdDBUtil.mdDBInstString(szColumns, szValues, "unitIndex", "@unitIndex", "|", True)
            mdDBUtil.mdDBInstString(szColumns, szValues, "unitName", szUnitName, "|", False)
            mdDBUtil.mdDBInstString(szColumns, szValues, "unitID", "@id", "|", True)

            If gnBchid = 9999 Then
                '9999
                For nLoop As Integer = 0 To _dtGrpEdit.Rows.Count - 1 Step 1
                    Dim szBchColumns As String = szColumns
                    Dim szBchValues As String = szValues
                    mdDBUtil.mdDBInstString(szBchColumns, szBchValues, "bchid", _dtGrpEdit(nLoop)("bchid"), "|", False)
                    mdSqlTSql.mdSQLTransInsert(szTransSQL, "TUnit", szBchColumns, szBchValues)
                Next
            Else
                '9998
                mdDBUtil.mdDBInstString(szColumns, szValues, "bchid", _bchid, "|", False)
                mdSqlTSql.mdSQLTransInsert(szTransSQL, "TUnit", szColumns, szValues)
            End If

            szTransSQL = szTransSQL & " COMMIT TRANSACTION " & vbCrLf
            szTransSQL = szTransSQL & " select @id " & vbCrLf
            Dim varRet As Object
            varRet = mdSqlComm.mdSQLTransEndRet(szTransSQL, False)

            If TypeOf varRet Is Integer Then
                Return CInt(varRet)
            Else
                MsgBox(varRet, MsgBoxStyle.Exclamation)
                Return 0
            End If
        Else
            'Return Unit ID
            Return dtUnit.Rows(0)(0)
        End If
    End Function

    ''' <summary>
    ''' Finds an item group by name; a missing group is inserted with its name also used as the
    ''' description.
    ''' </summary>
    Public Function GetStoGrpID(ByVal szGrp As String) As Integer
        Dim SQL As String
        Dim dtGrp As New DataTable

        SQL = " Select itmgrpid from TItmGrp" _
                & " where itmgrpName=N'" & mdDBUtil.mdSQLMkStr(szGrp) & "'"

        mdSqlComm.mdSQLFillData(SQL, dtGrp, False, Nothing)

        If dtGrp.Rows.Count = 0 Then

            'Insert New Group
            Dim szColumns As String = ""
            Dim szValues As String = ""
            Dim szTransSQL As String = ""


            szTransSQL &= " declare @Count int " & vbCrLf
            szTransSQL &= " declare @id int " & vbCrLf
            ' Only the id is derived here, as max itmgrpid plus one.
            szTransSQL &= " select @id=(ISNULL((Select max(itmgrpid) From TItmGrp),0)) " & vbCrLf
            szTransSQL &= " select @id=@id + 1 " & vbCrLf
            szTransSQL &= " begin transaction " & vbCrLf

            mdDBUtil.mdDBInstString(szColumns, szValues, "itmgrpName", szGrp, "|", False)
            mdDBUtil.mdDBInstString(szColumns, szValues, "itmgrpDesp", szGrp, "|", False)
            mdDBUtil.mdDBInstString(szColumns, szValues, "itmgrpid", "@id", "|", True)

            If gnBchid = 9999 Then
                '9999
                For nLoop As Integer = 0 To _dtGrpEdit.Rows.Count - 1 Step 1
                    Dim szBchColumns As String = szColumns
                    Dim szBchValues As String = szValues
                    mdDBUtil.mdDBInstString(szBchColumns, szBchValues, "bchid", _dtGrpEdit(nLoop)("bchid"), "|", False)
                    mdSqlTSql.mdSQLTransInsert(szTransSQL, "TItmGrp", szBchColumns, szBchValues)
                Next
            Else
                '9998
                mdDBUtil.mdDBInstString(szColumns, szValues, "bchid", _bchid, "|", False)
                mdSqlTSql.mdSQLTransInsert(szTransSQL, "TItmGrp", szColumns, szValues)
            End If

            szTransSQL &= " COMMIT TRANSACTION " & vbCrLf
            szTransSQL &= " select @id " & vbCrLf
            Dim varRet As Object
            varRet = mdSqlComm.mdSQLTransEndRet(szTransSQL, False)

            If TypeOf varRet Is Integer Then
                Return CInt(varRet)
            Else
                MsgBox(varRet, MsgBoxStyle.Exclamation)
                Return 0
            End If
        Else
            'Return Group ID
            Return dtGrp.Rows(0)(0)
        End If
    End Function
    ''' <summary>
    ''' Finds an item type by name, inserting it under the next itmtypeid when missing.
    ''' </summary>
    Public Function GetStoTypeID(ByVal szType As String) As Integer
        Dim SQL As String
        Dim dtGrp As New DataTable

        SQL = " Select itmtypeid from TItmType" _
                & " where itmtypeName=N'" & mdDBUtil.mdSQLMkStr(szType) & "'"

        mdSqlComm.mdSQLFillData(SQL, dtGrp, False, Nothing)

        If dtGrp.Rows.Count = 0 Then

            'Insert New Type
            Dim szColumns As String = ""
            Dim szValues As String = ""
            Dim szTransSQL As String = ""


            szTransSQL &= " declare @Count int " & vbCrLf
            szTransSQL &= " declare @id int " & vbCrLf
            szTransSQL &= " select @id=(ISNULL((Select max(itmtypeid) From TItmType),0)) " & vbCrLf
            szTransSQL &= " select @id=@id + 1 " & vbCrLf
            szTransSQL &= " begin transaction " & vbCrLf

            mdDBUtil.mdDBInstString(szColumns, szValues, "itmtypeName", szType, "|", False)
            mdDBUtil.mdDBInstString(szColumns, szValues, "itmtypeid", "@id", "|", True)

            If gnBchid = 9999 Then
                '9999
                For nLoop As Integer = 0 To _dtGrpEdit.Rows.Count - 1 Step 1
                    Dim szBchColumns As String = szColumns
                    Dim szBchValues As String = szValues
                    mdDBUtil.mdDBInstString(szBchColumns, szBchValues, "bchid", _dtGrpEdit(nLoop)("bchid"), "|", False)
                    mdSqlTSql.mdSQLTransInsert(szTransSQL, "TItmType", szBchColumns, szBchValues)
                Next
            Else
                '9998
                mdDBUtil.mdDBInstString(szColumns, szValues, "bchid", _bchid, "|", False)
                mdSqlTSql.mdSQLTransInsert(szTransSQL, "TItmType", szColumns, szValues)
            End If

            szTransSQL &= " COMMIT TRANSACTION " & vbCrLf
            szTransSQL &= " select @id " & vbCrLf
            Dim varRet As Object
            varRet = mdSqlComm.mdSQLTransEndRet(szTransSQL, False)

            ' A result that is not an integer is shown to the user and 0 is returned.
            If TypeOf varRet Is Integer Then
                Return CInt(varRet)
            Else
                MsgBox(varRet, MsgBoxStyle.Exclamation)
                Return 0
            End If
        Else
            'Return Type ID
            Return dtGrp.Rows(0)(0)
        End If
    End Function

    ''' <summary>
    ''' Lookup only: returns 0 when no account has this code for the given purchase flag, and never
    ''' inserts.
    ''' </summary>
    Public Function GetGSTAccID(ByVal szCode As String, ByVal bIsPurchase As Boolean) As Integer
        Dim SQL As String
        Dim dtAcc As New DataTable

        SQL = " Select gstaccid from TGSTAcc" _
                & " where gstaccCode=N'" & mdDBUtil.mdSQLMkStr(szCode) & "'" _
                & " and gstaccIsPurchaseCode=" & If(bIsPurchase, 1, 0)

        mdSqlComm.mdSQLFillData(SQL, dtAcc, False, Nothing)

        If dtAcc.Rows.Count = 0 Then
            Return 0
        Else
            'Return Acc ID
            Return dtAcc.Rows(0)(0)
        End If
    End Function

    ''' <summary>
    ''' The percent is joined into the SQL through its string form; Top 1 picks one row when several
    ''' active accounts share the rate, and no match returns the fixed id 3.
    ''' </summary>
    Public Function GetSSTAccID(ByVal szPercent As Decimal) As Integer
        Dim SQL As String
        Dim dtAcc As New DataTable

        SQL = " Select Top 1 sstaccid from TSSTAcc" _
                & " where sstaccPercent=" & szPercent _
                & " and sstaccActive=1"

        mdSqlComm.mdSQLFillData(SQL, dtAcc, False, Nothing)

        If dtAcc.Rows.Count = 0 Then
            Return 3 'No Service Tax
        Else
            'Return Acc ID
            Return dtAcc.Rows(0)(0)
        End If
    End Function

#Region "Export Item"

#End Region
End Class

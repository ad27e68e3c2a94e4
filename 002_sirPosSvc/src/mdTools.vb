Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Globalization
Imports System.ComponentModel
Imports System.Threading

Module mdTools

    ''' <summary>
    ''' Matches fMain's MDI children by caption (Text), not by Name, activates the first match and
    ''' returns True. With no children UBound is -1, the loop never runs, and False is returned.
    ''' </summary>
    Public Function mdActiveExistForm(ByVal szFormName As String) As Boolean
        Dim i As Integer

        mdActiveExistForm = False
        For i = 0 To UBound(fMain.MdiChildren)

            If fMain.MdiChildren(i).Text = szFormName Then
                fMain.MdiChildren(i).Activate()
                mdActiveExistForm = True
                Exit For
            End If
        Next
    End Function


    ''' <summary>
    ''' Same caption search without activating the form; returns Nothing when no child matches.
    ''' </summary>
    Public Function mdGetExistForm(ByVal szFormName As String) As Object
        Dim i As Integer

        mdGetExistForm = Nothing
        For i = 0 To UBound(fMain.MdiChildren)

            If fMain.MdiChildren(i).Text = szFormName Then
                mdGetExistForm = fMain.MdiChildren(i)
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Puts the two-digit year offset from 2000 before RefNo padded to four digits. For example,
    ''' year 2000+7 with RefNo 57 gives PO/070057, and a RefNo above 9999 simply adds digits.
    ''' </summary>
    Public Function mdPoRefFormat(ByVal RefNo As Long, ByVal dtDate As Date) As String
        Dim szYY As String

        szYY = Format(dtDate.Year - 2000, "00")
        szYY = szYY & Format(RefNo, "0000")
        mdPoRefFormat = "PO/" & szYY
    End Function

    Public Sub mdMsgRefresh()
        MsgBox("Item was change. Please do refresh to continue", vbExclamation)
    End Sub

    Public Sub mdMsgUnchange()
        MsgBox("Changing Fail. Please do refreshing to continue.", vbExclamation)
    End Sub

    Private Sub subShowErrMsg(szMsg As String)
        Dim lhWnd As Long = 0

        If Not fMain Is Nothing Then
            lhWnd = fMain.Handle.ToInt64
        End If
        MsgBox(szMsg, vbCritical, "BS: " & "Internet Connect Error!")

    End Sub

    Public Function mdGetDataTableDateFormat() As String
        mdGetDataTableDateFormat = mdUtil.mdGetDateFormat
    End Function

    ''' <summary>
    ''' Copies values between columns whose names match and leaves target columns missing from drRef
    ''' unchanged. A value that cannot be assigned, such as one of the wrong type or for a read-only
    ''' column, is skipped silently and the old value stays.
    ''' </summary>
    Public Sub mdDataTableRefreshRow(ByRef drRef As DataRow, ByRef drTarget As DataRow)
        Dim x As Integer, nRefColIndex As Integer

        For x = 0 To drTarget.Table.Columns.Count - 1

            For nRefColIndex = 0 To drRef.Table.Columns.Count - 1

                If drTarget.Table.Columns(x).ColumnName = drRef.Table.Columns(nRefColIndex).ColumnName Then
                    Try
                        drTarget.Item(x) = drRef.Item(nRefColIndex)
                    Catch ex As Exception

                    End Try
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds one new row to dtTarget per dtRef row, filling each target column from the dtRef column
    ''' of the same name. When dtRef lacks that column, the error is swallowed and the column keeps
    ''' its default.
    ''' </summary>
    Public Sub mdDataTableAddRow(ByRef dtRef As DataTable, ByRef dtTarget As DataTable)
        Dim y As Integer, drTemp As DataRow, x As Integer
        For y = 0 To dtRef.Rows.Count - 1
            drTemp = dtTarget.NewRow
            For x = 0 To dtTarget.Columns.Count - 1
                Try
                    drTemp.Item(x) = dtRef(y).Item(dtTarget.Columns(x).ColumnName)
                Catch ex As Exception

                End Try
            Next
            dtTarget.Rows.Add(drTemp)
        Next
    End Sub
    ''' <summary>
    ''' Matches dtRef rows to dtTarget rows on szRefCol and refreshes each match through
    ''' mdDataTableRefreshRow. Without bAllTbl it stops at the first dtRef row that matches, and
    ''' only if none matched does bAdd append all of dtRef. With bAllTbl every dtRef row is checked
    ''' and only unmatched rows are appended, so ids {1,2} against target {1} refresh row 1 and add
    ''' row 2.
    ''' </summary>
    Public Sub mdDataTableRefresh(ByRef dtRef As DataTable, ByRef dtTarget As DataTable, _
                            ByVal szRefCol As String, ByVal bAdd As Boolean, Optional ByVal bAllTbl As Boolean = False)
        Dim y As Integer, x As Integer, bFound As Boolean
        ' dtNew has dtRef's columns but no rows, and collects the unmatched rows in bAllTbl mode.
        Dim dtNew As DataTable = dtRef.Clone()

        bFound = False
        For y = 0 To dtRef.Rows.Count - 1
            For x = 0 To dtTarget.Rows.Count - 1
                ' Deleted target rows are skipped because reading their current values throws.
                If dtTarget.Rows(x).RowState <> DataRowState.Deleted AndAlso _
                    dtRef.Rows(y).Item(szRefCol) = dtTarget.Rows(x).Item(szRefCol) Then
                    mdDataTableRefreshRow(dtRef.Rows(y), dtTarget.Rows(x))
                    bFound = True
                    Exit For
                End If
            Next
            If bAllTbl Then
                ' keep scanning the remaining reference rows; a row not found is added alone
                If Not bFound Then dtNew.ImportRow(dtRef.Rows(y))
                bFound = False
            ElseIf bFound Then
                Exit For
            End If
        Next

        If bAllTbl Then
            If bAdd Then mdDataTableAddRow(dtNew, dtTarget)
        ElseIf Not bFound AndAlso bAdd Then
            mdDataTableAddRow(dtRef, dtTarget)
        End If

    End Sub

    ''' <summary>
    ''' RemoveAt drops the row from the table instead of marking it Deleted. Only the first match is
    ''' removed, and Exit For is needed because the loop bound was fixed before the removal shifted
    ''' the indexes.
    ''' </summary>
    Public Sub mdDataTableDeleteRow(ByRef dtTarget As DataTable, ByVal szRefCol As String, ByVal nID As Integer)
        Dim x As Integer
        For x = 0 To dtTarget.Rows.Count - 1
            If dtTarget.Rows(x).Item(szRefCol) = nID Then
                dtTarget.Rows.RemoveAt(x)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 when no row is selected and 1 after a delete. Before deleting, the current cell
    ''' moves to the first visible column of a neighbouring row (the next row, or the previous one
    ''' when the last row is removed). The row index is then used to delete from the bound DataView,
    ''' which relies on the grid listing the view's rows in the same order.
    ''' </summary>
    Public Function mdDeleteSelRow(ByVal dgLVRef As DataGridView) As Integer
        Dim y As Integer, x As Integer, nCol As Integer

        y = -1
        If dgLVRef.SelectedRows.Count = 0 Then
            Return 0
        Else
            ' Only the first selected cell decides the row, so a multi-row selection deletes a
            ' single row.
            x = dgLVRef.SelectedCells(0).ColumnIndex
            y = dgLVRef.SelectedCells(0).RowIndex
            For nCol = 0 To dgLVRef.ColumnCount - 1
                If dgLVRef.Columns(nCol).Visible = True Then
                    x = nCol
                    Exit For
                End If
            Next
            If dgLVRef.SelectedCells(0).RowIndex = 0 And dgLVRef.Rows.Count = 1 Then
                mdDeleteSelRow = -1
            ElseIf dgLVRef.SelectedCells(0).RowIndex = 0 And dgLVRef.Rows.Count > 1 Then
                mdDeleteSelRow = 0
                dgLVRef.CurrentCell = dgLVRef.Rows(1).Cells(x)
            ElseIf dgLVRef.SelectedCells(0).RowIndex = dgLVRef.Rows.Count - 1 Then
                mdDeleteSelRow = dgLVRef.Rows.Count - 2
                dgLVRef.CurrentCell = dgLVRef.Rows(dgLVRef.Rows.Count - 2).Cells(x)
            Else
                mdDeleteSelRow = y
                dgLVRef.CurrentCell = dgLVRef.Rows(y + 1).Cells(x)
            End If
            CType(dgLVRef.DataSource, DataView).Delete(y)
            ' AcceptChanges removes the row from the table for good, leaving no Deleted row
            ' behind.
            CType(dgLVRef.DataSource, DataView).Table.AcceptChanges()

            mdDeleteSelRow = 1
        End If

    End Function

    ''' <summary>
    ''' Reapplies the resources for FormType under the thread's current culture to f, its child
    ''' controls and its menu items.
    ''' </summary>
    Sub mdChgCulture(ByVal f As Control, FormType As System.Type)

        Dim cur_culture As New CultureInfo(Thread.CurrentThread.CurrentCulture.ToString)
        Dim frm_resources As New ComponentResourceManager(FormType)

        ApplyLocaleToControl(f, frm_resources, cur_culture)

    End Sub

    ''' <summary>
    ''' Reads Language from the registry, defaulting to en-US; any other stored value selects
    ''' zh-CHS. Only the calling thread's culture and UI culture change.
    ''' </summary>
    Sub mdSetCulture()
        Dim culture As CultureInfo

        If mdRegistry.mdRegGetString("Language", "en-US") = "en-US" Then
            culture = New CultureInfo("en-US")
        Else
            culture = New CultureInfo("zh-CHS")
        End If

        Thread.CurrentThread.CurrentCulture = culture
        Thread.CurrentThread.CurrentUICulture = culture

    End Sub

    ''' <summary>
    ''' Resources are looked up by each control's Name. A MenuStrip's items are not in its Controls
    ''' collection, so they are walked separately.
    ''' </summary>
    Private Sub ApplyLocaleToControl(ByVal ctl As Control, ByVal component_resource_manager As ComponentResourceManager, ByVal culture_info As CultureInfo)
        ' Localize this object.
        Dim ctl_menu As MenuStrip

        component_resource_manager.ApplyResources(ctl, ctl.Name, culture_info)

        If TypeOf (ctl) Is MenuStrip Then
            ' Localize the items contained in the menu.
            ctl_menu = CType(ctl, MenuStrip)
            For Each item As ToolStripMenuItem In ctl_menu.Items
                ApplyLocaleToToolStripItem(item, component_resource_manager, culture_info)
            Next item
        Else
            ' Localize the control's children.
            For Each child As Control In ctl.Controls
                ApplyLocaleToControl(child, component_resource_manager, culture_info)
            Next child
        End If
    End Sub

    ''' <summary>
    ''' Recurses into DropDownItems so nested submenus are localized too.
    ''' </summary>
    Private Sub ApplyLocaleToToolStripItem(ByVal item As ToolStripItem, ByVal component_resource_manager As ComponentResourceManager, ByVal culture_info As CultureInfo)
        ' Localize this item.
        Dim item_menu As ToolStripMenuItem
        component_resource_manager.ApplyResources(item, item.Name, culture_info)

        ' Localize this item's contained menu items if it's a menu.
        If TypeOf (item) Is ToolStripMenuItem Then
            item_menu = CType(item, ToolStripMenuItem)
            For Each sub_item As ToolStripItem In item_menu.DropDownItems
                ApplyLocaleToToolStripItem(sub_item, component_resource_manager, culture_info)
            Next sub_item
        End If
    End Sub

    ''' <summary>
    ''' Forces en-US for both cultures on the calling thread, replacing the language mdSetCulture
    ''' chose if this runs after it.
    ''' </summary>
    Public Sub mdSetRegional()

        Dim crntRegInfo As New CultureInfo("en-US")
        System.Threading.Thread.CurrentThread.CurrentCulture = crntRegInfo
        System.Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture

    End Sub

    ''' <summary>
    ''' One query fetches the server clock and the newest TTrnHdr creation time. If that transaction
    ''' time is later than the server clock, a message shows both times and False is returned. No
    ''' returned row also gives False, while an empty TTrnHdr (NULL) gives True.
    ''' </summary>
    Public Function mdVerifyTime() As Boolean
        Dim dbServerTime As Date, dbLastTime As Date
        Dim dtServerTime As New DataTable, szSQL As String

        szSQL = "select getdate(), " & _
                "(select top 1 trnhdrCreateDate from TTrnHdr order by trnhdrCreateDate desc) "
        mdSqlComm.mdSQLFillData(szSQL, dtServerTime)

        If dtServerTime.Rows.Count = 0 Then
            Return False
        End If
        If Not dtServerTime.Rows(0).Item(1) Is DBNull.Value Then
            dbServerTime = dtServerTime.Rows(0).Item(0)
            dbLastTime = dtServerTime.Rows(0).Item(1)
            If dbLastTime > dbServerTime Then
                MsgBox(String.Format(mdGetLangString("Global", "ServerTimeError0"), _
                                     dbServerTime.ToString(mdConst.gszDateTimeShortFormat), _
                                     dbLastTime.ToString(mdConst.gszDateTimeShortFormat)), _
                                     vbCritical)
                Return False
            End If
        End If
        Return True
    End Function

    '----------------------------------
    'For Phone No input limitation
    '----------------------------------
    Public Function mdPhoneString(szSch As String) As String
        ' Strips spaces and hyphens and turns ; and . into commas: 012-345 6789;0123.4 gives
        ' 0123456789,0123,4.
        Return szSch.Replace(" ", "").Replace(" ", "").Replace("-", "").Replace(";", ",").Replace(".", ",")
    End Function

    Public Function mdGetVersion() As String
        mdGetVersion = Assembly.GetExecutingAssembly().GetName.Version.ToString
    End Function

    ''' <summary>
    ''' Returns the first cell of the query held in the SQL_EXE_VERSION_REQ resource, or an empty
    ''' string when no row comes back.
    ''' </summary>
    Public Function mdGetExeVersion() As String
        Dim dt As New DataTable

        mdSQLFillData(My.Resources.SQL_EXE_VERSION_REQ, dt)
        If dt.Rows.Count > 0 Then
            mdGetExeVersion = dt.Rows(0).Item(0)
        Else
            mdGetExeVersion = ""
        End If
    End Function

    ''' <summary>
    ''' Same pattern for the database version, returning 0 when no row comes back.
    ''' </summary>
    Public Function mdGetDBVersion() As Integer
        Dim dt As New DataTable

        mdSQLFillData(My.Resources.SQL_DB_VERSION_REQ, dt)
        If dt.Rows.Count > 0 Then
            mdGetDBVersion = dt.Rows(0).Item(0)
        Else
            mdGetDBVersion = 0
        End If
    End Function

    Public Function mdFormSectionName(ByVal fForm As Form) As String
        mdFormSectionName = fForm.Name
    End Function

    ''' <summary>
    ''' A user control's section name is prefixed with its parent's name, so FormA and Grid1 give
    ''' FormA_Grid1, and the same control in two forms gets two sections.
    ''' </summary>
    Public Function mdFormSectionName(ByVal ctrlForm As UserControl, szParentName As String) As String
        mdFormSectionName = szParentName & "_" & ctrlForm.Name
    End Function

    ''' <summary>
    ''' Saves dt to an XML file or loads it back, returning True only when the file was written or
    ''' read. The schema is written too, so a load restores column types. Loading into a table that
    ''' already has rows asks first and clears those rows on Yes.
    ''' </summary>
    Public Function mdDataTableOpenSave(ByVal dt As DataTable, ByVal szDefaultFileName As String, _
                                        ByVal szFileExt As String, _
                                        ByVal bSave As Boolean) As Boolean
        Dim dlgTemp As FileDialog

        If bSave Then

            ' An empty table is refused before any dialog opens.
            If dt.Rows.Count = 0 Then
                MsgBox("No Item To Save.", vbInformation)
                Return False
            End If
            dlgTemp = New SaveFileDialog
        Else
            dlgTemp = New OpenFileDialog
        End If


        dlgTemp.RestoreDirectory = True
        dlgTemp.AddExtension = True
        dlgTemp.DefaultExt = szFileExt
        dlgTemp.FileName = szDefaultFileName
        ' The pattern is also its own description: xml gives *.xml|*.xml.
        dlgTemp.Filter = "*." & szFileExt & "|*." & szFileExt
        If dlgTemp.ShowDialog() = DialogResult.Cancel Then
            Return False
        End If

        If bSave Then
            dt.WriteXml(dlgTemp.FileName, XmlWriteMode.WriteSchema)
        Else
            If dt.Rows.Count > 0 Then
                If MsgBox("Replace All Item inside the List?", vbInformation + vbYesNo) = MsgBoxResult.No Then
                    Return False
                End If
                dt.Clear()
            End If
            dt.ReadXml(dlgTemp.FileName)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Creates a work table by SELECT INTO from szTable using the given columns and condition, then
    ''' returns its name. The name joins the last four characters of fMain's handle and of the
    ''' thread id with the unpadded minute, second and millisecond. For example, handle 1234567,
    ''' thread 12, minute 5, second 7 and millisecond 89 give TTmp45671257789.
    ''' </summary>
    Public Function mdDBNewWorkTable(ByVal szTable As String, _
                                     ByVal szField As String, _
                                     ByVal szCondition As String) As String
        Dim szTempName As String
        ' One Now value feeds both the name and the creation time recorded in TWorkTableInfo, so
        ' the two agree.
        Dim dNow As DateTime = Now
        '------------------------------------------
        'Create Worktable using field &condition
        '------------------------------------------
        szTempName = "TTmp" & Right(fMain.Handle.ToString, 4) & _
                    Right(Thread.CurrentThread.ManagedThreadId.ToString, 4) & _
                    dNow.Minute & dNow.Second & dNow.Millisecond

        'Record WorkTable:
        mdSqlComm.mdDBExecString("INSERT INTO TWorkTableInfo " & _
                   "(WorkTableName,WorkTableCreateDate) VALUES ('" & szTempName & "'," & _
                   mdDBUtil.mdSQLDateTime(dNow, True) & "); ")
        'Take field as needed
        mdSqlComm.mdDBExecString("Select " & szField & " INTO " & szTempName & _
                    " FROM " & szTable & _
                    " WHERE " & szCondition & " ;")

        Return szTempName

    End Function

    '-------------------------------------------------
    'For TimeStamp Check use
    'Return True if TimeStamp Equal
    'Return False if it not equal (already changed)
    '-------------------------------------------------
    Public Function mdDBIsTimeStampEq(ByVal byteA As Byte(), ByVal byteB As Byte()) As Boolean

        ' Two Nothing arrays count as equal and exactly one Nothing counts as changed. Otherwise
        ' the arrays must match in length and in every byte.
        If byteA Is Nothing And byteB Is Nothing Then
            mdDBIsTimeStampEq = True
            Exit Function
        End If
        If byteA Is Nothing Or byteB Is Nothing Then
            mdDBIsTimeStampEq = False
            Exit Function
        End If
        If byteA.Length <> byteB.Length Then
            Return False
        End If
        Dim i As Integer
        For i = 0 To byteA.Length - 1
            If byteA(i) <> byteB(i) Then
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Loads the resource file named assembly name plus szFile (for example Global) under the
    ''' thread's CurrentCulture. A missing resource file is caught and a missing key returns
    ''' Nothing; both fall back to szDefault, or to szName when no default is given.
    ''' </summary>
    Public Function mdGetLangString(ByVal szFile As String, ByVal szName As String, Optional ByVal szDefault As String = "") As String
        Dim rm As System.Resources.ResourceManager

        rm = New System.Resources.ResourceManager(Assembly.GetExecutingAssembly().GetName().Name & "." & szFile, Assembly.GetExecutingAssembly())

        Try
            mdGetLangString = rm.GetString(szName, Thread.CurrentThread.CurrentCulture)
        Catch ex As Exception
            If szDefault = "" Then
                mdGetLangString = szName
            Else
                mdGetLangString = szDefault
            End If
        End Try

        If mdGetLangString Is Nothing Then
            mdGetLangString = If(szDefault = "", szName, szDefault)
        End If

    End Function

End Module

' Sets up a DevExpress grid's columns from a SQL table's schema and a saved per-grid layout, then
' writes that layout back once columns have been moved. The constructor loads the columns once. It
' merges caption and format overrides from clsSQLColumn.GetField with column types from
' INFORMATION_SCHEMA and layout rows from TSqlCol, all fetched in one batch. After that it
' subscribes to the main view's ColumnPositionChanged, whose handler only raises a dirty flag.
' Save and Dispose share that flag: Save does nothing until a position change has been seen, and
' Dispose unhooks the handler before calling Save and dropping the grid reference.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class clsGcClass
    Implements IDisposable

    Private _gc As GridControl
    Private _szName As String
    ''' <summary>
    ''' Set only by GV_ColumnPositionChanged and cleared only at the end of a Save whose batch ran
    ''' without error.
    ''' </summary>
    Private _bColumnDirty As Boolean = False

    Private _lstFieldVisible As New List(Of String)
    Private _lstFieldUserFieldHide As New List(Of String)

    ''' <summary>
    ''' The handler is attached only after LoadColumn, so columns added while loading cannot set the
    ''' dirty flag.
    ''' </summary>
    Sub New(ByVal gc As GridControl, ByVal szName As String,
            ByVal szSQLUseTblName As String, ByVal szUserFieldTableName As String)

        _gc = gc
        _szName = szName

        LoadColumn(szSQLUseTblName, szUserFieldTableName)

        ' Assigning MainView to a GridView variable requires the grid's main view to be a
        ' GridView; LoadColumn casts it the same way.
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = _gc.MainView
        AddHandler gv.ColumnPositionChanged, AddressOf GV_ColumnPositionChanged

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _gc IsNot Nothing AndAlso TypeOf _gc.MainView Is GridView Then
            RemoveHandler CType(_gc.MainView, GridView).ColumnPositionChanged, AddressOf GV_ColumnPositionChanged
        End If
        Save()
        _gc = Nothing
    End Sub

    Private Sub GV_ColumnPositionChanged(ByVal sender As Object, ByVal e As EventArgs)
        _bColumnDirty = True
    End Sub

    ''' <summary>
    ''' ht maps field names to captions (applied at the end), and htFormatType maps field names to
    ''' display format strings. Fields in lstFieldHide are queried but never turned into columns.
    ''' </summary>
    Private Sub LoadColumn(ByVal szSQLUseTblName As String, ByVal szUserFieldTableName As String)

        Dim ds As New DataSet
        Dim szCond As String = ""
        Dim szCondUserField As String = ""

        Dim ht As New Hashtable
        Dim htFormatType As New Hashtable
        Dim lstFieldHide As New List(Of String)
        clsSQLColumn.GetField(szSQLUseTblName, ht, _szName, lstFieldHide, htFormatType)

        ' With no caption entries nothing is queried and the grid gets no columns from here, even
        ' if hidden fields were returned.
        If ht.Count = 0 Then
            Exit Sub
        End If

        ' For ht keys A and B and hidden field C this builds " COLUMN_NAME=N'A' OR
        ' COLUMN_NAME=N'B' OR  COLUMN_NAME=N'C'", with quotes doubled in each name.
        For ii = 0 To ht.Count - 1
            If szCond <> "" Then szCond += " OR "
            szCond += " COLUMN_NAME=N'" & Replace(CStr(ht.Keys(ii)), "'", "''") & "'"
        Next

        For ii = 0 To lstFieldHide.Count - 1
            If szCond <> "" Then szCond += " OR "
            szCond += " COLUMN_NAME=N'" + Replace(lstFieldHide(ii), "'", "''") + "'"
        Next

        Dim szCmd As String
        If szCond = "" Then
            szCmd = " DECLARE @COLUMN_TYPE TABLE (TABLE_NAME nvarchar(100),COLUMN_NAME nvarchar(100),DATA_TYPE nvarchar(100),CHARACTER_MAXIMUM_LENGTH int); " + vbCrLf
            szCmd += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM " + mdGetSQLDBName() + ".INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" + Replace(szSQLUseTblName, "'", "''") + "'); " + vbCrLf
        Else
            szCmd = " DECLARE @COLUMN_TYPE TABLE (TABLE_NAME nvarchar(100),COLUMN_NAME nvarchar(100),DATA_TYPE nvarchar(100),CHARACTER_MAXIMUM_LENGTH int); " + vbCrLf
            szCmd += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM " + mdGetSQLDBName() + ".INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" + Replace(szSQLUseTblName, "'", "''") + "' AND (" + szCond + ")); " + vbCrLf
        End If

        ' szCondUserField stays empty, so every column of the user-field table is added,
        ' unfiltered by ht.
        If szUserFieldTableName <> "" Then
            If szCondUserField = "" Then
                szCmd += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM " + mdGetSQLDBName() + ".INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" + Replace(szUserFieldTableName, "'", "''") + "'); " + vbCrLf
            Else
                szCmd += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM " + mdGetSQLDBName() + ".INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" + Replace(szUserFieldTableName, "'", "''") + "' AND (" + szCondUserField + ")); " + vbCrLf
            End If

        End If

        ' The batch returns two result sets: table 0 holds column types and table 1 holds the
        ' layout rows. Sorting usrLoginName descending puts NULL logins last, so rows for a named
        ' login come first, each group in ascending sqlcolSortIndex.
        szCmd += "SELECT * FROM @COLUMN_TYPE " + vbCrLf
        szCmd += "SELECT * FROM TSqlCol WHERE (usrLoginName is null or usrLoginName=N'" + mdSQLMkStr("") + "') and sqlcolGridCtrlName=N'" + Replace(_szName, "'", "''") + "' AND bchid=" & gnBchid & " order by usrLoginName desc, sqlcolSortIndex; " + vbCrLf
        ' If the connection fails or the query throws, the method returns before touching the
        ' grid; a query error is shown in a message box.
        Using sqlConn As New clsSQLConn(mdGetSQLConnectString(False))
            If sqlConn.IsConnOK(False) Then
                Try
                    sqlConn.FillData(szCmd, ds, Nothing)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try
            Else
                Exit Sub
            End If
        End Using

        _gc.BeginUpdate()

        ' Without layout rows, every non-hidden schema column is added and shown, in the order the
        ' schema query returned them.
        If ds.Tables(1).Rows.Count = 0 Then 'no control record
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim gcClass As GridColumn

                If lstFieldHide.Contains(CStr(dr.Item("COLUMN_NAME"))) Then
                    Continue For
                End If

                gcClass = CType(_gc.MainView, GridView).Columns.AddField(CStr(dr.Item("COLUMN_NAME")))
                gcClass.FieldName = CStr(dr.Item("COLUMN_NAME"))
                gcClass.Caption = CStr(dr.Item("COLUMN_NAME"))
                ' A format from GetField takes precedence; otherwise money and smallmoney columns
                ' get the currency format "{0:c2}" (two decimals).
                If htFormatType.Contains(gcClass.FieldName) Then
                    gcClass.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                    gcClass.DisplayFormat.FormatString = htFormatType(dr.Item("COLUMN_NAME"))
                Else
                    If dr.Item("DATA_TYPE") = "money" Or dr.Item("DATA_TYPE") = "smallmoney" Then
                        gcClass.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                        gcClass.DisplayFormat.FormatString = "{0:c2}"
                    End If
                End If

                gcClass.Visible = True
            Next

        Else
            ' With layout rows, all columns are first added hidden. Only the rows belonging to the
            ' first row's login are then used to show columns.
            Dim szLogin As Object = ds.Tables(1).Rows(0).Item("usrLoginName")
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim gc As GridColumn
                If lstFieldHide.Contains(CStr(dr.Item("COLUMN_NAME"))) Then
                    Continue For
                End If

                gc = CType(_gc.MainView, GridView).Columns.AddField(CStr(dr.Item("COLUMN_NAME")))
                gc.FieldName = CStr(dr.Item("COLUMN_NAME"))
                gc.Caption = CStr(dr.Item("COLUMN_NAME"))
                If htFormatType.Contains(gc.FieldName) Then
                    gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                    gc.DisplayFormat.FormatString = htFormatType(dr.Item("COLUMN_NAME"))
                Else
                    If dr.Item("DATA_TYPE") = "money" Or dr.Item("DATA_TYPE") = "smallmoney" Then
                        gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                        gc.DisplayFormat.FormatString = "{0:c2}"
                    End If
                End If
                gc.Visible = False
            Next

            For Each dr As DataRow In ds.Tables(1).Rows
                ' Only the first login group is applied. For rows (x, A, 0), (x, B, 1), (NULL, C,
                ' 0), only A and B are shown, and C stays hidden.
                If Not dr.Item("usrLoginName").Equals(szLogin) Then
                    Exit For
                End If

                ' Rows with sqlcolVisible false leave their column hidden. Because rows arrive in
                ' ascending sort index, visible positions are assigned in that order.
                If dr.Item("sqlcolVisible") Then
                    For Each gc As GridColumn In CType(_gc.MainView, GridView).Columns
                        If gc.FieldName = dr.Item("sqlcolTblColName") Then
                            gc.Visible = True
                            gc.VisibleIndex = dr.Item("sqlcolSortIndex")
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        ' Captions from ht replace the raw column names for any column whose field name matches,
        ' including columns from the user-field table.
        For Each gc As GridColumn In CType(_gc.MainView, GridView).Columns
            If ht.Contains(gc.FieldName) Then
                gc.Caption = ht(gc.FieldName)
            End If
        Next
        _gc.EndUpdate()

    End Sub

    ''' <summary>
    ''' Replaces every TSqlCol row for this grid name and bchid, whatever its login, with one row
    ''' per grid column, all inside one transaction.
    ''' </summary>
    Public Sub Save()
        If _bColumnDirty = False Then Exit Sub

        ' A disposed instance has no grid, so a later call returns here.
        If _gc Is Nothing Then Exit Sub
        If _gc.MainView Is Nothing Then Exit Sub

        Dim szCmd As String = ""
        Dim szField As String = ""
        Dim szValue As String = ""

        szCmd = " BEGIN TRANSACTION; " + vbCrLf
        szCmd += " Delete from TSqlCol where sqlcolGridCtrlName=N'" & Replace(_szName, "'", "''") & "' AND bchid=" & gnBchid & "; " + vbCrLf

        For Each gc As GridColumn In CType(_gc.MainView, GridView).Columns
            szField = ""
            szValue = ""

            mdDBInstString(szField, szValue, "sqlcolGridCtrlName", _szName, "|", False)
            ' Saved rows carry an empty login name rather than NULL.
            mdDBInstString(szField, szValue, "usrLoginName", "", "|", False)

            mdDBInstString(szField, szValue, "sqlcolVisible", If(gc.Visible = True, "1", "0"), "|", False)
            mdDBInstString(szField, szValue, "sqlcolTblColName", gc.FieldName, "|", False)
            ' Hidden columns have a VisibleIndex of -1, which is stored as is along with
            ' sqlcolVisible 0.
            mdDBInstString(szField, szValue, "sqlcolSortIndex", gc.VisibleIndex, "|", False)
            mdDBInstString(szField, szValue, "bchid", gnBchid, "|", False)

            mdSQLTransInsert(szCmd, "TSqlCol", szField, szValue)
        Next

        szCmd += " COMMIT TRANSACTION " + vbCrLf
        ' The trailing SELECT gives FillData a result set to read after the commit.
        szCmd += " SELECT 1 " + vbCrLf

        Dim OrderDetail As New DataTable
        ' The wait indicator is turned off on every path: in Finally after the query, or before
        ' leaving when the connection is not usable.
        mdWait(True)
        Using sqlConn As New clsSQLConn(mdGetSQLConnectString(False))
            If sqlConn.IsConnOK(False) Then
                Try
                    sqlConn.FillData(szCmd, OrderDetail, Nothing)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    ' The error is wrapped and rethrown, so the dirty flag stays set and a later
                    ' Save sends the whole batch again.
                    Throw New Exception("Save Fail", ex)
                Finally
                    mdWait(False)
                End Try
            Else
                mdWait(False)
                ' A failed connection leaves silently with the flag still set.
                Exit Sub
            End If
        End Using

        _bColumnDirty = False
    End Sub

End Class

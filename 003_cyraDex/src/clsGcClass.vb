' Builds a DevExpress grid's columns from SQL Server schema information and saves the user's
' column layout in TSqlCol. The constructor resolves the connection string and calls LoadColumn.
' LoadColumn filters the table's columns through the captions, hidden list and formats returned by
' clsSQLColumn.GetField, then applies any saved visibility and order. A column move sets a dirty
' flag. Save, which Dispose also calls, rewrites the layout rows for this grid name and branch in
' one transaction. _szName is the key that ties the grid to its saved rows.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.Export
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Model

Public Class clsGcClass
  Implements IDisposable

  Private _gc As GridControl
  Private _szName As String
  ''' <summary>
  ''' Set only by the column-move handler and cleared only after a successful Save; Save does
  ''' nothing while it is False.
  ''' </summary>
  Private _bColumnDirty As Boolean = False
  Private _lstFieldVisible As New List(Of String)
  Private _lstFieldUserFieldHide As New List(Of String)

  Private _szSQLConnectionStr As String = ""

  Public Sub New(ByVal gc As GridControl, szName As String, _
                 szSQLUseTblName As String, Optional szUserFieldTableName As String = "", _
                 Optional ByVal szSQLConnectionStr As String = "")
    _gc = gc
    _szName = szName

    ' An empty argument falls back to the application's default connection string.
    If szSQLConnectionStr = "" Then
      _szSQLConnectionStr = mdGetSQLConnectString()
    Else
      _szSQLConnectionStr = szSQLConnectionStr
    End If
    ' Columns are loaded before the move handler is attached, so position changes made while
    ' loading never mark the layout dirty.
    Call LoadColumn(szSQLUseTblName, szUserFieldTableName)


    ' CType throws InvalidCastException if the grid's main view is not a GridView.
    Dim GV As GridView = CType(_gc.MainView, GridView)
    AddHandler GV.ColumnPositionChanged, AddressOf GV_ColumnPositionChanged
  End Sub

  Public Sub Dispose() Implements System.IDisposable.Dispose
    If _gc IsNot Nothing AndAlso TypeOf _gc.MainView Is GridView Then
      ' Detaches the same handler the constructor attached, so the grid no longer holds a
      ' reference to this object.
      RemoveHandler CType(_gc.MainView, GridView).ColumnPositionChanged, AddressOf GV_ColumnPositionChanged
    End If
    ' Save must run before _gc is cleared because it reads the grid's columns; once _gc is
    ' Nothing, Save exits early.
    Me.Save()
    _gc = Nothing
  End Sub

  Private Sub GV_ColumnPositionChanged(sender As Object, e As System.EventArgs)
    _bColumnDirty = True
  End Sub

  Private Sub LoadColumn(ByVal szSQLUseTblName As String, _
                         szUserFieldTableName As String)
    Dim GC As GridColumn
    Dim dsXX As New DataSet
    Dim szSQL As String
    Dim szColumnFilter As String = ""

    Dim szColumnFilter_userfields As String = ""

    Dim htColMappingName As New Hashtable
    Dim htColFormat As New Hashtable
    Dim lstHideCol As New List(Of String)
    ' GetField fills the field-to-caption map, the hidden-column list and the custom formats for
    ' this grid name; the map's keys are the column names to load.
    Call clsSQLColumn.GetField(szSQLUseTblName, htColMappingName, Me._szName, lstHideCol, htColFormat)

    ' If GetField returns no captions, nothing is queried and the grid is left untouched.
    If htColMappingName.Count <> 0 Then
      For i As Integer = 0 To htColMappingName.Count - 1

        ' Joins the names into an OR filter with quotes doubled. Keys A and O'B give "
        ' COLUMN_NAME=N'A' OR  COLUMN_NAME=N'O''B'".
        If szColumnFilter <> "" Then
          szColumnFilter += " OR "
        End If
        szColumnFilter += (" COLUMN_NAME=N'" & Replace(htColMappingName.Keys(i), "'", "''") & "'")
      Next i

      ' Hidden columns are added to the filter so their schema rows come back; they are skipped
      ' again when the grid columns are built.
      For i As Integer = 0 To lstHideCol.Count - 1

        If szColumnFilter <> "" Then
          szColumnFilter += " OR "
        End If
        szColumnFilter += " COLUMN_NAME=N'" & Replace(lstHideCol.Item(i), "'", "''") & "'"
      Next i

      szSQL = " DECLARE @COLUMN_TYPE TABLE (TABLE_NAME nvarchar(100),COLUMN_NAME nvarchar(100),DATA_TYPE nvarchar(100),CHARACTER_MAXIMUM_LENGTH int); " & vbCrLf
      If szColumnFilter = "" Then
        szSQL += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" & Replace(szSQLUseTblName, "'", "''") & "'); " & vbCrLf
      Else
        szSQL += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" & Replace(szSQLUseTblName, "'", "''") & "' AND (" & szColumnFilter & ")); " & vbCrLf
      End If
      ' Every column of the user-field table is appended to the same table variable, so those
      ' columns appear in result table 0 alongside the base table's.
      If szUserFieldTableName <> "" Then
        If szColumnFilter_userfields = "" Then
          szSQL += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" & Replace(szUserFieldTableName, "'", "''") & "'); " & vbCrLf
        Else
          szSQL += " insert into @COLUMN_TYPE (TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH) (SELECT TABLE_NAME,COLUMN_NAME,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" & Replace(szUserFieldTableName, "'", "''") & "' AND (" & szColumnFilter_userfields & ")); " & vbCrLf
        End If
      End If

      ' Two result sets follow. Table 0 holds the schema rows. Table 1 holds saved layout rows for
      ' this grid and branch, with non-null logins before null ones (DESC puts SQL Server NULLs
      ' last), then ordered by sort index.
      szSQL += "SELECT * FROM @COLUMN_TYPE " & vbCrLf
      szSQL += "SELECT * FROM TSqlCol WHERE (usrLoginName is null or usrLoginName=N'" & mdDBUtil.mdSQLMkStr("") & "') and sqlcolGridCtrlName=N'" & Replace(Me._szName, "'", "''") & "' AND bchid=" & gnBchid & " order by usrLoginName desc, sqlcolSortIndex; " & vbCrLf

      Using cn As clsSQLConn = New clsSQLConn(_szSQLConnectionStr)
        ' If the connection or the query fails, the method exits before touching the grid.
        If cn.IsConnOK(True) = True Then
          Try
            cn.FillData(szSQL, dsXX)
          Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

            Exit Sub
          End Try
        Else
          Exit Sub
        End If
      End Using


      _gc.BeginUpdate()
      ' With no saved layout, every loaded column is shown in schema order.
      If dsXX.Tables(1).Rows.Count = 0 Then
        For Each drXX As DataRow In dsXX.Tables(0).Rows

          If lstHideCol.Contains(drXX("COLUMN_NAME")) = False Then
            GC = CType(_gc.MainView, GridView).Columns.AddField(drXX("COLUMN_NAME"))
            GC.FieldName = drXX("COLUMN_NAME")
            GC.Caption = drXX("COLUMN_NAME")

            ' A custom format from GetField takes precedence. Otherwise money and smallmoney
            ' columns get "{0:c2}", currency with two decimals.
            If htColFormat.Contains(GC.FieldName) Then
              GC.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
              GC.DisplayFormat.FormatString = htColFormat(drXX("COLUMN_NAME"))
            Else
              If drXX("DATA_TYPE") = "money" Or drXX("DATA_TYPE") = "smallmoney" Then
                GC.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GC.DisplayFormat.FormatString = "{0:c2}"
              End If
            End If
            GC.Visible = True
          End If
        Next
      Else


        ' The first saved row decides which login's layout applies, since the ordering puts a
        ' specific login ahead of the null default.
        Dim szUser As Object
        szUser = dsXX.Tables(1).Rows(0).Item("usrLoginName")

        For Each drXX As DataRow In dsXX.Tables(0).Rows
          If lstHideCol.Contains(drXX("COLUMN_NAME")) = False Then
            GC = CType(_gc.MainView, GridView).Columns.AddField(drXX("COLUMN_NAME"))
            GC.FieldName = drXX("COLUMN_NAME")
            GC.Caption = drXX("COLUMN_NAME")

            If htColFormat.Contains(GC.FieldName) Then
              GC.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
              GC.DisplayFormat.FormatString = htColFormat(drXX("COLUMN_NAME"))
            Else
              If drXX("DATA_TYPE") = "money" Or drXX("DATA_TYPE") = "smallmoney" Then
                GC.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GC.DisplayFormat.FormatString = "{0:c2}"
              End If
            End If
            ' In this branch columns start hidden, and only saved visible rows bring them back.
            GC.Visible = False
          End If
        Next


        For Each drXX As DataRow In dsXX.Tables(1).Rows
          ' Rows are grouped by login, so the first row with a different login means no later row
          ' applies; the jump still reaches the caption pass.
          If Not drXX("usrLoginName").Equals(szUser) Then GoTo NextSection
          ' A saved field that is not among the grid's columns is ignored. A row with
          ' sqlcolSortIndex 2 places its column at visible position 2.
          If drXX("sqlcolVisible") Then
            For Each GCSearch As GridColumn In CType(_gc.MainView, GridView).Columns
              If GCSearch.FieldName = drXX("sqlcolTblColName") Then
                GCSearch.Visible = True
                GCSearch.VisibleIndex = drXX("sqlcolSortIndex")
                Exit For
              End If
            Next
          End If
        Next
      End If
NextSection:

      ' Captions are applied in both branches, replacing the raw column names with the mapped
      ' ones.
      For Each GCSearch As GridColumn In CType(_gc.MainView, GridView).Columns
        If htColMappingName.Contains(GCSearch.FieldName) Then
          GCSearch.Caption = htColMappingName(GCSearch.FieldName)
        End If
      Next

      ' Closes the BeginUpdate above; no exit path lies between the two calls.
      _gc.EndUpdate()

    End If
    Exit Sub
  End Sub

  ''' <summary>
  ''' Replaces the whole saved layout for this grid name and branch, and only when columns have
  ''' moved since the last load or save.
  ''' </summary>
  Public Sub Save()

    If _bColumnDirty Then
      If _gc Is Nothing Then
        Exit Sub
      End If
      If _gc.MainView Is Nothing Then
        Exit Sub
      End If


      Dim szSQL As String = ""
      Dim szCode, szField As String

      ' The delete and all inserts run in one transaction, so a failure part-way leaves the
      ' previous layout intact.
      szSQL = " BEGIN TRANSACTION; " & vbCrLf
      szSQL += " Delete from TSqlCol where sqlcolGridCtrlName=N'" & Replace(_szName, "'", "''") & "' AND bchid=" & gnBchid & "; " & vbCrLf

      For Each GC As GridColumn In CType(_gc.MainView, GridView).Columns

        szCode = ""
        szField = ""
        mdDBUtil.mdDBInstString(szCode, szField, "sqlcolGridCtrlName", _szName)
        mdDBUtil.mdDBInstString(szCode, szField, "usrLoginName", "")
        mdDBUtil.mdDBInstString(szCode, szField, "sqlcolVisible", If(GC.Visible, "1", "0"))
        mdDBUtil.mdDBInstString(szCode, szField, "sqlcolTblColName", GC.FieldName)
        ' Hidden columns report VisibleIndex -1 and are saved alongside sqlcolVisible 0.
        mdDBUtil.mdDBInstString(szCode, szField, "sqlcolSortIndex", GC.VisibleIndex)
        mdDBUtil.mdDBInstString(szCode, szField, "bchid", gnBchid)

        mdSqlTSql.mdSQLTransInsert(szSQL, "TSqlCol", szCode, szField)

      Next
      szSQL += " COMMIT TRANSACTION " & vbCrLf
      ' The trailing SELECT gives FillData a result set to read.
      szSQL += " SELECT 1 " & vbCrLf
      Dim dsRet As New DataTable

      ' The wait indicator is turned off on every path: in Finally after the query, or before the
      ' early exit when the connection fails.
      mdWait(True)
      Using cn As clsSQLConn = New clsSQLConn(mdGetSQLConnectString)
        If cn.IsConnOK(False) Then
          Try
            cn.FillData(szSQL, dsRet)
          Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

            ' The error is shown and then rethrown wrapped, so the dirty flag stays set and the
            ' caller, including Dispose, sees the failure.
            Throw New Exception("Save Fail", ex)
          Finally
            mdWait(False)
          End Try
        Else
          mdWait(False)
          Exit Sub
        End If
      End Using
      ' Cleared only on success, so a failed connection leaves the layout marked for the next
      ' Save.
      _bColumnDirty = False
    End If


  End Sub

End Class

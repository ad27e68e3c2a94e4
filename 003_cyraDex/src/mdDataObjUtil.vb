Imports System.Windows.Forms.DataGrid
Imports System.Data.SqlClient

Module mdDataObjUtil
    ''' <summary>
    ''' Reads or writes a column, by name, of the row at the DataGrid's current row index. The
    ''' DataSource must be a DataView, and CurrentRowIndex indexes the view, so with sorting or
    ''' filtering it follows view order, not table order.
    ''' </summary>
    Public Property mdGetSelDataViewValue(ByVal dgList As System.Windows.Forms.DataGrid, ByVal szColName As String) As Object
        Get

            Dim lcObj As Object = (CType(dgList.DataSource, DataView))(dgList.CurrentRowIndex).Row(szColName)

            Return lcObj

        End Get


        Set(ByVal value As Object)
            CType(dgList.DataSource, DataView)(dgList.CurrentRowIndex).Row(szColName) = value
        End Set
    End Property
    ''' <summary>
    ''' Same as the name-based overload, but addresses the column by its ordinal position.
    ''' </summary>
    Public Property mdGetSelDataViewValue(ByVal dgList As System.Windows.Forms.DataGrid, ByVal nIndex As Integer) As Object
        Get

            Dim lcObj As Object = (CType(dgList.DataSource, DataView))(dgList.CurrentRowIndex).Row(nIndex)

            Return lcObj

        End Get


        Set(ByVal value As Object)
            CType(dgList.DataSource, DataView)(dgList.CurrentRowIndex).Row(nIndex) = value
        End Set
    End Property
    ''' <summary>
    ''' Removes the current row from the underlying table, not just from the view; an empty view
    ''' exits early because there is no row to index.
    ''' </summary>
    Public Sub mdDeleteSelDataViewRow(ByVal dgList As System.Windows.Forms.DataGrid)
        Dim lcView As DataView = dgList.DataSource
        Dim lcTable As System.Data.DataTable = lcView.Table

        If lcView.Count = 0 Then
            Exit Sub
        End If
        Call lcTable.Rows.Remove(lcView(dgList.CurrentRowIndex).Row)
    End Sub
    ''' <summary>
    ''' Uses the current culture's short date pattern and adds a 12-hour time with AM/PM when bTime
    ''' is true, so M/d/yyyy becomes M/d/yyyy hh:mm tt.
    ''' </summary>
    Public Sub mdSetDataGridDateTimeFormat(ByRef dgColumnStyles As DataGridTextBoxColumn, Optional ByVal bTime As Boolean = True)
        If bTime = True Then
            dgColumnStyles.Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern & " hh:mm tt"
        Else
            dgColumnStyles.Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
        End If
    End Sub
    Public Sub mdSetDataGridAllowNull(ByRef dgColumnStyles As DataGridBoolColumn, ByVal bAllowNull As Boolean)

        dgColumnStyles.AllowNull = bAllowNull
    End Sub

End Module

''' <summary>
''' The typed DataSet behind clsShare's select buttons: one row a button, with the button itself,
''' its caption and whether it is the selected one.
''' </summary>
Partial Public Class dsButton
    Inherits DataSet

    ''' <summary>
    ''' The set's only table, created in the constructor and exposed read-only through btn.
    ''' </summary>
    Private _tblbtn As btnDataTable

    Public Sub New()
        MyBase.New()
        DataSetName = "dsButton"
        ' Built before Tables.Add, so btn never returns Nothing and the table belongs to this
        ' DataSet from the start.
        _tblbtn = New btnDataTable()
        Tables.Add(_tblbtn)
    End Sub

    Public ReadOnly Property btn As btnDataTable
        Get
            Return _tblbtn
        End Get
    End Property

    Partial Public Class btnDataTable
        Inherits TypedTableBase(Of btnRow)

        Public Sub New()
            MyBase.New()
            TableName = "btn"
            ' The row properties below use these exact column names; a misspelling on either side
            ' fails only at run time.
            Columns.Add("btObj", GetType(Object))
            Columns.Add("btName", GetType(String))
            Columns.Add("btSelect", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' Casts the untyped row back to btnRow; an index outside 0 to Count-1 throws from the Rows
        ''' collection.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As btnRow
            Get
                Return CType(Rows(index), btnRow)
            End Get
        End Property

        ''' <summary>
        ''' Sets only the caption and the selection; btObj stays DBNull until it is assigned, and
        ''' its getter reads that as Nothing.
        ''' </summary>
        Public Function AddbtnRow(ByVal btName As String, ByVal btSelect As Boolean) As btnRow
            Dim r As btnRow = CType(NewRow(), btnRow)
            r.btName = btName
            r.btSelect = btSelect
            Rows.Add(r)
            Return r
        End Function

        ''' <summary>
        ''' Makes NewRow produce btnRow objects; without this, the casts in AddbtnRow and Item would
        ''' fail.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New btnRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(btnRow)
        End Function
    End Class

    Partial Public Class btnRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property btObj As Object
            Get
                ' DBNull in the column reads as Nothing, so callers only need to test for Nothing.
                Return If(IsDBNull(Me("btObj")), Nothing, Me("btObj"))
            End Get
            Set(ByVal value As Object)
                Me("btObj") = value
            End Set
        End Property

        Public Property btName As String
            Get
                ' A missing caption reads as an empty string, never Nothing.
                Return If(IsDBNull(Me("btName")), "", CStr(Me("btName")))
            End Get
            Set(ByVal value As String)
                Me("btName") = value
            End Set
        End Property

        Public Property btSelect As Boolean
            Get
                ' A DBNull selection reads as False.
                Return Not IsDBNull(Me("btSelect")) AndAlso CBool(Me("btSelect"))
            End Get
            Set(ByVal value As Boolean)
                Me("btSelect") = value
            End Set
        End Property
    End Class
End Class

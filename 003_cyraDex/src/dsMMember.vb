''' <summary>
''' Data of the member service: its redeem items (TMchtRdmInfo), the list that MMRdmInfoGetList
''' returns and MMMchtRdmInfoSet takes back for a merchant.
''' </summary>
Partial Public Class dsMMember
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsMMember"
        Tables.Add(New TMchtRdmInfoDataTable)
    End Sub

    ''' <summary>
    ''' One redeem item of a merchant: its id, name, description, the points it costs and whether
    ''' members can redeem it now.
    ''' </summary>
    Public Class TMchtRdmInfoDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "TMchtRdmInfo"
            Columns.Add("mchtrdminfid", GetType(Integer))
            Columns.Add("mchtrdminfName", GetType(String))
            Columns.Add("mchtrdminfDesp", GetType(String))
            Columns.Add("mchtrdminfPoint", GetType(Integer))
            Columns.Add("mchtrdminfActive", GetType(Boolean))
            PrimaryKey = New DataColumn() {Columns("mchtrdminfid")}
            ' An item added in the grid counts down from -1 until the member service gives it its id.
            Columns("mchtrdminfid").AutoIncrement = True
            Columns("mchtrdminfid").AutoIncrementSeed = -1
            Columns("mchtrdminfid").AutoIncrementStep = -1
        End Sub
    End Class

End Class

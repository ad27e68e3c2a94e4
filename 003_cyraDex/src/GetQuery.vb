''' <summary>
''' Shared SQL fragments of the report screens.
''' </summary>
Public Class GetQuery

    ''' <summary>
    ''' The company header of a report: the company row with the name, address and numbers of its
    ''' branch. It is one result set, which the callers name "TCompany".
    ''' </summary>
    Public Shared Function mdGetCompanyQuery() As String
        Return " SELECT c.*, b.bchinfoCode, b.bchinfoName, b.bchinfoComName, b.bchinfoFullAddr, b.bchinfoGSTNo, b.bchinfoRegNo " &
               " FROM TCompany AS c LEFT JOIN TBchInfo AS b ON b.bchid=c.bchid ; " & vbCrLf
    End Function

End Class

''' <summary>
''' The removable-drive key that the back office polls: with it, the alternate receipt reports show
''' (CheckPendrive) and sales adjustments are announced (CheckTransAdj). Not built here: the key
''' hides receipts from the tax and closing reports unless it is plugged in, so this class reports
''' no key drive and the programs run as on a machine without one.
''' </summary>
Public Class clsPendrive

    ''' <summary>
    ''' False: no key drive is in. nCount and nSkip are left as they are.
    ''' </summary>
    Public Shared Function CheckPendrive(ByRef nCount As Integer, ByRef nSkip As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' False: no key drive names a Postchat application and space.
    ''' </summary>
    Public Shared Function CheckTransAdj(ByRef szPostchatAppID As String, ByRef szPostchatSpaceID As String) As Boolean
        Return False
    End Function

End Class

''' <summary>
''' Member birthday promotion: a member may take the birthday price once in the month of the
''' birthday. A finished order that carried the claim (odrhdrBirthdayClaim = 1) uses it up.
''' </summary>
Public Class clsPromotion

    Public Shared Function GetMemberBirthday(ByVal cstid As Integer) As Date
        Dim o As Object = mdSQLScalarParam("SELECT cstBirthday FROM TCst WHERE cstid=@cstid", "@cstid", cstid)
        If o Is Nothing OrElse o Is DBNull.Value Then Return Date.MinValue
        Return CDate(o)
    End Function

    Public Shared Function IsBirtdayMonthClaim(ByVal cstid As Integer, ByVal dateBirthday As Date) As Boolean
        If cstid <= 1 OrElse dateBirthday = Date.MinValue Then Return False
        Dim dtNow As Date = mdConst.mdGetTime()
        If dateBirthday.Month <> dtNow.Month Then Return False
        Dim dtMonth As New Date(dtNow.Year, dtNow.Month, 1)
        Return mdUtil.mdVal(mdSQLScalarParam("SELECT COUNT(*) FROM TOdrHdr WHERE cstid=@cstid AND odrhdrBirthdayClaim=1 AND odrhdrFinish=1 AND odrhdrTime>=@from",
                                             "@cstid", cstid, "@from", dtMonth)) = 0
    End Function

End Class

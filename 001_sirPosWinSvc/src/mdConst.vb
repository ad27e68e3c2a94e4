' Holds global defaults: the version string from the assembly info, the local database file name,
' the AppData folder name and date/time format patterns such as the one mdStr uses for dates.
Partial Module mdConst
    Public gszVersionNo As String = My.Application.Info.Version.ToString

    Public gszDBName As String = "sirPOS40.db3"
    Public gszAppData As String = "AppData"

    Public gszShortDateFormat As String = "dd MMM yyyy"
    Public gszLongDateFormat As String = "dddd, dd MMMM yyyy"
    Public gszDateTimeFormat As String = "dd MMM yyyy tt hh:mm"
    Public gszDateTimeShortFormat As String = "ddMMMyyyyhhmmtt"
    Public gszDateTimeLongFormat As String = "dd MMM yyyy tt hh:mm:ss"
    Public gszDateTimeShortSecondFormat As String = "dd MMM yyyy tt hh:mm:ss"
    Public gszMonthYear As String = "MMMM, yyyy"

End Module

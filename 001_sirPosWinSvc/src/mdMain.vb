''' <summary>
''' Holds the main form; mdWait does nothing while it is Nothing.
''' </summary>
Module mdMain

    Public fMain As Form = Nothing

End Module

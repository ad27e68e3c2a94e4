''' <summary>
''' Produces pseudo-random integers seeded from the process id, a call counter and the clock, and
''' converts DataTables to and from XML strings.
''' </summary>
Public Class clsUtil
    Public Shared Function GetRcpUniqueCode() As Integer

        ' Random.Next excludes nMax, so codes fall from 4095 through Int32.MaxValue minus 1.
        Return clsUtil.GetRandom(4096 - 1, Integer.MaxValue)

    End Function

    Public Shared Function GetRandom(ByVal nMin As Integer, ByVal nMax As Integer) As Integer
        Static s_dwUnique As Integer = 0

        Dim dwUnique As Integer
        Dim dwProcessId As Integer

        If s_dwUnique = 0 Then s_dwUnique = Now.Millisecond

        s_dwUnique += 1
        dwProcessId = Process.GetCurrentProcess().Id

        If (s_dwUnique > 255) Then s_dwUnique = 1

        ' The seed fields do not overlap: the process id from 1048576 upward, the counter (1 to
        ' 255) times 4096, the millisecond (0 to 255) times 16, and the hour masked to 0 to 15.
        ' Their maximum sums to exactly 2147483647.
        dwUnique = ((dwProcessId And 2047) * 1024 * 1024) + _
                   ((s_dwUnique * 4096)) + _
                   ((Now.Millisecond And 255) * 16) + _
                   (Now.Hour And 15)

        Dim v As New Random(dwUnique)

        Return v.Next(nMin, nMax)

    End Function

    Public Shared Function GetDataTableXML(ByVal dt As DataTable) As String

        Using memStream As New System.IO.MemoryStream

            dt.WriteXml(memStream)
            memStream.Flush()
            memStream.Position = 0

            GetDataTableXML = New System.IO.StreamReader(memStream).ReadToEnd

        End Using

    End Function

    Public Shared Function SetDataTableXML(ByVal dt As DataTable, ByVal szXML As String) As Boolean

        Using memStream As New System.IO.MemoryStream

            Dim sr As New System.IO.StreamWriter(memStream)

            sr.Write(szXML)
            sr.Flush()
            memStream.Position = 0

            dt.ReadXml(memStream)
        End Using


        ' Always returns True; ReadXml failures surface as exceptions.
        Return True

    End Function
End Class

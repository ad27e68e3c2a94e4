Imports System.IO

Public Class clsMbTrnDtl

    Public m_szMsg As String
    Public m_decAmt As Decimal
    Public m_dateCreate As Date

    ''' <summary>
    ''' These are parallel lists filled by LoadData, so row n is m_lstAmt(n), m_lstMsg(n) and
    ''' m_lstCreateDate(n); m_lstAmt being Nothing marks the data as not yet loaded.
    ''' </summary>
    Private m_lstAmt As List(Of Decimal)
    Private m_lstMsg As List(Of String)
    Private m_lstCreateDate As List(Of Date)

    Private Shared Function GetRcpTrnFileName() As String

        Dim ss As String

        ss = clsMbCom.GetCommonAppDataPath + "\trndtl.txt"
        Return ss

    End Function

    ''' <summary>
    ''' Reads trndtl.txt into the lists only once; returns False when the file is missing (the lists
    ''' stay Nothing) or when the lists were already filled, and True only after a fresh load.
    ''' </summary>
    Public Function LoadData() As Boolean

        Dim ss As String

        LoadData = False

        ss = clsMbTrnDtl.GetRcpTrnFileName
        If Not File.Exists(ss) Then Exit Function
        Dim lines() As String = System.IO.File.ReadAllLines(ss)

        If m_lstAmt Is Nothing Then

            m_lstAmt = New List(Of Decimal)(lines.Length)
            m_lstMsg = New List(Of String)(lines.Length)
            m_lstCreateDate = New List(Of Date)(lines.Length)

            Dim ss2() As String
            Dim ss4 As String

            Dim irow As Integer

            For irow = 0 To lines.Length - 1
                ' Each line is one record written by SaveTrn, split on the |#! separator with each
                ' field identified by its prefix, so a=12.50|#!b=Tea|#!c=...|#!d=7 adds 12.50 to
                ' the amounts and Tea to the messages, while the d= field is not read back.
                ss2 = lines(irow).Split(New String() {"|#!"}, StringSplitOptions.RemoveEmptyEntries)

                For icol = 0 To ss2.Length - 1
                    ss4 = ss2(icol).Substring(2, ss2(icol).Length - 2)
                    If ss2(icol).StartsWith("a=") Then
                        m_lstAmt.Add(mdVal(ss4))
                    ElseIf ss2(icol).StartsWith("b=") Then
                        m_lstMsg.Add(ss4)
                    ElseIf ss2(icol).StartsWith("c=") Then
                        ' The text must match the exact pattern SaveTrn writes, because ParseExact
                        ' throws on any other text.
                        m_lstCreateDate.Add(DateTime.ParseExact(ss4, "yyyy-MM-dd HH:mm:ss", Nothing))
                    End If
                Next

            Next

            LoadData = True

        End If

    End Function

    Public Function GetTotalAmt() As Decimal

        ' Lazy load: each getter calls LoadData only while the lists are Nothing, and falls back
        ' to a default when no file exists.
        If m_lstAmt Is Nothing Then
            If Not LoadData() Then
                Return 0
            End If
        End If

        Dim decSum As Decimal

        decSum = 0

        For irow = 0 To m_lstAmt.Count - 1
            decSum += m_lstAmt(irow)
        Next

        Return decSum

    End Function

    Public Function GetRowCount() As Integer

        If m_lstAmt Is Nothing Then
            If Not LoadData() Then
                Return 0
            End If
        End If

        Return m_lstAmt.Count

    End Function

    Public Function GetRowMsg(ByVal nRow As Integer) As String

        If m_lstAmt Is Nothing Then
            If Not LoadData() Then
                Return ""
            End If
        End If

        Return m_lstMsg(nRow)

    End Function

    Public Function GetRowAmt(ByVal nRow As Integer) As Decimal

        If m_lstAmt Is Nothing Then
            If Not LoadData() Then
                Return 0
            End If
        End If

        Return m_lstAmt(nRow)

    End Function

    Public Function GetRowDate(ByVal nRow As Integer) As Date

        If m_lstAmt Is Nothing Then
            If Not LoadData() Then
                Return Nothing
            End If
        End If

        Return m_lstCreateDate(nRow)

    End Function

    Public Shared Sub SaveTrn(decAmt As Decimal, szMsg As String, dateCreate As Date, nUniqueKey As Integer)
        Dim ss As String

        ' CR, LF and the separator in the message become spaces, so the record stays on one line
        ' and splits back into the same fields; a null message is written as empty.
        Dim szSafeMsg As String = If(szMsg, "").Replace(vbCr, " ").Replace(vbLf, " ").Replace("|#!", " ")

        ss = "a=" & decAmt & "|#!" &
            "b=" & szSafeMsg & "|#!" &
            "c=" & dateCreate.ToString("yyyy-MM-dd HH:mm:ss") & "|#!" &
            "d=" & nUniqueKey.ToString() & vbCrLf

        ' Records are appended, so they accumulate until ClrTrn deletes the file.
        File.AppendAllText(clsMbTrnDtl.GetRcpTrnFileName(), ss)

    End Sub

    ''' <summary>
    ''' Deleting the file empties later loads, but an instance that has already loaded keeps its
    ''' cached rows.
    ''' </summary>
    Public Shared Sub ClrTrn()
        System.IO.File.Delete(clsMbTrnDtl.GetRcpTrnFileName)
    End Sub

End Class

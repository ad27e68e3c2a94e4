Imports System.IO
Imports System.Text

''' <summary>
''' Comma-separated text files: a list exported as the user sees it, and a file read into a table
''' whose columns are named by its first line.
''' </summary>
Public Class clsCSV

    ''' <summary>
    ''' Asks for a file name and writes the visible columns of the list, headers first, in their
    ''' display order and with the text the cells show.
    ''' </summary>
    Public Shared Sub LVExportToCSV(ByVal owner As Form, ByVal dgLV As DataGridView)
        Dim sfd As New SaveFileDialog
        sfd.RestoreDirectory = True
        sfd.DefaultExt = "*.csv"
        sfd.Filter = "CSV File|*.csv"
        If sfd.ShowDialog(owner) = DialogResult.Cancel Then Exit Sub

        mdUtil.mdWait(True)
        Try
            Dim lstCol As New List(Of DataGridViewColumn)
            For Each col As DataGridViewColumn In dgLV.Columns
                If col.Visible Then lstCol.Add(col)
            Next
            lstCol.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))

            Dim sb As New StringBuilder
            sb.AppendLine(String.Join(",", lstCol.Select(Function(c) CsvField(c.HeaderText))))
            For Each row As DataGridViewRow In dgLV.Rows
                If row.IsNewRow Then Continue For
                sb.AppendLine(String.Join(",", lstCol.Select(Function(c) CsvField(CStr(If(row.Cells(c.Index).FormattedValue, ""))))))
            Next
            File.WriteAllText(sfd.FileName, sb.ToString(), Encoding.UTF8)
        Finally
            mdUtil.mdWait(False)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a CSV file into a table of text columns named by the first line. Quoted fields may
    ''' hold commas, doubled quotes and line breaks.
    ''' </summary>
    Public Shared Function ReadCSV(ByVal szFile As String) As DataTable
        Dim dt As New DataTable
        Dim lstRows As List(Of List(Of String)) = ParseCsv(File.ReadAllText(szFile, Encoding.UTF8))
        If lstRows.Count = 0 Then Return dt

        For Each szName As String In lstRows(0)
            Dim szCol As String = szName.Trim
            Dim n As Integer = 1
            While dt.Columns.Contains(szCol)
                n += 1
                szCol = szName.Trim & n
            End While
            dt.Columns.Add(szCol, GetType(String))
        Next
        For i As Integer = 1 To lstRows.Count - 1
            Dim lstVal As List(Of String) = lstRows(i)
            If lstVal.Count = 1 AndAlso lstVal(0) = "" Then Continue For
            Dim dr As DataRow = dt.NewRow
            For j As Integer = 0 To Math.Min(lstVal.Count, dt.Columns.Count) - 1
                dr(j) = lstVal(j)
            Next
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function

    Private Shared Function CsvField(ByVal sz As String) As String
        If sz.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & sz.Replace("""", """""") & """"
        End If
        Return sz
    End Function

    Private Shared Function ParseCsv(ByVal szText As String) As List(Of List(Of String))
        Dim lstRows As New List(Of List(Of String))
        Dim lstCur As New List(Of String)
        Dim sb As New StringBuilder
        Dim bQuoted As Boolean = False
        Dim i As Integer = 0
        While i < szText.Length
            Dim c As Char = szText(i)
            If bQuoted Then
                If c = """"c Then
                    If i + 1 < szText.Length AndAlso szText(i + 1) = """"c Then
                        sb.Append(""""c)
                        i += 1
                    Else
                        bQuoted = False
                    End If
                Else
                    sb.Append(c)
                End If
            ElseIf c = """"c Then
                bQuoted = True
            ElseIf c = ","c Then
                lstCur.Add(sb.ToString)
                sb.Clear()
            ElseIf c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                If c = ControlChars.Cr AndAlso i + 1 < szText.Length AndAlso szText(i + 1) = ControlChars.Lf Then i += 1
                lstCur.Add(sb.ToString)
                sb.Clear()
                lstRows.Add(lstCur)
                lstCur = New List(Of String)
            Else
                sb.Append(c)
            End If
            i += 1
        End While
        If sb.Length > 0 OrElse lstCur.Count > 0 Then
            lstCur.Add(sb.ToString)
            lstRows.Add(lstCur)
        End If
        Return lstRows
    End Function

End Class

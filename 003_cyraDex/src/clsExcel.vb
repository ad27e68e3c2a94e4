' Writes a DataTable to an Excel file through Office automation after asking the user for a save
' path, while grid exports are passed to the CSV routine. The export starts Excel, writes a bold
' header row of column names, then fills each column's values beneath it, saves, closes and
' releases the COM objects.
Imports Microsoft.Office.Interop

Public Class clsExcel

    ''' <summary>
    ''' Nothing Excel-specific happens here: the owner form and grid go straight to
    ''' clsCSV.LVExportToCSV.
    ''' </summary>
    Public Shared Sub LVExportToExcel(ByVal owner As Form, dgLV As DataGridView)
        clsCSV.LVExportToCSV(owner, dgLV)
        Return
    End Sub

    Public Shared Sub ExportToExcel(ByVal owner As Form, ByVal dt As DataTable)
        Dim c As Integer, strPath As String
        Dim sfd As New SaveFileDialog
        sfd.RestoreDirectory = True
        sfd.DefaultExt = "*.xls"
        sfd.Filter = "Excel File|*.xls"
        ' Only a Cancel result skips the export, so Excel is never started in that case.
        If sfd.ShowDialog(owner) <> DialogResult.Cancel Then
            strPath = sfd.FileName

            mdUtil.mdWait(True)

            Dim xlApp As New Excel.Application
            Dim xlBook As Excel.Workbook = xlApp.Workbooks.Add
            Dim xlSheet As Excel.Worksheet = xlApp.Sheets(1)
            Dim xlRange As Excel.Range

            ' These switches stop Excel from recalculating, filtering or outlining while cells are
            ' written one at a time.
            xlSheet.EnableCalculation = False
            xlSheet.EnableFormatConditionsCalculation = False
            xlSheet.EnableAutoFilter = False
            xlSheet.EnableOutlining = False
            xlBook.EnableAutoRecover = False

            c = 0
            For col As Integer = 0 To dt.Columns.Count - 1
                c += 1
                xlSheet.Cells(1, c).Value = dt.Columns(col).ColumnName
                xlSheet.Cells(1, c).font.bold = True
                ' The range spans the data rows below the header, sheet rows 2 to Rows.Count+1 of
                ' column c.
                xlRange = xlSheet.Cells.Range(xlSheet.Cells(2, c), xlSheet.Cells(dt.Rows.Count + 1, c))
                If dt.Columns(col).DataType Is GetType(System.DateTime) Then
                    xlRange.NumberFormatLocal = "dd/MM/yyyy"
                Else
                    xlRange.NumberFormat = "@"
                End If
                For row As Integer = 0 To dt.Rows.Count - 1
                    If dt.Rows(row).Item(col) IsNot DBNull.Value Then
                        ' Range.Cells is relative to the range's first cell, so row 0 lands in
                        ' sheet row 2. DBNull values leave the cell empty.
                        xlRange.Cells(row + 1, 1).Value = dt.Rows(row).Item(col)
                    End If
                Next
            Next

            xlSheet.SaveAs(strPath)
            xlApp.Workbooks.Close()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlSheet)
            xlSheet = Nothing
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlBook)
            xlBook = Nothing
            xlApp.Quit()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
            xlApp = Nothing

            mdUtil.mdWait(False)

        End If
    End Sub

End Class

' Keeps the port cell of each receipt printer grid row in step with its type cell: an empty type
' becomes 0, type 0 blanks the port and locks it, and any other type unlocks it. The same rule
' runs on value changes and on formatting, so rows filled from data follow it before anyone edits
' them.
Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    Private Class clsRetailBtn
        Public nId As Integer
        Public szBtnName As String
        Public szBtnText As String
        Public bIsSelect As Boolean
    End Class

    Private Sub dgRcpPnt_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgRcpPnt.CellValueChanged
        If dgRcpPnt.Columns(e.ColumnIndex).Name = "piCCType" Then
            ' An empty type is stored as 0 first, so the check below always compares a number.
            If dgRcpPnt.Rows(e.RowIndex).Cells("piCCType").Value Is DBNull.Value Then dgRcpPnt.Rows(e.RowIndex).Cells("piCCType").Value = 0

            ' Type 0 means the row has no port: any typed port is wiped, and it can't be edited.
            If dgRcpPnt.Rows(e.RowIndex).Cells("piCCType").Value = 0 Then
                dgRcpPnt.Rows(e.RowIndex).Cells("piCCPort").Value = ""
                dgRcpPnt.Rows(e.RowIndex).Cells("piCCPort").ReadOnly = True
            Else
                ' Any nonzero type only unlocks the port, leaving its old value in place.
                dgRcpPnt.Rows(e.RowIndex).Cells("piCCPort").ReadOnly = False
            End If
        End If
    End Sub

    Private Sub dgRcpPnt_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgRcpPnt.CellFormatting
        If dgRcpPnt.Columns(e.ColumnIndex).Name = "piCCType" Then
            ' Formatting also writes the 0, so a row shows its locked port when it is first
            ' painted.
            If dgRcpPnt.Rows(e.RowIndex).Cells("piCCType").Value Is DBNull.Value Then dgRcpPnt.Rows(e.RowIndex).Cells("piCCType").Value = 0

            If dgRcpPnt.Rows(e.RowIndex).Cells("piCCType").Value = 0 Then
                ' Written only when not blank yet: in Mono's grid each write repaints the row, which
                ' formats this cell again, without end.
                If Not "".Equals(dgRcpPnt.Rows(e.RowIndex).Cells("piCCPort").Value) Then dgRcpPnt.Rows(e.RowIndex).Cells("piCCPort").Value = ""
                dgRcpPnt.Rows(e.RowIndex).Cells("piCCPort").ReadOnly = True
            Else
                dgRcpPnt.Rows(e.RowIndex).Cells("piCCPort").ReadOnly = False
            End If
        End If
    End Sub
End Class

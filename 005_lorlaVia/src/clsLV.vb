' Fits a DataGridView's columns to the visible width. The columns are first sized to their
' content, and the leftover client width is then shared equally among the visible columns.
' VScrollBarWidth finds the grid's own vertical scrollbar so that its width is left out of that
' space while it is shown.
Imports System.Windows.Forms

Public Class clsLV

    Public Shared Function VScrollBarWidth(ByVal dgLV As DataGridView) As Integer
        Dim ctlR As Control = New Control

        ' The first VScrollBar child decides the result: its width if visible, otherwise 0. With
        ' no such child the result is 0.
        For Each ctlR In dgLV.Controls
            If ctlR.GetType Is GetType(VScrollBar) Then
                VScrollBarWidth = If(ctlR.Visible = True, ctlR.Width, 0)
                Exit Function
            End If
        Next

        Return 0
    End Function

    Public Shared Sub LVAutoColumn(ByVal dgLV As DataGridView)
        Dim Z As Integer
        Dim Sum As Integer = 0
        Dim NoOfVisibleColx As Integer = 0
        Dim adjustableWidth As Integer = 0
        If dgLV.Columns.Count = 0 Then Exit Sub

        mdUtil.mdWait(True)

        dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        For Z = 0 To dgLV.Columns.Count - 1
            If dgLV.Columns(Z).Visible = True Then
                Sum += dgLV.Columns(Z).Width
                NoOfVisibleColx += 1
            End If
        Next

        ' The row header costs its width plus one pixel, or one pixel when hidden, and five more
        ' pixels are kept as a margin.
        adjustableWidth = (dgLV.ClientRectangle.Width - Sum) - IIf(dgLV.RowHeadersVisible, dgLV.RowHeadersWidth + 1, 1) - 5
        adjustableWidth -= clsLV.VScrollBarWidth(dgLV)

        If adjustableWidth > 0 AndAlso NoOfVisibleColx > 0 Then
            ' The division gives a Double that is rounded on assignment to Integer. For example,
            ' 10 spare pixels over 3 columns gives 3 each, and 7 over 2 gives 3.5, which rounds to
            ' 4 each.
            adjustableWidth = adjustableWidth / NoOfVisibleColx
            For Z = dgLV.Columns.Count - 1 To 0 Step -1
                If dgLV.Columns(Z).Visible = True Then
                    dgLV.Columns(Z).Width += adjustableWidth
                End If
            Next
        End If

        mdUtil.mdWait(False)
    End Sub
End Class

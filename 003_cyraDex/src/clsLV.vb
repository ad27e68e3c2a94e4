Imports System.Data.SqlClient

Public Class clsLV


    Public Shared Function VScrollBarWidth(dgLV As DataGridView) As Integer

        Dim scB As New Control

        For Each scB In dgLV.Controls

            If scB.GetType Is GetType(VScrollBar) Then

                If scB.Visible Then
                    Return scB.Width
                Else
                    Return 0
                End If


            End If

        Next

        Return 0

    End Function


    ''' <summary>
    ''' Autosizes the columns of the grid and spreads the space that is left
    ''' evenly over the visible columns. Grids with 2000 rows or more are left as they are.
    ''' </summary>
    ''' <param name="dgLV">The datagridview to autoresize</param>
    Public Shared Sub LVAutoColumn(dgLV As DataGridView)

        Dim nIndx As Integer
        Dim nCurrentColumnsWidth As Integer = 0
        Dim nVisibleColumnCount As Integer = 0
        Dim nAvailableSpace As Integer = 0
        Dim nColumnPost As Integer

        If dgLV.Columns.Count = 0 Then Exit Sub

        mdUtil.mdWait(True)

        If dgLV.RowCount < 2000 Then
            dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            For nIndx = 0 To dgLV.Columns.Count - 1
                If dgLV.Columns(nIndx).Visible Then
                    nCurrentColumnsWidth = nCurrentColumnsWidth + dgLV.Columns(nIndx).Width
                    nVisibleColumnCount = nVisibleColumnCount + 1
                End If
            Next

            ' calculate the space that is left on the datagrid
            ' 5 = 1 pixel per each side of the border + 1 pixel per each side of every cell
            nAvailableSpace = dgLV.ClientRectangle.Width - nCurrentColumnsWidth - _
                IIf(dgLV.RowHeadersVisible, dgLV.RowHeadersWidth + 1, 1) - 5

            ' if there is a VScrollBar - this check is absolutely necessary or you
            ' will leave parts of the rightmost column unseen.
            nAvailableSpace = nAvailableSpace - VScrollBarWidth(dgLV)

            If nAvailableSpace > 0 AndAlso nVisibleColumnCount > 0 Then
                ' Distribute the available space evenly on all the cells
                nAvailableSpace = CInt(nAvailableSpace / nVisibleColumnCount)

                For nColumnPost = dgLV.Columns.Count - 1 To 0 Step -1
                    If dgLV.Columns(nColumnPost).Visible = True Then
                        dgLV.Columns(nColumnPost).Width += nAvailableSpace
                    End If
                Next
            End If

        End If

        mdUtil.mdWait(False)

    End Sub

End Class

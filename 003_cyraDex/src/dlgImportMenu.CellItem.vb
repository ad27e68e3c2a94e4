Partial Public Class dlgImportMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One spreadsheet cell: its column and row, the header it falls under (szType: the field name,
    ''' or "price" / "prop" for the price and property sections), its key (the field name, or the
    ''' header text of a price or property column) and its text.
    ''' </summary>
    Private Class CItem
        Public szKey As String = ""
        Public szVal As String = ""
        Public szType As String = ""
        Public nCol As Integer
        Public nRow As Integer
    End Class

    Partial Private Class CRowItem

        Public Sub New()
            lstItem = New List(Of CItem)
        End Sub

        ''' <summary>
        ''' The type of the header cell in column nCol ("" when the header has none): used on the
        ''' header row, whose items carry their column numbers.
        ''' </summary>
        Public Function GetTypeFromCol(ByVal nCol As Integer) As String
            For Each itm As CItem In lstItem
                If itm.nCol = nCol Then Return itm.szType
            Next
            Return ""
        End Function

        ''' <summary>
        ''' The key of the header cell in column nCol ("" when the header has none).
        ''' </summary>
        Public Function GetKeyFromCol(ByVal nCol As Integer) As String
            For Each itm As CItem In lstItem
                If itm.nCol = nCol Then Return itm.szKey
            Next
            Return ""
        End Function

    End Class

End Class

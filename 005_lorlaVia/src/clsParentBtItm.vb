''' <summary>
''' Keeps clsBtItm records in one list that starts with room for 100 but grows past that.
''' </summary>
Public Class clsParentBtItm

  Public _btFromBtn As Object
  Public _btRef As Object
  Public _lstBtItm As New List(Of clsBtItm)(100)

  Public Sub Clear()
    _lstBtItm.Clear()
  End Sub

  Public Sub Add(ByVal cBtItm As clsBtItm)
    _lstBtItm.Add(cBtItm)
  End Sub

End Class

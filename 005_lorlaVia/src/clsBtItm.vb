''' <summary>
''' Plain record of one button or item at a row and column, with a reference to a clsParentBtItm.
''' </summary>
Public Class clsBtItm

  ''' <summary>
  ''' Typed Object, so any value fits and callers must cast.
  ''' </summary>
  Public _btBtn As Object
  Public _btFromBtn As Object

  Public _bSel As Boolean

  Public _nRow As Integer
  Public _nCol As Integer

  Public _bStoItm As Boolean    'TRUE = item , False = button.
  Public _nSpCatid As Integer

  Public _ktnid As Integer
  Public _nID As Integer
  Public _szText As String
  Public _nBtnBit As enumBtnBit
  Public _nType As enumBtnType
  Public _cParentBtItm As clsParentBtItm

  Public _nForeColor As Integer
  Public _nBackColor As Integer
  Public _imgButton As Image

End Class

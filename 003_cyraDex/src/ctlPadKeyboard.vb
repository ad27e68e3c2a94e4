Imports CButtonLib

''' <summary>
''' On-screen keyboard: digits, letters, space and the keys back, clear and enter, laid out over the
''' control's size (SizeSmall draws smaller key text). Like ctlPadNum it only raises NumClick; the
''' owner changes its text box.
''' </summary>
Public Class ctlPadKeyboard
    Inherits UserControl

    ''' <summary>
    ''' The sender is the pad itself; szNum is the key's character (" " for space), "back", "clear"
    ''' or "enter".
    ''' </summary>
    Public Event NumClick(sender As Object, szNum As String)

    Private Shared ReadOnly _aRows() As String = {"1234567890", "QWERTYUIOP", "ASDFGHJKL", "ZXCVBNM"}
    Private ReadOnly _lstKey As New List(Of CButton)
    Private _txtControl As TextBox = Nothing
    Private _bSizeSmall As Boolean = False

    Public Sub New()
        For Each szRow As String In _aRows
            For Each c As Char In szRow
                AddKey(c.ToString, c.ToString)
            Next
        Next
        AddKey("Back", "back")
        AddKey("Clear", "clear")
        AddKey("Space", " ")
        AddKey("Enter", "enter")
        DoLayout()
    End Sub

    Public Property TextBoxControl As TextBox
        Get
            Return _txtControl
        End Get
        Set(value As TextBox)
            _txtControl = value
        End Set
    End Property

    Public Property SizeSmall As Boolean
        Get
            Return _bSizeSmall
        End Get
        Set(value As Boolean)
            _bSizeSmall = value
            DoLayout()
        End Set
    End Property

    Private Sub AddKey(ByVal szText As String, ByVal szKey As String)
        Dim bt As New CButton
        bt.Text = szText
        bt.Tag = szKey
        bt.TabStop = False
        AddHandler bt.ClickButtonArea, AddressOf Key_ClickButtonArea
        _lstKey.Add(bt)
        Controls.Add(bt)
    End Sub

    ''' <summary>
    ''' Four rows of keys, each row as wide as the control, and a fifth row of back, clear, space
    ''' and enter.
    ''' </summary>
    Private Sub DoLayout()
        If _lstKey.Count = 0 Then Exit Sub
        Dim nRowH As Integer = Math.Max(1, ClientSize.Height \ 5)
        Dim nKeyW As Integer = Math.Max(1, ClientSize.Width \ 10)
        Dim fnt As New Font("Arial", If(_bSizeSmall, 9.0F, 14.0F), FontStyle.Bold)
        Dim n As Integer = 0
        For r As Integer = 0 To _aRows.Length - 1
            Dim nLeft As Integer = (ClientSize.Width - nKeyW * _aRows(r).Length) \ 2
            For c As Integer = 0 To _aRows(r).Length - 1
                _lstKey(n).SetBounds(nLeft + c * nKeyW, r * nRowH, nKeyW - 2, nRowH - 2)
                _lstKey(n).Font = fnt
                n += 1
            Next
        Next
        Dim aWidth() As Integer = {2, 2, 4, 2}
        Dim x As Integer = 0
        For i As Integer = 0 To aWidth.Length - 1
            _lstKey(n).SetBounds(x, 4 * nRowH, aWidth(i) * nKeyW - 2, nRowH - 2)
            _lstKey(n).Font = fnt
            x += aWidth(i) * nKeyW
            n += 1
        Next
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        DoLayout()
    End Sub

    Private Sub Key_ClickButtonArea(sender As Object, e As MouseEventArgs)
        RaiseEvent NumClick(Me, CStr(CType(sender, Control).Tag))
        ' As ctlPadNum does, the caret goes to the end of the text the owner just changed.
        If _txtControl IsNot Nothing Then
            _txtControl.Focus()
            _txtControl.SelectionStart = _txtControl.TextLength
        End If
    End Sub

End Class

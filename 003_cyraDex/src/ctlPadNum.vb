''' <summary>
''' A numeric keypad user control where each digit, dot and clear button raises NumClick with a
''' string token. After each press, if a TextBox is assigned, focus moves to it with the caret at
''' the end of its text. KeyDot turns the dot button into an "enter" key, and KeyMinus turns the
''' clear button into a minus key. Each of these setters also relabels its button.
''' </summary>
Public Class ctlPadNum
    Public Event NumClick(sender As Object, szNum As String)
    Private _bKeyDot As Boolean = True
    ''' <summary>
    ''' Holds btDot's original font and text, saved the first time KeyDot is set False so they can
    ''' be restored later. Nothing means nothing has been saved yet.
    ''' </summary>
    Private _fntDot As Font = Nothing
    Private _szDotText As String = Nothing
    Private _bMinus As Boolean = False
    Private _txtControl As TextBox = Nothing


    Public Property TextBoxControl As TextBox
        Get
            Return _txtControl
        End Get
        Set(value As TextBox)
            _txtControl = value
        End Set
    End Property

    Public Property KeyDot As Boolean
        Get
            Return _bKeyDot
        End Get

        Set(value As Boolean)
            _bKeyDot = value
            If value = False Then
                If value = False Then
                    ' Saving only once keeps repeated False assignments from overwriting the
                    ' original with the replacement caption.
                    If _fntDot Is Nothing Then
                        _fntDot = btDot.Font
                        _szDotText = btDot.Text
                    End If
                    btDot.Text = "8"
                    btDot.Font = New Font("Wingdings 3", 26)
                End If
            ElseIf _fntDot IsNot Nothing Then
                btDot.Text = _szDotText
                btDot.Font = _fntDot
            End If
        End Set

    End Property


    Public Property KeyMinus As Boolean
        Get
            Return _bMinus
        End Get

        Set(value As Boolean)
            _bMinus = value
            If value = False Then
                btClr.Text = "X"
            Else
                btClr.Text = "-"
            End If
        End Set

    End Property


    Private Sub ctlPadNum_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackColor = Color.Transparent
    End Sub

    Private Sub btNum_ClickButtonArea(sender As Object, e As MouseEventArgs) Handles bt00.ClickButtonArea,
                bt01.ClickButtonArea, bt02.ClickButtonArea, bt03.ClickButtonArea, bt04.ClickButtonArea, bt05.ClickButtonArea,
                bt06.ClickButtonArea, bt07.ClickButtonArea, bt08.ClickButtonArea, bt09.ClickButtonArea, btDot.ClickButtonArea

        ' Digit buttons send their own caption. The dot button's token depends on KeyDot, not on
        ' its caption.
        Dim szNum As String = sender.Text
        If sender.Equals(btDot) Then
            If _bKeyDot = True Then
                szNum = "."
            Else
                szNum = "enter"
            End If
        End If
        RaiseEvent NumClick(Me, szNum)
        ' This runs after the event, so the caret lands at the end of any text a handler wrote.
        Call DoTextBoxSel()
    End Sub


    Private Sub btMinus_ClickButtonArea(sender As Object, e As MouseEventArgs) Handles btClr.ClickButtonArea
        If _bMinus = True Then
            ' With KeyMinus True, the caption was set to "-", so "-" is sent.
            RaiseEvent NumClick(Me, sender.Text)
        Else
            RaiseEvent NumClick(Me, "clear")
        End If
        Call DoTextBoxSel()
    End Sub

    Private Sub DoTextBoxSel()
        If _txtControl Is Nothing = False Then
            _txtControl.Focus()
            _txtControl.SelectionStart = _txtControl.TextLength
        End If
    End Sub

End Class

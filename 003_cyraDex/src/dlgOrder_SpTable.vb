''' <summary>
''' Collects a table number from an on-screen number pad or the keyboard and hands it back to the
''' caller through the public field _szTblNum. Load links the pad to txtTblNum, and both pad clicks
''' and form-level key presses add to or trim that same text box. OK normalises the text and closes
''' with DialogResult.OK only when something non-blank remains. Cancel closes with
''' DialogResult.Cancel.
''' </summary>
Public Class dlgOrder_SpTable

    ''' <summary>
    ''' The caller reads this after the dialog returns OK; btOK_Click sets it before the blank
    ''' check, so a rejected attempt still leaves the normalised text here.
    ''' </summary>
    Public _szTblNum As String
    Private Sub dlgOrder_SpTable_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Sp Table"

        mdChgCulture(Me, GetType(dlgOrder_SpTable))
        mdEventLogging(Me, True)

        CtlPadNum1.TextBoxControl = txtTblNum
        CtlPadNum1.KeyMinus = True
    End Sub

    Private Sub dlgOrder_SpTable_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' "enter" goes through btOK so the same normalising and blank check apply. "back" drops the
    ''' last character, and any other string is appended.
    ''' </summary>
    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
            Exit Sub
        ElseIf szNum = "clear" Then
            txtTblNum.Text = ""
            Exit Sub
        ElseIf szNum = "back" Then 'Back Space
            ' A nonzero Length counts as True, so empty text is left alone rather than calling
            ' Substring with -1.
            If txtTblNum.Text.Length Then
                txtTblNum.Text = txtTblNum.Text.Substring(0, txtTblNum.Text.Length - 1)
            End If
        Else
            ' Any selected text is deleted before appending. For example, "12" with "2" selected
            ' becomes "15" after pressing 5.
            txtTblNum.SelectedText = ""
            txtTblNum.Text &= szNum
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOrder_SpTable_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Only keys arriving while focus is elsewhere are handled here; the text box handles its
        ' own typing.
        If Not Me.ActiveControl.Equals(Me.txtTblNum) Then
            If e.KeyChar = Chr(8) Then 'Back Space
                If txtTblNum.Text.Length Then
                    txtTblNum.Text = txtTblNum.Text.Substring(0, txtTblNum.Text.Length - 1)
                End If
            Else
                txtTblNum.Focus()
                txtTblNum.Text &= e.KeyChar
                txtTblNum.SelectionStart = txtTblNum.Text.Length
            End If
        End If
    End Sub

    Private Sub dlgOrder_SpTable_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtTblNum.Focus()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click


        ' A full-width comma is turned into an ASCII comma before mdTrimNoSp runs.
        _szTblNum = txtTblNum.Text.Replace("，", ",")
        _szTblNum = mdTrimNoSp(_szTblNum)

        ' Blank input leaves the dialog open.
        If _szTblNum.Trim = "" Then
            Return
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class

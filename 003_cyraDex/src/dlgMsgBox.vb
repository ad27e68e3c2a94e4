' Shows a modal message box in its own form, following the VB MsgBox style and result values.
' ShowMsg builds the dialog, stores the style and text, shows it over the given parent, disposes
' it and returns the result that a button handler recorded. Load reads the style bits to choose
' which buttons show, their labels and their centred positions. Each click handler maps the style
' to a MsgBoxResult, sets DialogResult and closes the form.
Imports System.Windows.Forms

Public Class dlgMsgBox
    Private _nStyle As MsgBoxStyle
    ''' <summary>
    ''' Stays zero, which matches no MsgBoxResult member, if the dialog closes without a button
    ''' click.
    ''' </summary>
    Private _nResult As MsgBoxResult
    Private _szMsg As String

    Public Shared Function ShowMsg(fParent As Form, szMsg As String, Optional nStyle As MsgBoxStyle = MsgBoxStyle.OkOnly) As MsgBoxResult
        Dim f As New dlgMsgBox
        f.StartPosition = FormStartPosition.CenterScreen
        f._nStyle = nStyle
        f.Msg = szMsg
        f.ShowDialog(fParent)
        f.Dispose()
        ' _nResult is a plain field, so it can still be read after Dispose.
        Return f._nResult
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Tests the key code in WParam rather than keyData, so Enter with Shift or Ctrl also
        ' counts. It clicks the focused button, or OK when no button has focus, before
        ' AcceptButton sees the key.
        If (msg.WParam.ToInt32 = Keys.Enter) Then
            Dim bt As Button = TryCast(Me.ActiveControl, Button)
            If (bt Is Nothing) Then bt = Me.btOK
            bt.PerformClick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, CType(keyData, Keys))
    End Function

    Private Sub dlgMsgBox_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Public Property Msg As String
        Get
            ' The text lives only in txtMsg, so ShowMsg fills the control directly before the
            ' dialog is shown.
            Return txtMsg.Text
        End Get
        Set(value As String)
            txtMsg.Text = value
        End Set
    End Property
    Private Sub dlgMsgBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'text żë·Î ŔÖ´Ŕ˝.. ż©±âĽ­ caption şŻ°ć
        Me.Text = "MsgBox"
        mdTools.mdChgCulture(Me, GetType(dlgMsgBox))
        mdUtil.mdEventLogging(Me, True)

        ' Replaces the CenterScreen value that ShowMsg set.
        Me.StartPosition = FormStartPosition.CenterParent
        Dim nMargin As Integer = 10

        ' Masking with YesNoCancel (3) keeps the low two style bits, and 1 picks OK/Cancel. With a
        ' 300-wide form and 80-wide buttons, OK lands at 60 and Cancel at 160, leaving a gap
        ' centred on 150.
        If ((_nStyle And MsgBoxStyle.YesNoCancel) = MsgBoxStyle.OkCancel) Then
            Me.btOK.Left = (Me.Width - Me.btOK.Width) / 2 - Me.btOK.Width / 2 - nMargin
            Me.btCancel.Left = (Me.Width - Me.btOK.Width) / 2 + Me.btOK.Width / 2 + nMargin
            Me.btNo.Visible = False
        ElseIf (_nStyle And MsgBoxStyle.YesNo) Then
            Me.btOK.Left = (Me.Width - Me.btOK.Width) / 2 - Me.btOK.Width / 2 - nMargin
            Me.btNo.Left = (Me.Width - Me.btOK.Width) / 2 + Me.btOK.Width / 2 + nMargin
            Me.btOK.Text = mdTools.mdGetLangString(Me.Name, "Yes", "")
            Me.btCancel.Visible = False
        ElseIf (_nStyle And MsgBoxStyle.YesNoCancel) Then
            Me.btOK.Text = mdTools.mdGetLangString(Me.Name, "Yes", "")
            Me.btOK.Left = (Me.Width - Me.btOK.Width) / 2 - Me.btOK.Width - nMargin
            Me.btNo.Left = (Me.Width - Me.btOK.Width) / 2
            Me.btCancel.Left = (Me.Width - Me.btOK.Width) / 2 + Me.btOK.Width + nMargin
        Else
            Me.btOK.Left = (Me.Width - Me.btOK.Width) / 2
            Me.btNo.Visible = False
            Me.btCancel.Visible = False
        End If

    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' YesNo or YesNoCancel styles report Yes. OkOnly and OkCancel report Ok.
        If ((_nStyle And MsgBoxStyle.YesNo) <> 0) OrElse ((_nStyle And MsgBoxStyle.YesNoCancel) = MsgBoxStyle.YesNoCancel) Then
            _nResult = MsgBoxResult.Yes
        Else
            _nResult = MsgBoxResult.Ok
        End If
        ' ShowMsg ignores DialogResult and returns only _nResult.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        ' With the YesNo bit set, this button answers No.
        If (_nStyle And MsgBoxStyle.YesNo) Then
            _nResult = MsgBoxResult.No
        Else
            _nResult = MsgBoxResult.Cancel
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btNo_Click(sender As Object, e As EventArgs) Handles btNo.Click
        _nResult = MsgBoxResult.No
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

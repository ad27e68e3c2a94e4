''' <summary>
''' Edits an HTML text (the e-order refund policy). The caller fills txtEditor.HtmlText and reads
''' it back after OK; the text is edited as HTML source.
''' </summary>
Public Class dlgHtmlEditor

    ''' <summary>
    ''' The editor box: a multi-line text box whose HtmlText is its text.
    ''' </summary>
    Public Class HtmlTextBox
        Inherits System.Windows.Forms.TextBox

        Public Property HtmlText As String
            Get
                Return Me.Text
            End Get
            Set(value As String)
                Me.Text = If(value, "")
            End Set
        End Property
    End Class

    Private Sub dlgHtmlEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "HTML Editor"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgHtmlEditor))
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

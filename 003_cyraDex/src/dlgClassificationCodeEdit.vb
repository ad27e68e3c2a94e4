''' <summary>
''' A modal picker for choosing one item classification code: the caller sets _szCode before showing
''' it, Load fills a lookup from gdtItemClassificationCode and preselects that code, and OK writes
''' the chosen code back to _szCode and closes with DialogResult.OK. Cancel closes with
''' DialogResult.Cancel and leaves _szCode unchanged.
''' </summary>
Public Class dlgClassificationCodeEdit
    ''' <summary>
    ''' Two-way value: it is read in Load to preselect and overwritten only by a successful OK.
    ''' </summary>
    Public _szCode As String = ""

    Private Sub dlgClassificationCodeEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Classification Code Edit"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgClassificationCodeEdit))

        cbClassificationCode.Properties.DataSource = gdtItemClassificationCode
        ' The stored value is the Code column, while the closed box shows Description.
        cbClassificationCode.Properties.ValueMember = "Code"
        cbClassificationCode.Properties.DisplayMember = "Description"
        cbClassificationCode.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        cbClassificationCode.Properties.ShowHeader = True
        With cbClassificationCode.Properties.Columns
            .Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Code", "Code", 5))
            .Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Description", "Description"))
        End With
        ' Must follow the DataSource setup so the code can match a row; a code not in the table
        ' leaves nothing selected.
        cbClassificationCode.EditValue = _szCode
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Rejects Nothing, DBNull and an empty string, so _szCode is never left blank by OK.
        If cbClassificationCode.EditValue Is Nothing OrElse cbClassificationCode.EditValue Is DBNull.Value OrElse String.IsNullOrEmpty(cbClassificationCode.EditValue) Then
            MsgBox(mdTools.mdGetLangString("Global", "ClassificationCodeCannotEmpty", "Classification Code Cannot Empty"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        _szCode = cbClassificationCode.EditValue
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

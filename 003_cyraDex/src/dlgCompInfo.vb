Imports System.Data.SqlClient

''' <summary>
''' Company information (TCompany) of this database: the company name, registration number and GST
''' number that the receipts, the GST audit file and the reports print. The branch name is changed
''' in Change Branch Name.
''' </summary>
Public Class dlgCompInfo

    ''' <summary>
    ''' Reads and updates the TCompany row of the current gnBchid directly through SqlClient with
    ''' parameters. Load fills the three boxes from the first matching row and leaves them empty if
    ''' there is none. Save requires a company name and then writes the name, registration number
    ''' and GST number in one UPDATE. Only a save with no error starts a sync and lets OK close the
    ''' dialog.
    ''' </summary>
    Private Sub dlgCompInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCompInfo))

        Dim dt As New DataTable
        Using cn As New SqlConnection(mdGetSQLConnectString())
            Using da As New SqlDataAdapter(" SELECT cmpActComName, cmpRegNo, cmpGSTNo FROM TCompany WHERE bchid=@bchid ", cn)
                da.SelectCommand.Parameters.AddWithValue("@bchid", gnBchid)
                ' Fill opens and closes the connection by itself, so no explicit Open is needed
                ' here.
                da.Fill(dt)
            End Using
        End Using
        If dt.Rows.Count > 0 Then
            txtCompName.Text = mdUtil.mdStr(dt.Rows(0)("cmpActComName"))
            txtRegNo.Text = mdUtil.mdStr(dt.Rows(0)("cmpRegNo"))
            txtGSTNo.Text = mdUtil.mdStr(dt.Rows(0)("cmpGSTNo"))
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function Save() As Boolean
        If txtCompName.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
            txtCompName.Focus()
            Return False
        End If
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                cn.Open()
                ' All three values are written together. A blank registration or GST box stores an
                ' empty string.
                Using cmd As New SqlCommand(" UPDATE TCompany SET cmpActComName=@name, cmpRegNo=@regno, cmpGSTNo=@gstno WHERE bchid=@bchid ", cn)
                    cmd.Parameters.AddWithValue("@name", txtCompName.Text.Trim)
                    cmd.Parameters.AddWithValue("@regno", txtRegNo.Text.Trim)
                    cmd.Parameters.AddWithValue("@gstno", txtGSTNo.Text.Trim)
                    cmd.Parameters.AddWithValue("@bchid", gnBchid)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            ' On an exception the error is logged and Save returns False, so the dialog stays open
            ' with the values entered.
            mdLogException(ex, False, False, "dlgCompInfo.Save")
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
            Return False
        End Try
        ' The sync starts only after the UPDATE has run without an exception.
        clsCommon.DoSyncNow()
        Return True
    End Function

End Class

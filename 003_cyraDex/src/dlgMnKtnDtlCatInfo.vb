''' <summary>
''' Dialog that adds one category row to TMnKtnDtlCat from the entered name and hands the stored row
''' back to its caller through _dtCat. OK runs Save, which builds a single SQL batch, runs it, and
''' merges the returned row into _dtCat. The dialog closes with an OK result only after Save returns
''' True.
''' </summary>
Public Class dlgMnKtnDtlCatInfo

    ''' <summary>
    ''' Caller-supplied table that receives the new row, so it must be assigned before OK is
    ''' pressed.
    ''' </summary>
    Public _dtCat As DataTable
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgMnKtnDtlCatInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "MnKtnDtlCatInfo"
        Call mdUtil.mdEventLogging(Me, True)
    End Sub
    Private Function Save() As Boolean
        Dim dt As DataTable = New DataTable
        Dim bSuccess As Boolean = False
        Dim sInsField As String = ""
        Dim sInsValue As String = ""
        Dim sUpdate As String = ""
        Dim sSql As String = ""
        Dim sTable As String = ""

        sSql += " declare @Count int " + vbNewLine
        sSql += " declare @id int " + vbNewLine
        sSql += " declare @index int " + vbNewLine
        ' The new id is the current maximum plus one; for example, a maximum of 7 gives 8, and an
        ' empty table gives 1 through ISNULL. The index is derived the same way.
        sSql += " select @id=(ISNULL((Select max(mnktndtlcatid) From TMnKtnDtlCat),0)) " + vbNewLine
        sSql += " select @id=@id + 1 " + vbNewLine
        sSql += " select @index=(ISNULL((Select max(mnktndtlcatIndex) From TMnKtnDtlCat),0)) " + vbNewLine
        sSql += " select @index=@index + 1 " + vbNewLine
        sSql += " begin transaction " + vbNewLine
        ' @id and @index are passed as SQL variable names, so their values are worked out on the
        ' server inside the same batch.
        Call mdDBUtil.mdDBInstString(sInsField, sInsValue, "mnktndtlcatid", "@id", sUpdate, True)
        Call mdDBUtil.mdDBInstString(sInsField, sInsValue, "mnktndtlcatName", txtName.Text.Trim, sUpdate, False)
        Call mdDBUtil.mdDBInstString(sInsField, sInsValue, "mnktndtlcatIndex", "@index", sUpdate, True)
        sTable = "TMnKtnDtlCat"
        Call mdSqlTSql.mdSQLTransInsert(sSql, sTable, sInsField, sInsValue)
        sSql += " COMMIT TRANSACTION " + vbNewLine
        ' Selecting by @id in the same batch returns exactly the inserted row, which Merge then
        ' adds to _dtCat while keeping that table's pending changes.
        sSql += " select * from TMnKtnDtlCat where mnktndtlcatid=@id " + vbNewLine
        mdUtil.mdWait(True)
        mdSqlComm.mdSQLFillData(sSql, dt, False, Nothing)
        _dtCat.Merge(dt, True)
        mdUtil.mdWait(False)
        bSuccess = True
        Return bSuccess
    End Function

End Class

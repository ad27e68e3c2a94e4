''' <summary>
''' A dialog for renaming the document-number prefix used by stock issues and receives in the
''' current branch (gnBchid). On load it reads both current prefixes from TDocPrefix and shows them
''' as the old values. On OK, Save builds one SQL batch that rewrites every stored reference
''' starting with an old prefix to use the new one, and updates the TDocPrefix row to match. The
''' dialog closes with OK only when that batch returns 1; otherwise it stays open.
''' </summary>
Public Class dlgPatchDocPrefix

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

    Private Sub dlgPatchDocPrefix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Patch Doc Prefix"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgPatchDocPrefix))

        Dim StrSQL As String = ""
        Try
            Dim myDs As New DataSet

            ' Branch 9999 keeps its prefixes under docids 14 and 15, and other branches under 12
            ' and 13. Two SELECTs in one batch give two tables: table 0 is issue and table 1 is
            ' receive.
            If gnBchid = 9999 Then
                StrSQL = StrSQL & " SELECT docPrefix from TDocPrefix where docid=" & 14 & " And bchid=" & gnBchid & vbCrLf
                StrSQL = StrSQL & " SELECT docPrefix from TDocPrefix where docid=" & 15 & " And bchid=" & gnBchid & vbCrLf
            Else
                StrSQL = StrSQL & " SELECT docPrefix from TDocPrefix where docid=" & 12 & " And bchid=" & gnBchid & vbCrLf
                StrSQL = StrSQL & " SELECT docPrefix from TDocPrefix where docid=" & 13 & " And bchid=" & gnBchid & vbCrLf
            End If
            mdSQLFillData(StrSQL, myDs, False, Nothing)
            ' If a prefix row is missing, this indexing throws, and the Catch closes the dialog
            ' with Cancel.
            Me.txtOldIssue.Text = myDs.Tables(0)(0)(0)
            Me.txtOldReceive.Text = myDs.Tables(1)(0)(0)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try

    End Sub

  Private Function Save() As Boolean
    ' Save stays False on every early exit (user says No, prefix too long, old prefix empty,
    ' nothing entered), so the dialog stays open.
    Save = False

    If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToPatchDocumentPrefix", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Function

    Dim StrSQL As String = ""
    Dim tDocPrefix As String = ""
    Dim tOldRef As String = ""

    'Issue
    tDocPrefix = Me.txtNewIssue.Text.Trim
    tOldRef = Me.txtOldIssue.Text.Trim
    ' An empty new prefix skips this section, so either the issue or the receive prefix can be
    ' patched alone.
    If tDocPrefix = "" Then
    Else
            ' Each failed check exits before anything runs, because all SQL runs only at the end.
            ' A bad receive prefix also cancels a valid issue change.
            If tDocPrefix.Length > 7 Then
                MsgBox(mdGetLangString("Global", "CannotOver7Characters", ""), MsgBoxStyle.Exclamation)
                Exit Function
            End If
            ' Without an old prefix, the LIKE pattern would be just '%' and would match every
            ' reference.
            If tOldRef = "" Then Exit Function

            ' Doubling single quotes keeps each value whole inside its quoted SQL literal.
            tDocPrefix = tDocPrefix.Replace("'", "''")
            tOldRef = tOldRef.Replace("'", "''")

            ' RIGHT(...,6) keeps the last six characters. For example, "ISS000123" with new prefix
            ' "IS" becomes "IS000123".
            StrSQL = StrSQL & " UPDATE TStoIssHdr SET stoisshdrRefDocNo='" & tDocPrefix & "'+RIGHT(stoisshdrRefDocNo,6) where stoisshdrRefDocNo like '" & tOldRef & "%' and bchid=" & gnBchid & vbCrLf
            StrSQL = StrSQL & " UPDATE TStoIssDtl SET stoisshdrRefDocNo='" & tDocPrefix & "'+RIGHT(stoisshdrRefDocNo,6) where stoisshdrRefDocNo like '" & tOldRef & "%' and bchid=" & gnBchid & vbCrLf

            ' Branch 9999 has no TDOTrn references to rewrite; other branches also rewrite the
            ' delivery-order tables.
            If gnBchid <> 9999 Then
                StrSQL = StrSQL & " UPDATE TDOTrnHdr SET dotrnhdrRefDocNo='" & tDocPrefix & "'+RIGHT(dotrnhdrRefDocNo,6) where dotrnhdrRefDocNo like '" & tOldRef & "%'" & vbCrLf
                StrSQL = StrSQL & " UPDATE TDOTrnDtl SET dotrnhdrRefDocNo='" & tDocPrefix & "'+RIGHT(dotrnhdrRefDocNo,6) where dotrnhdrRefDocNo like '" & tOldRef & "%'" & vbCrLf
            End If

            ' The prefix row is updated in the same batch, so the next load shows the new prefix.
            If gnBchid = 9999 Then
                StrSQL = StrSQL & " UPDATE TDocPrefix SET docPrefix='" & tDocPrefix & "' where docid=" & 14 & " and bchid=" & gnBchid & vbCrLf
            Else
                StrSQL = StrSQL & " UPDATE TDocPrefix SET docPrefix='" & tDocPrefix & "' where docid=" & 12 & " and bchid=" & gnBchid & vbCrLf
            End If
    End If

        'Receive
        tDocPrefix = Me.txtNewReceive.Text.Trim
        tOldRef = Me.txtOldReceive.Text.Trim
        If tDocPrefix = "" Then
        Else
            If tDocPrefix.Length > 7 Then
                MsgBox(mdGetLangString("Global", "CannotOver7Characters", ""), MsgBoxStyle.Exclamation)
                Exit Function
            End If
            If tOldRef = "" Then Exit Function

            tDocPrefix = tDocPrefix.Replace("'", "''")
            tOldRef = tOldRef.Replace("'", "''")

            StrSQL = StrSQL & " UPDATE TStoIssHdr SET stoisshdrRefDocNo='" & tDocPrefix & "'+RIGHT(stoisshdrRefDocNo,6) where stoisshdrRefDocNo like '" & tOldRef & "%' and bchid=" & gnBchid & vbCrLf
            StrSQL = StrSQL & " UPDATE TStoIssDtl SET stoisshdrRefDocNo='" & tDocPrefix & "'+RIGHT(stoisshdrRefDocNo,6) where stoisshdrRefDocNo like '" & tOldRef & "%' and bchid=" & gnBchid & vbCrLf

            If gnBchid <> 9999 Then
                StrSQL = StrSQL & " UPDATE TDOTrnHdr SET dotrnhdrRefDocNo='" & tDocPrefix & "'+RIGHT(dotrnhdrRefDocNo,6) where dotrnhdrRefDocNo like '" & tOldRef & "%'" & vbCrLf
                StrSQL = StrSQL & " UPDATE TDOTrnDtl SET dotrnhdrRefDocNo='" & tDocPrefix & "'+RIGHT(dotrnhdrRefDocNo,6) where dotrnhdrRefDocNo like '" & tOldRef & "%'" & vbCrLf
            End If

            If gnBchid = 9999 Then
                StrSQL = StrSQL & " UPDATE TDocPrefix SET docPrefix='" & tDocPrefix & "' where docid=" & 15 & " and bchid=" & gnBchid & vbCrLf
            Else
                StrSQL = StrSQL & " UPDATE TDocPrefix SET docPrefix='" & tDocPrefix & "' where docid=" & 13 & " and bchid=" & gnBchid & vbCrLf
            End If
        End If


        ' Both new prefixes were empty, so there is nothing to run.
        If StrSQL = "" Then Exit Function

    ' Save counts the batch as successful only if mdSQLTransEndRet returns 1, which is checked
    ' below.
    StrSQL = StrSQL & " SELECT 1 " & vbCrLf

    mdUtil.mdWait(True)
    Dim Rslt = mdSQLTransEndRet(StrSQL, False)
    mdUtil.mdWait(False)

    If Rslt = 1 Then
      Save = True
    End If
  End Function


End Class

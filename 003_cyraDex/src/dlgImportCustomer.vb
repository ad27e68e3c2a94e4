''' <summary>
''' Imports customers (TCst) from a CSV file whose first line names the columns by their TCst
''' names (cstName, cstDispName, cstIC, cstTel, cstSMS, cstEmail, cstCardNum, cstBirthday,
''' cstAddr1 to cstAddr3, cstMemo); other columns are ignored. Import adds each row as a new
''' customer of this branch, leaving out card numbers already in use. EditInfo updates existing
''' customers instead, found by cstid or else by card number, with the non-empty values of the row.
''' </summary>
Public Class dlgImportCustomer

    ''' <summary>
    ''' The two modes share the CSV reading and column handling; they differ only in the SQL batch
    ''' each row becomes.
    ''' </summary>
    Public Enum enumImportType
        Import
        EditInfo
    End Enum

    ''' <summary>
    ''' Load reads this for the title and button text, and the browse and OK handlers branch on it,
    ''' so the caller sets it before showing the form.
    ''' </summary>
    Public _ImportType As enumImportType = enumImportType.Import

    ''' <summary>
    ''' Only these CSV columns are copied into TCst; in EditInfo a cstid column is also read, but
    ''' only to find the customer.
    ''' </summary>
    Private Shared ReadOnly _aszCol() As String = {"cstName", "cstDispName", "cstIC", "cstTel", "cstSMS", "cstEmail", "cstCardNum", "cstBirthday", "cstAddr1", "cstAddr2", "cstAddr3", "cstMemo"}
    ''' <summary>
    ''' Holds the most recently loaded CSV; each browse replaces it, and OK walks its rows.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub dlgImportCustomer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgImportCustomer))
        If _ImportType = enumImportType.EditInfo Then
            Me.Text = "Edit Customer Info"
            OK_Button.Text = mdTools.mdGetLangString(Me.Name, "Update", "Update")
        Else
            Me.Text = "Import Customer"
            OK_Button.Text = mdTools.mdGetLangString(Me.Name, "Import", "Import")
        End If
        dgLV.RowHeadersVisible = False
        dgLV.ReadOnly = True
        lbMsg.Text = ""
        ' Stays disabled until a CSV with at least one usable row is loaded.
        OK_Button.Enabled = False
    End Sub

    Private Sub btBrowse_Click(sender As Object, e As EventArgs) Handles btBrowse.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "CSV (*.csv)|*.csv|All files (*.*)|*.*"
            If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            txtFile.Text = dlg.FileName
        End Using
        Try
            ' If reading throws, the previous table, grid and button state are left as they were.
            _dtList = clsCSV.ReadCSV(txtFile.Text)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        dgLV.DataSource = _dtList
        lbMsg.Text = _dtList.Rows.Count & " " & mdTools.mdGetLangString(Me.Name, "Rows", "row(s)")
        ' EditInfo can run without a cstName column because it matches customers by cstid or card
        ' number; Import needs a name for every new customer.
        OK_Button.Enabled = _dtList.Rows.Count > 0 AndAlso (_dtList.Columns.Contains("cstName") OrElse _ImportType = enumImportType.EditInfo)
        If Not _dtList.Columns.Contains("cstName") AndAlso _ImportType = enumImportType.Import Then
            lbMsg.Text &= " - " & mdTools.mdGetLangString(Me.Name, "NoNameColumn", "column cstName not found")
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim nDone As Integer = 0
        Dim nSkip As Integer = 0
        mdUtil.mdWait(True)
        ' Each row gets its own parameter list and SQL batch and is sent on its own, so one row's
        ' result does not affect the others.
        For Each dr As DataRow In _dtList.Rows
            Dim szFields As String = ""
            Dim szValues As String = ""
            Dim szSet As String = ""
            Dim aParam As New List(Of Object)
            ' The same call feeds both the insert field and value lists and the SET list; Import
            ' uses the first two and EditInfo only szSet.
            For Each szCol As String In _aszCol
                If Not _dtList.Columns.Contains(szCol) Then Continue For
                Dim szVal As String = mdUtil.mdStr(dr(szCol)).Trim
                ' Blank cells are dropped in EditInfo so they never overwrite stored values with
                ' empty text.
                If _ImportType = enumImportType.EditInfo AndAlso szVal = "" Then Continue For
                ' A blank display name takes the name, e.g. cstName "Tan" with an empty
                ' cstDispName inserts "Tan"; in EditInfo the blank was already skipped above.
                If szCol = "cstDispName" AndAlso szVal = "" AndAlso _dtList.Columns.Contains("cstName") Then szVal = mdUtil.mdStr(dr("cstName")).Trim
                ' Only the date part is stored. An unparseable birthday becomes null on import but
                ' leaves the stored value alone on update.
                If szCol = "cstBirthday" Then
                    Dim dtBirth As Date
                    If Date.TryParse(szVal, dtBirth) Then
                        mdDBUtil.mdDBInstString(szFields, szValues, szCol, mdSQLAddParam(aParam, dtBirth.Date), szSet, True)
                    ElseIf _ImportType = enumImportType.Import Then
                        mdDBUtil.mdDBInstString(szFields, szValues, szCol, "null", szSet, True)
                    End If
                Else
                    mdDBUtil.mdDBInstString(szFields, szValues, szCol, mdSQLAddParam(aParam, szVal), szSet, True)
                End If
            Next
            Dim szCard As String = If(_dtList.Columns.Contains("cstCardNum"), mdUtil.mdStr(dr("cstCardNum")).Trim, "")

            Dim szSQL As String = ""
            szSQL &= " declare @cstid int " & vbCrLf
            szSQL &= " declare @Count int " & vbCrLf
            If _ImportType = enumImportType.EditInfo Then
                ' A row with no non-empty values counts as skipped without touching the database.
                If szSet = "" Then
                    nSkip += 1
                    Continue For
                End If
                ' A positive cstid takes precedence over the card number.
                If _dtList.Columns.Contains("cstid") AndAlso mdUtil.mdVal(dr("cstid")) > 0 Then
                    szSQL &= " SET @cstid=" & mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("cstid")))) & vbCrLf
                ElseIf szCard <> "" Then
                    ' The lookup is limited to this branch, and TOP 1 picks one row if several
                    ' share the card.
                    szSQL &= " SET @cstid=(SELECT TOP 1 cstid FROM TCst WHERE cstCardNum=" & mdSQLAddParam(aParam, szCard) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
                Else
                    nSkip += 1
                    Continue For
                End If
                ' Returning 0 here makes the row count as skipped.
                szSQL &= " IF @cstid IS NULL BEGIN SELECT 0 RETURN END " & vbCrLf
                ' The bchid condition means a cstid from another branch updates nothing, so
                ' @@ROWCOUNT is 0 and the row is skipped.
                szSQL &= " UPDATE TCst SET " & szSet & ", cstLastModifiedDate=GETDATE(), cstLastModifiedUser=" & mdSQLAddParam(aParam, glUsrName) & " WHERE cstid=@cstid AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
                szSQL &= " SELECT @@ROWCOUNT " & vbCrLf
            Else
                ' In Import mode the OK button is only enabled when this column exists.
                Dim szName As String = mdUtil.mdStr(dr("cstName")).Trim
                If szName = "" Then
                    nSkip += 1
                    Continue For
                End If
                If Not _dtList.Columns.Contains("cstDispName") Then mdDBUtil.mdDBInstString(szFields, szValues, "cstDispName", mdSQLAddParam(aParam, szName), szSet, True)
                For Each szCol As String In _aszCol
                    ' Missing text columns are written as empty strings; display name and birthday
                    ' are left out here because they are handled above.
                    If Not _dtList.Columns.Contains(szCol) AndAlso szCol <> "cstDispName" AndAlso szCol <> "cstBirthday" Then mdDBUtil.mdDBInstString(szFields, szValues, szCol, mdSQLAddParam(aParam, ""), szSet, True)
                Next
                For Each szCol As String In New String() {"cstAddr4", "cstAddr5", "cstAddr6", "cstAddr7", "cstCitizen", "cstRace", "cstGSTNo", "cstDebtorCode", "cstRfidSerial", "cstCmpRegNo"}
                    mdDBUtil.mdDBInstString(szFields, szValues, szCol, mdSQLAddParam(aParam, ""), szSet, True)
                Next
                mdDBUtil.mdDBInstString(szFields, szValues, "cstActive", mdSQLAddParam(aParam, 1), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstType", mdSQLAddParam(aParam, CInt(enumTCstType.Personal)), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstMale", mdSQLAddParam(aParam, 0), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstPriceGroup", mdSQLAddParam(aParam, 0), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstCreatedUser", mdSQLAddParam(aParam, glUsrName), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstDateCreated", "GETDATE()", szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstLastModifiedDate", "GETDATE()", szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstid", "@cstid", szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
                ' A card number already used in this branch ends the batch with 0 before the
                ' transaction starts; rows without a card are never checked, so running OK again
                ' adds them again.
                If szCard <> "" Then
                    szSQL &= " select @Count=(Select count(*) From TCst Where cstCardNum=" & mdSQLAddParam(aParam, szCard) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
                    szSQL &= " if @Count>0 BEGIN select 0 RETURN END " & vbCrLf
                End If
                szSQL &= " begin transaction " & vbCrLf
                ' The new id is the branch's highest cstid plus one, e.g. 41 gives 42; an empty
                ' branch starts at 1.
                szSQL &= " select @cstid=(ISNULL((Select max(cstid) From TCst where bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0))+1 " & vbCrLf
                mdSqlTSql.mdSQLTransInsert(szSQL, "TCst", szFields, szValues)
                szSQL &= " COMMIT TRANSACTION " & vbCrLf
                ' The new id is positive, so the row counts as done.
                szSQL &= " select @cstid " & vbCrLf
            End If

            Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
            ' Zero, null or anything not above zero counts as skipped.
            If mdUtil.mdVal(oRet) > 0 Then
                nDone += 1
            Else
                nSkip += 1
            End If
        Next
        mdUtil.mdWait(False)
        ' Sync is only triggered when at least one row was written.
        If nDone > 0 Then clsCommon.DoSyncNow()
        lbMsg.Text = String.Format("{0} done, {1} skipped", nDone, nSkip)
        MsgBox(lbMsg.Text, MsgBoxStyle.Information)
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

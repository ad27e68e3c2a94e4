''' <summary>
''' Lets the user list, add, rename and delete table groups in TTblGrp for the branch in gnBchid,
''' with add and edit offered only when gnBchid is 0 or 9999. On load, when gnBchid is 9999, it
''' fills _dtGrpEdit with a set of branch ids, and add and delete then repeat their row operation
''' once per id. btAdd and btEdit set _enumEditType and call Save. Save and btDelete_Click each
''' build one SQL batch that checks for conflicts, changes rows inside a transaction and ends by
''' selecting a single value: 0 means refused, and a positive id means done, after which InitVal
''' reloads the grid.
''' </summary>
Public Class frmTableGroup
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Setting DialogResult before closing is what lets a caller's ShowDialog return OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#Region "Code"
    Private _dtGrpEdit As DataTable
    Dim _enumEditType As enumEditType = enumEditType.Non

    Private Enum enumEditType
        Non = 0
        Add = 1
        Edit = 2
    End Enum

    Private Sub frmTableGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)

        Call mdTools.mdChgCulture(Me, GetType(frmTableGroup))

        '-- Edit Group
        If gnBchid = 9999 Then
            Dim strsql As String
            strsql = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable
            Call mdSQLFillData(strsql, _dtGrpEdit, False, Nothing)
        End If

        If gnBchid = 0 OrElse gnBchid = 9999 Then
            btAdd.Visible = True
            btEdit.Visible = True
        Else
            btAdd.Visible = False
            btEdit.Visible = False
        End If

        Call InitVal()
    End Sub

    ''' <summary>
    ''' Rebinds the grid to a fresh DataSet on every call, so running it after a save or delete
    ''' shows the changes; always returns True.
    ''' </summary>
    Private Function InitVal() As Boolean
        Dim ds As New DataSet
        Call mdSQLFillData("" _
                & " Select tblgrpid, tblgrpName" _
                & " from TTblGrp" _
                & " where bchid=" & gnBchid _
                & " order by tblgrpName; " _
                , ds, False, Nothing)
        gcList.DataSource = ds.Tables(0)

        ' The id stays in the bound row for Save and btDelete_Click to read but is hidden from the
        ' user.
        gvList.Columns("tblgrpid").Visible = False
        gvList.Columns("tblgrpName").Caption = mdTools.mdGetLangString(Me.Name, "Name", "")
        gvList.OptionsBehavior.ReadOnly = True
        gvList.OptionsBehavior.Editable = False
        InitVal = True
    End Function

    ''' <summary>
    ''' Returns True only when the batch reports a positive id; a cancelled dialog, a blank name or
    ''' a duplicate leaves it False, so the caller skips the reload.
    ''' </summary>
    Private Function Save() As Boolean
        Save = False
        Dim dlgEdit As New dlgEditInfo
        Dim nId As Integer
        ' dlgEditInfo is reused for a name-only edit, so its other fields are hidden and the form
        ' is shrunk.
        dlgEdit.lbDesp.Visible = False
        dlgEdit.txtDesp.Visible = False
        dlgEdit.btColor.Visible = False
        dlgEdit.ckActive.Visible = False
        dlgEdit.Height = 140
        nId = 0

        If _enumEditType = enumEditType.Add Then
            dlgEdit.txtName.Text = ""
            dlgEdit.Text = "New Table Group"
            nId = 0
        ElseIf _enumEditType = enumEditType.Edit Then
            ' btEdit_Click has already checked that a row is selected, and the focused row
            ' supplies the current name and the id to update.
            Dim dr As DataRow = gvList.GetFocusedDataRow

            dlgEdit.Text = "Edit Table Group"
            dlgEdit.txtName.Text = dr("tblgrpName")
            nId = dr("tblgrpid")
        End If

        If dlgEdit.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Trim(dlgEdit.txtName.Text) <> "" Then
                Dim strEditName As String = Trim(dlgEdit.txtName.Text)
                Dim strEditDisp As String = ""
                Dim strSql As String = ""
                Dim strSql2 As String = ""
                Dim strSql3 As String = ""
                strSql += " declare @tblgrpid int " & vbCrLf
                strSql += " declare @Count int " & vbCrLf
                If _enumEditType = enumEditType.Add Then
                    ' The duplicate check is limited to the current branch. In Edit the group's
                    ' own id is excluded, so saving an unchanged name such as group 5 keeps @Count
                    ' at 0.
                    strSql += " select @Count=(Select count(*) From TTblGrp Where tblgrpName=N'" & mdSQLMkStr(strEditName) & "' and bchid=" & gnBchid & ") " & vbCrLf
                    ' The new id is one more than the branch's highest: a maximum of 7 gives 8,
                    ' and no rows gives ISNULL 0, so 1.
                    strSql += " select @tblgrpid=(ISNULL((Select max(tblgrpid) From TTblGrp where bchid=" & gnBchid & "),0)) " & vbCrLf
                    strSql += " select @tblgrpid=@tblgrpid + 1 " & vbCrLf
                ElseIf _enumEditType = enumEditType.Edit Then
                    strSql += " select @Count=(Select count(*) From TTblGrp Where tblgrpName=N'" & mdSQLMkStr(strEditName) & "' and bchid=" & gnBchid & " AND tblgrpid<>" & nId & ") " & vbCrLf
                    strSql += " select @tblgrpid=(" & nId & ")" & vbCrLf
                End If
                ' On a duplicate the batch selects 0 and returns before the transaction starts,
                ' and Save turns that 0 into the exists message.
                strSql += " if @Count>0 BEGIN select 0 RETURN END " & vbCrLf

                strSql += " begin transaction " & vbCrLf
                ' The column and value text gathered in strSql2 and strSql3 is passed to
                ' mdSQLTransInsert for inserts, while strEditDisp is used for the update.
                Call mdDBInstString(strSql2, strSql3, "tblgrpName", strEditName, strEditDisp, False)
                Call mdDBInstString(strSql2, strSql3, "tblgrpActive", True, strEditDisp, False)

                If _enumEditType = enumEditType.Add Then
                    ' Passing True makes the id the @tblgrpid variable declared at the top of the
                    ' batch instead of a literal.
                    Call mdDBInstString(strSql2, strSql3, "tblgrpid", "@tblgrpid", strEditDisp, True)
                    If gnBchid = 9999 Then
                        Dim strSqls As String
                        Dim strSqls3 As String
                        For n As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                            ' Each pass starts again from the shared column lists, so only the
                            ' current row's bchid is added rather than piling up across passes.
                            strSqls = strSql2
                            strSqls3 = strSql3
                            Call mdDBInstString(strSqls, strSqls3, "bchid", _dtGrpEdit.Rows(n).Item("bchid"), "|", False)
                            Call mdSQLTransInsert(strSql, "TTblGrp", strSqls, strSqls3)
                        Next
                    Else
                        Call mdDBInstString(strSql2, strSql3, "bchid", gnBchid, "|", False)
                        Call mdSQLTransInsert(strSql, "TTblGrp", strSql2, strSql3)
                    End If
                ElseIf _enumEditType = enumEditType.Edit Then
                    ' With gnBchid 9999 the update has no branch filter, so it renames the group
                    ' in every branch that holds that id.
                    Call mdSQLTransSet(strSql, "TTblGrp", strEditDisp, "tblgrpid=@tblgrpid" & If(gnBchid = 9999, "", " AND bchid=" & gnBchid))
                End If

                strSql += " COMMIT TRANSACTION " & vbCrLf
                ' The final select returns the new or edited id, which is positive on success.
                strSql += " Select @tblgrpid " & vbCrLf

                Dim ds As New DataSet
                Call mdSQLFillData(strSql, ds, False, Nothing)

                ' The reply must be an Integer; any other type falls through with no message and
                ' Save stays False.
                If TypeOf ds.Tables(0)(0)(0) Is Integer Then
                    If ds.Tables(0)(0)(0) > 0 Then
                        Save = True
                    ElseIf ds.Tables(0)(0)(0) = 0 Then
                        MsgBox(mdTools.mdGetLangString(Me.Name, "TableGroupAlreadyExists", ""), MsgBoxStyle.Exclamation)
                    End If
                End If
            End If
        End If
    End Function

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        _enumEditType = enumEditType.Add
        If Save() = True Then
            Call InitVal()
        End If
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub

        _enumEditType = enumEditType.Edit
        If Save() = True Then
            Call InitVal()
        End If
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisItem", ""), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then Exit Sub

        Dim dr As DataRow = gvList.GetFocusedDataRow
        Dim strSql As String = ""
        strSql = " declare @tblgrpid int " & vbCrLf
        strSql += " declare @Count int " & vbCrLf
        strSql += " select @tblgrpid=(" & dr("tblgrpid") & ") " & vbCrLf
        ' A group that is still referenced in TStoItmAcc is not deleted; the batch selects 0 and
        ' the in-use message is shown.
        strSql += " select @Count=(Select count(*) From TStoItmAcc Where tblgrpid=@tblgrpid) " & vbCrLf
        strSql += " if @Count>0 BEGIN select 0 RETURN END " & vbCrLf
        strSql += " begin transaction " & vbCrLf
        If gnBchid = 9999 Then
            ' Deletes the same group id from each branch in _dtGrpEdit and calls
            ' mdDBUpdateChangeTable for each branch, which the single-branch path does not do.
            For n As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                Call mdSQLTransDelete(strSql, "TTblGrp", "tblgrpid=@tblgrpid AND bchid=" & _dtGrpEdit.Rows(n).Item("bchid"))
                Call mdDBUpdateChangeTable(strSql, "TTblGrp", _dtGrpEdit.Rows(n).Item("bchid"))
            Next
        Else
            Call mdSQLTransDelete(strSql, "TTblGrp", "tblgrpid=@tblgrpid AND bchid=" & gnBchid)
        End If
        strSql += " COMMIT TRANSACTION " & vbCrLf
        ' Returning the deleted id, which is positive for stored ids, is what triggers the grid
        ' reload below.
        strSql += " Select @tblgrpid " & vbCrLf

        Dim ds As New DataSet
        Call mdSQLFillData(strSql, ds, False, Nothing)

        If TypeOf ds.Tables(0)(0)(0) Is Integer Then
            If ds.Tables(0)(0)(0) > 0 Then
                Call InitVal()
            ElseIf ds.Tables(0)(0)(0) = 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "ColorCodeInUsedCannotDelete", ""), MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

#End Region

End Class

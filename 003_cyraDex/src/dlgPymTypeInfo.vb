''' <summary>
''' A modal dialog for creating or editing one payment type row in TPymType, keyed by the public
''' _nId and the current branch id. On load it reads the row through DispDetail and fills the form.
''' If no row exists, the dialog switches to new mode. It then applies the mutual-exclusion rules
''' between Sign Bill, Expenses and Multi-Payment. OK calls Save, which checks the form and builds
''' one T-SQL batch that runs a duplicate-name check, an insert or update, and a final select of the
''' id. The dialog closes only when Save returns True. When the branch id is 9999, the batch repeats
''' the write for every active branch listed in _dtGrpEdit.
''' </summary>
Public Class dlgPymTypeInfo
    Public _nId As Integer = 0
    Public _bNew As Boolean = False
    Private _nBchid As Integer
    Private _dtGrpEdit As DataTable
    Private _bInit As Boolean = False

    ''' <summary>
    ''' Save shows its own message on failure, so the dialog stays open and keeps the user's input
    ''' for correction.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters here. DispDetail must fill the checkboxes before _bInit is set, so that
    ''' loading values does not trigger the exclusion rules halfway through.
    ''' </summary>
    Private Sub dlgPymTypeInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String

        Text = "Payment Type Info"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgPymTypeInfo))

        ' With branch id 9999, this loads the bchinfoid values of the active TBchInfo rows under
        ' 9999, aliased as bchid. Save loops over these rows to write to each branch.
        If gnBchid = 9999 Then
            strSQL = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999 and bchinfoActive=1"
            _dtGrpEdit = New DataTable
            mdSqlComm.mdSQLFillData(strSQL, _dtGrpEdit, False, Nothing)
        End If

        _nBchid = gnBchid

        ckGovTax.Visible = False
        ckSvcFee.Visible = False

        ' In the eStore module the e-invoice checkbox is hidden. Save then writes
        ' pymtypeEinvSubmit as True, whatever the checkbox holds.
        ckEinvSubmission.Visible = If(gModuleType = ModuleType.eStore, False, True)

        DispDetail()
        _bInit = True
        ' This is called once by hand after _bInit is set, so the rules are applied to the values
        ' just loaded.
        ckSignBill_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Expenses and Sign Bill exclude each other, and either one excludes Multi-Payment. If a
    ''' loaded row has both Expenses and Sign Bill set, Expenses is checked first and wins. Sign
    ''' Bill is then cleared and disabled, and Multi-Payment is cleared and disabled too.
    ''' </summary>
    Private Sub ckSignBill_CheckedChanged(sender As Object, e As EventArgs) Handles ckSignBill.CheckedChanged, ckExpenses.CheckedChanged
        ' The _bInit guard skips the rules while DispDetail is setting the checkboxes one by one.
        If _bInit Then
            If ckExpenses.Checked Then
                ckSignBill.Checked = False
                ckSignBill.Enabled = False
            ElseIf ckSignBill.Checked Then
                ckExpenses.Checked = False
                ckExpenses.Enabled = False
            Else
                ckExpenses.Enabled = True
                ckSignBill.Enabled = True
            End If

            If ckExpenses.Checked OrElse ckSignBill.Checked Then
                ckMultiPym.Checked = False
                ckMultiPym.Enabled = False
            Else
                ckMultiPym.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This returns False and sets _bNew when no row matches _nId and _nBchid. For example, the
    ''' default _nId of 0 usually opens a blank form with Active checked. Null columns load as empty
    ''' text or unchecked boxes.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim dt As New DataTable
        Dim dr As DataRow

        mdSqlComm.mdSQLFillData(" Select * from TPymType where pymtypeid=" & _nId & " and bchid=" & _nBchid, dt, False, Nothing)

        If dt.Rows.Count = 0 Then
            ckActive.Checked = True
            _bNew = True
            Return False
        End If

        dr = dt.Rows(0)

        txtName.Text = CStr(If(dr("pymtypeName") Is DBNull.Value, "", dr("pymtypeName")))
        txtOthers.Text = CStr(If(dr("pymtypeOthersText") Is DBNull.Value, "", dr("pymtypeOthersText")))
        txtCardPrefixNo.Text = CStr(If(dr("pymtypeCardPrefixNo") Is DBNull.Value, "", dr("pymtypeCardPrefixNo")))
        ckActive.Checked = CBool(If(dr("pymtypeActive") Is DBNull.Value, False, dr("pymtypeActive")))
        ckOpenDrawer.Checked = CBool(If(dr("pymtypeOpenDrw") Is DBNull.Value, False, dr("pymtypeOpenDrw")))
        ckSvcFee.Checked = CBool(If(dr("pymtypeSvcTax") Is DBNull.Value, False, dr("pymtypeSvcTax")))
        ckGovTax.Checked = CBool(If(dr("pymtypeGovTax") Is DBNull.Value, False, dr("pymtypeGovTax")))
        ckMultiPym.Checked = CBool(If(dr("pymtypeAllowMultipym") Is DBNull.Value, False, dr("pymtypeAllowMultipym")))
        ckExpenses.Checked = CBool(If(dr("pymtypeExpenses") Is DBNull.Value, False, dr("pymtypeExpenses")))
        ckSignBill.Checked = CBool(If(dr("pymtypeSignBill") Is DBNull.Value, False, dr("pymtypeSignBill")))
        ckShowCardName.Checked = CBool(If(dr("pymtypeShowCardName") Is DBNull.Value, False, dr("pymtypeShowCardName")))
        ckEinvSubmission.Checked = CBool(If(dr("pymtypeEinvSubmit") Is DBNull.Value, False, dr("pymtypeEinvSubmit")))
        ' A row flagged as system-controlled keeps its name locked, but its other settings can
        ' still be edited.
        If dr("pymtypeIsSystemCtrl") IsNot DBNull.Value Then
            If dr("pymtypeIsSystemCtrl") = True Then
                txtName.ReadOnly = True
            End If
        End If

        Return True
    End Function

    Private Function Save() As Boolean
        Dim strSQL As String = ""
        Dim strKey As String = ""
        Dim strVal As String = ""
        Dim strCond As String = ""
        Dim ret As Object

        ' These checks run before mdWait(True), so an early return never leaves the wait state
        ' switched on.
        Save = False

        If txtName.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", ""), MsgBoxStyle.Exclamation)
            Return Save
        End If

        ' Save repeats the exclusion rules here and does not rely on the checkbox enabling alone.
        If ckSignBill.Checked = True AndAlso ckMultiPym.Checked = True Then
            MsgBox("It is not allowed to check both Sign Bill and Multi-Payment at the same time.", MsgBoxStyle.Exclamation)
            Return Save
        End If

        If ckExpenses.Checked = True AndAlso ckMultiPym.Checked = True Then
            MsgBox("It is not allowed to check both Expenses and Multi-Payment at the same time.", MsgBoxStyle.Exclamation)
            Return Save
        End If

        If ckExpenses.Checked = True AndAlso ckSignBill.Checked = True Then
            MsgBox("It is not allowed to check both Sign Bill and Expenses at the same time.", MsgBoxStyle.Exclamation)
            Return Save
        End If
        mdUtil.mdWait(True)

        strSQL &= " declare @pymtypeid int " & vbCrLf
        strSQL &= " declare @Count int " & vbCrLf
        strSQL &= " declare @Index int " & vbCrLf
        If _bNew Then
            ' The next id is the highest id in this branch plus one. If the branch's max pymtypeid
            ' is 7, the new id is 8; if the branch has no rows, ISNULL gives 0 and the id is 1.
            ' The display index instead uses the max over the whole table.
            strSQL &= " select @pymtypeid=(ISNULL((Select max(pymtypeid) From TPymType where bchid=" & _nBchid & "),0)) " & vbCrLf
            strSQL &= " select @pymtypeid=@pymtypeid + 1 " & vbCrLf
            strSQL &= " select @Index=(ISNULL((Select max(pymtypeIndex) From TPymType),0)+1) " & vbCrLf
        Else
            strSQL &= " select @pymtypeid=" & _nId & vbCrLf
        End If

        ' This counts other rows in the branch with the same trimmed name, leaving out the row
        ' itself. When that count is above 0, the batch selects a message string and returns
        ' before the transaction begins.
        strSQL &= " select @Count=(Select count(*) From TPymType Where pymtypeid<>@pymtypeid AND bchid=" & _nBchid & " and pymtypeName=N'" & mdDBUtil.mdSQLMkStr(txtName.Text.Trim) & "') " & vbCrLf
        strSQL &= " if @Count>0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name Already Exist")) & "' RETURN END " & vbCrLf
        strSQL &= " begin transaction " & vbCrLf
        ' Each call passes the same strKey, strVal and strCond buffers, which later form the
        ' insert column and value lists and the update condition.
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeName", txtName.Text.Trim, strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeOthersText", txtOthers.Text.Trim, strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeCardPrefixNo", txtCardPrefixNo.Text.Trim, strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeActive", If(ckActive.Checked, 1, 0), strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeOpenDrw", If(ckOpenDrawer.Checked, 1, 0), strCond, False)
        ' GovTax, SvcTax and ExFee are always written as 1, and Value as 0. The GovTax and SvcTax
        ' checkboxes are hidden on load.
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeGovTax", 1, strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeSvcTax", 1, strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeAllowMultipym", If(ckMultiPym.Checked, 1, 0), strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeValue", 0, strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeExFee", 1, strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeExpenses", If(ckExpenses.Checked, 1, 0), strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeSignBill", If(ckSignBill.Checked, 1, 0), strCond, False)
        mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeShowCardName", If(ckShowCardName.Checked, 1, 0), strCond, False)
        If ckEinvSubmission.Visible Then
            mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeEinvSubmit", If(ckEinvSubmission.Checked, 1, 0), strCond, False)
        Else
            mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeEinvSubmit", True, strCond, False)
        End If
        If _bNew Then
            mdDBUtil.mdDBInstString(strKey, strVal, "cmpid", 0, strCond, False)
            mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeIsSystemCtrl", 0, strCond, False)
            ' A True last argument passes @Index and @pymtypeid as SQL variable names, not literal
            ' values.
            mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeIndex", "@Index", strCond, True)
            mdDBUtil.mdDBInstString(strKey, strVal, "pymtypeid", "@pymtypeid", strCond, True)

            If _nBchid = 9999 Then
                ' In group mode the id was computed against bchid 9999. That single @pymtypeid is
                ' used for the insert into every listed branch.
                For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                    ' Copies are taken so that the bchid added for one branch is not carried into
                    ' the shared lists for the next iteration.
                    Dim strKeyBch As String = strKey
                    Dim strValBch As String = strVal
                    mdDBUtil.mdDBInstString(strKeyBch, strValBch, "bchid", _dtGrpEdit.Rows(i).Item("bchid"), "|", False)
                    mdSqlTSql.mdSQLTransInsert(strSQL, "TPymType", strKeyBch, strValBch)
                    mdDBUtil.mdDBUpdateChangeTable(strSQL, "TPymType", _dtGrpEdit.Rows(i).Item("bchid"))
                Next
            Else
                mdDBUtil.mdDBInstString(strKey, strVal, "bchid", _nBchid, "|", False)
                mdSqlTSql.mdSQLTransInsert(strSQL, "TPymType", strKey, strVal)
            End If
        Else
            If _nBchid = 9999 Then
                For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                    ' An update in group mode matches @pymtypeid in each listed branch, so rows
                    ' with that id in those branches get the same values.
                    mdSqlTSql.mdSQLTransSet(strSQL, "TPymType", strCond, "pymtypeid=@pymtypeid AND bchid=" & _dtGrpEdit.Rows(i).Item("bchid"))
                    mdDBUtil.mdDBUpdateChangeTable(strSQL, "TPymType", _dtGrpEdit.Rows(i).Item("bchid"))
                Next
            Else
                mdSqlTSql.mdSQLTransSet(strSQL, "TPymType", strCond, "pymtypeid=@pymtypeid AND bchid=" & _nBchid)
            End If

        End If
        strSQL &= " COMMIT TRANSACTION " & vbCrLf
        strSQL &= " select @pymtypeid " & vbCrLf
        ' The last select decides the result. A positive integer id means success and is stored in
        ' _nId, where the caller can read the new id. A string, such as the duplicate-name
        ' message, is shown as-is. Zero or a negative value shows a generic SQL error.
        ret = mdSqlComm.mdSQLTransEndRet(strSQL, False)

        If TypeOf ret Is Integer Then
            If ret > 0 Then
                _nId = CInt(ret)
                Save = True
            Else
                MsgBox(mdTools.mdGetLangString("Global", "SQLInternelError", ""), MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox(ret, MsgBoxStyle.Exclamation)
        End If

        mdUtil.mdWait(False)
    End Function

End Class

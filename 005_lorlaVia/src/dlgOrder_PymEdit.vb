' A dialog for changing the payment type of one payment row of a transaction. On load it reads the
' payment plus two lists of payment types in one batch. If the row is missing, duplicated, or has
' an internal-use type, it closes at once with Cancel; otherwise it fills the display fields and a
' lookup of selectable types. On OK, Save sends one transactional SQL batch that updates the
' payment row and, when the header has a single payment, the header too. It then logs the change.
' The caller must set both public ids before the form loads.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Grid

Public Class dlgOrder_PymEdit

    ''' <summary>
    ''' Set by the caller before showing; Load and Save concatenate both ids directly into their SQL
    ''' text.
    ''' </summary>
    Public _nHdrId As Integer
    Public _nPymId As Integer

    Private Sub dlgOrder_PymEdit_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' When Save returns False the dialog stays open, so the user can pick a type again or
        ' retry.
        If Save() = False Then Exit Sub
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btNo_Click(sender As Object, e As EventArgs) Handles btNo.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOrder_PymEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Payment Edit"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_PymEdit))

        mdEventLogging(Me, True)
        Try
            Dim ds As New DataSet
            Dim sSQLCmd As String = ""
            ' The three queries come back as Tables(0), (1) and (2): the payment row, the types
            ' offered as the new type (active, and either id 1 or not system-controlled), and the
            ' internal-use types that block editing.
            sSQLCmd += " SELECT * FROM VTrnPym WHERE trnhdrid=" & _nHdrId & " AND trnpymid=" & _nPymId & vbCrLf
            sSQLCmd += " SELECT pymtypeid, pymtypeName FROM TPymType WHERE pymtypeActive=1 AND (pymtypeid=1 OR pymtypeIsSystemCtrl=0) ORDER BY pymtypeid " & vbCrLf
            sSQLCmd += " SELECT pymtypeid, pymtypeName FROM TPymType WHERE (pymtypeInternalUse=1) ORDER BY pymtypeid " & vbCrLf
            Using cnSQL As New clsSQLConn(mdGetSQLConnectString(False))
                cnSQL.FillData(sSQLCmd, ds, Nothing)
            End Using
            If ds.Tables(0).Rows.Count = 0 Then
                dlgMsgBox.ShowMsg(Me, "Record Not Found", MsgBoxStyle.Exclamation)
                GoTo errRtn
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                dlgMsgBox.ShowMsg(Me, "Multiple payment type. Cannot Edit.", MsgBoxStyle.Exclamation)
                GoTo errRtn
            ElseIf ds.Tables(2).Select("pymtypeid=" & ds.Tables(0).Rows(0).Item("pymtypeid")).Length > 0 Then
                dlgMsgBox.ShowMsg(Me, "Payment Type : " & ds.Tables(0).Rows(0).Item("pymtypeName") & " not allow to edit.", MsgBoxStyle.Exclamation)
                GoTo errRtn
            End If
            With ds.Tables(0).Rows(0)
                txtRcpNo.Text = .Item("trnhdrRcpStr")
                ' For example, 1234.5 shows as "1,234.50" and -20 as "-20.00"; Save parses this
                ' text back with mdVal for the log.
                txtTotalAmt.Text = Format(.Item("trnpymAmt"), "#,##0.00;-#,##0.00")
                txtCurPymType.Text = .Item("pymtypeName")
                txtPymRefNo.Text = .Item("trnpymNo")
            End With
            cbNewPymType.Properties.DataSource = ds.Tables(1).DefaultView
            cbNewPymType.Properties.DisplayMember = "pymtypeName"
            cbNewPymType.Properties.ValueMember = "pymtypeid"
            cbNewPymType.Properties.TextEditStyle = TextEditStyles.HideTextEditor
            cbNewPymType.Properties.ShowHeader = False
            cbNewPymType.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() With {.FieldName = "pymtypeName"})
            ' Preselects type 1, which the second query keeps whenever it is active.
            cbNewPymType.EditValue = 1
        Catch ex As Exception
            Call clsCommon.LogException("dlgSalesPymEdit.Load : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.Exclamation)
            GoTo errRtn
        End Try

        Exit Sub
' Reached from every refusal and from any exception, so the caller always gets Cancel when nothing
' was loaded.
errRtn:
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function Save() As Boolean
        ' Every early exit leaves the result False; only a batch that returns an integer sets
        ' True.
        Save = False
        If cbNewPymType.EditValue Is Nothing Then
            dlgMsgBox.ShowMsg(Me, "Please select new payment type", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        Dim sInsFld As String = ""
        Dim sInsVal As String = ""
        Dim sUpd As String = ""

        Dim sSQLCmd As String = ""

        Call mdWait(True)
        Try
            sSQLCmd += " declare @docCardNumid int " & vbCrLf
            sSQLCmd += " BEGIN TRANSACTION " & vbCrLf

            Call clsDBExec.SQLGetDocName(sSQLCmd, "@docCardNumid", txtPymRefNo.Text.Trim, False)

            Call mdDBInstString(sInsFld, sInsVal, "trnpymType", cbNewPymType.EditValue, sUpd, False)
            Call mdDBInstString(sInsFld, sInsVal, "pymtypeid", cbNewPymType.EditValue, sUpd, False)
            Call mdDBInstString(sInsFld, sInsVal, "trnpymNo", txtPymRefNo.Text.Trim, sUpd, False)
            ' sUpd holds the three set clauses built above; the update is limited to this header
            ' and payment pair.
            Call mdSQLTransSet(sSQLCmd, "TTrnPym", sUpd, "trnhdrid=" & _nHdrId & " AND trnpymid=" & _nPymId)

            ' The header's type and document reference change only when the transaction has
            ' exactly one payment row; with split payments the header is left as it is.
            sSQLCmd += " IF (SELECT COUNT(*) FROM TTrnPym WHERE trnhdrid=" & _nHdrId & ")=1 BEGIN " & vbCrLf
            ' Buffers are cleared so the payment columns do not carry into the header update.
            sInsFld = "" : sInsVal = "" : sUpd = ""
            Call mdDBInstString(sInsFld, sInsVal, "trnhdrPymType", cbNewPymType.EditValue, sUpd, False)
            ' The True flag marks this value as the SQL variable declared at the start of the
            ' batch, not as a literal.
            Call mdDBInstString(sInsFld, sInsVal, "trnhdrPymNoDocid", "@docCardNumid", sUpd, True)
            Call mdSQLTransSet(sSQLCmd, "TTrnHdr", sUpd, "trnhdrid=" & _nHdrId)
            sSQLCmd += " END " & vbCrLf

            sSQLCmd += " COMMIT TRANSACTION " & vbCrLf
            ' The trailing SELECT 1 yields an integer scalar; any other result is shown to the
            ' user as an error message.
            sSQLCmd += " SELECT 1 " & vbCrLf

            Using cnSQL As New clsSQLConn(mdGetSQLConnectString(False))
                Dim dRes As Object = cnSQL.ExecuteScalar(sSQLCmd)
                If TypeOf (dRes) Is Integer Then
                    Call clsDBExec.DoDBLog(enumDBLog.LogChangePaymentType, txtRcpNo.Text & " : " & txtCurPymType.Text & " to " & cbNewPymType.Properties.GetDisplayText(cbNewPymType.EditValue), mdVal(txtTotalAmt.Text), "", "", "")
                    Save = True
                Else
                    dlgMsgBox.ShowMsg(Me, dRes, MsgBoxStyle.Exclamation)
                    Exit Function
                End If
            End Using

        Catch ex As Exception
            Call clsCommon.LogException("dlgSalesPymEdit.Save : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.Exclamation)
            Exit Function
        Finally
            ' Runs on every path, including the early exits inside the Try, so the wait state is
            ' always cleared.
            Call mdWait(False)
        End Try

    End Function


End Class

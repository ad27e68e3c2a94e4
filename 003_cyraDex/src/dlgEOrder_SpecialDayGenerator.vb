' Builds a special-day ordering URL for the current merchant from a service type, a date and a
' session. On load, the active merchant header row is read into _dtComp using gszEOderMchtCode.
' Changing the type or the date refills the session lookup through DisplayDetail. Choosing a
' session then writes the URL into txtUrl. Both later steps read _dtComp.Rows(0), so that row must
' exist before they run.
Imports System.Windows.Forms
Imports cyraDex.mdConst
Imports DevExpress.XtraEditors.Repository

Public Class dlgEOrder_SpecialDayGenerator
    ''' <summary>
    ''' Holds the merchant header rows from the load query. DisplayDetail takes odrmchhdrid from its
    ''' first row, and the URL takes odrmchhdrAccessUrl from it.
    ''' </summary>
    Dim _dtComp As New DataTable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgEOrder_SpecialDayGenerator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "eOrder Special Day Generator"
        mdUtil.mdEventLogging(Me, True)

        ' With OK hidden, the dialog's own buttons can only return DialogResult.Cancel.
        Me.OK_Button.Visible = False

        ' The position of each item matters: SelectedIndex 0 to 3 picks the matching filter column
        ' in DisplayDetail and the matching type code in the URL.
        cbSchdType.Properties.Items.AddRange(New String() {"Dine In", "Take Away", "Delivery", "Scan And Order"})
        cbSchdType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        cbSchdType.SelectedIndex = 0

        dpSchdDate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Dim dt As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit = CType(dpSchdDate.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit)
        dt.Mask.EditMask = "dd/MM/yyyy"
        dt.Mask.UseMaskAsDisplayFormat = True

        ' Single quotes in the merchant code are doubled so the value stays a valid SQL string
        ' literal.
        Dim szSQLstmt As String = "SELECT * FROM TOdrMchHdr WHERE odrmchhdrActive=1 AND odrmchhdrCode='" & Replace(gszEOderMchtCode, "'", "''") & "'"

        Using oConn As New clsSQLConn(String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("EOrderSQLServer", "sql.example,56990"), "gatethis", mdConst.mdGetSQLSaPw(mdConst.enumSQLConnType.Cloud)))
            oConn.FillData(szSQLstmt, _dtComp, Nothing)
            ' When no active merchant matches, the user is told and the form is closed.
            If _dtComp.Rows.Count = 0 Then
                MsgBox("Merchant Not Found", vbExclamation + vbOKOnly)
                Me.Close()
            End If
        End Using
    End Sub
    Private Sub cbSchdType_EditValueChanged(sender As Object, e As EventArgs) Handles cbSchdType.EditValueChanged
        ' Sessions are looked up only once both a type and a date are set; the date handler
        ' applies the same check.
        If Not cbSchdType.EditValue Is Nothing AndAlso Not dpSchdDate.EditValue Is Nothing Then
            DisplayDetail()
        End If
    End Sub

    Private Sub dpSchdDate_EditValueChanged(sender As Object, e As EventArgs) Handles dpSchdDate.EditValueChanged
        If Not cbSchdType.EditValue Is Nothing AndAlso Not dpSchdDate.EditValue Is Nothing Then
            DisplayDetail()
        End If
    End Sub

    Private Sub DisplayDetail()
        Try
            Dim nEditValue As Long = 0
            ' The current session id is saved so it can be restored after the list is rebuilt. For
            ' example, session 12 stays selected when switching from Dine In to Take Away, as long
            ' as 12 is also offered for Take Away.
            If Not cbSession.EditValue Is Nothing Then
                nEditValue = CLng(cbSession.EditValue)
            End If
            ' The list and the URL are cleared first, so an empty or failed lookup leaves no stale
            ' session or link showing.
            cbSession.Properties.DataSource = Nothing
            txtUrl.Text = ""

            Dim dt As New DataTable
            Dim szSchdType As String = ""
            If cbSchdType.SelectedIndex = 0 Then
                szSchdType = " AND odrtmssnCanDineIn=1"
            ElseIf cbSchdType.SelectedIndex = 1 Then
                szSchdType = " AND odrtmssnCanTakeAway=1"
            ElseIf cbSchdType.SelectedIndex = 2 Then
                szSchdType = " AND odrtmssnCanDelivery=1"
            ElseIf cbSchdType.SelectedIndex = 3 Then
                szSchdType = " AND odrtmssnCanSitOrder=1"
            End If

            Dim szSQLstmt As String = ""
            ' Sessions are filtered by merchant id, active flag, exact schedule date and the
            ' service-type flag chosen above.
            szSQLstmt += " SELECT odrtmssnid, odrtmssnName FROM VOdrTmSsn WHERE odrmchhdrid=" & _dtComp.Rows(0)("odrmchhdrid") & " AND odrtmssnActive=1 AND odrtmschdDate=" & mdDBUtil.mdSQLDateTime(CDate(dpSchdDate.EditValue), False) & szSchdType
            Using oConn As New clsSQLConn(String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("EOrderSQLServer", "sql.example,56990"), "gatethis", mdConst.mdGetSQLSaPw(mdConst.enumSQLConnType.Cloud)))
                oConn.FillData(szSQLstmt, dt, Nothing)
                If dt.Rows.Count = 0 Then
                    MsgBox("Record Not Found", vbExclamation + vbOKOnly)
                    ' With no rows, the session list stays empty and the saved selection is not
                    ' restored.
                    Exit Sub
                End If
            End Using

            cbSession.Properties.DataSource = dt
            cbSession.Properties.ValueMember = "odrtmssnid"
            cbSession.Properties.DisplayMember = "odrtmssnName"

            cbSession.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            cbSession.Properties.ShowHeader = False
            ' The columns are rebuilt on every refresh, so only the session name is shown in the
            ' dropdown.
            cbSession.Properties.Columns.Clear()
            cbSession.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo With {.FieldName = "odrtmssnName"})

            ' The previous session is restored only if its id appears in the new rows. The session
            ' handler is then called directly so the URL is rebuilt for the new type or date.
            If nEditValue > 0 Then
                If Not dt.Select("odrtmssnid=" & nEditValue).Length = 0 Then
                    cbSession.EditValue = nEditValue
                    cbSession_EditValueChanged(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_SpecialDayGenerator.dpSchdDate ", ex, "")
            MsgBox(ex.Message, vbExclamation + vbOKOnly)
        End Try
    End Sub

    Private Sub cbSession_EditValueChanged(sender As Object, e As EventArgs) Handles cbSession.EditValueChanged
        ' A cleared session also clears the URL.
        If cbSession.EditValue Is Nothing Then
            txtUrl.Text = ""
            Exit Sub
        End If
        Dim szType As String = ""
        If cbSchdType.SelectedIndex = 0 Then
            szType = "di"
        ElseIf cbSchdType.SelectedIndex = 1 Then
            szType = "ta"
        ElseIf cbSchdType.SelectedIndex = 2 Then
            szType = "dv"
        ElseIf cbSchdType.SelectedIndex = 3 Then
            szType = "so"
        End If

        ' For example, Delivery on a chosen date with session 12 gives a URL ending in
        ' /special/dv/yyyy-MM-dd/12, with the date in that format.
        txtUrl.Text = "https://" & _dtComp.Rows(0)("odrmchhdrAccessUrl") & "/special/" & szType & "/" & Format(dpSchdDate.DateTime, "yyyy-MM-dd") & "/" & cbSession.EditValue
    End Sub

End Class

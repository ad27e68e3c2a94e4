''' <summary>
''' Dialog for rescheduling one order header row identified by _lID, which the caller must set
''' before showing it. On load it reads that row and shows its current schedule date read-only. It
''' also sets up the date-time picker for the new value. If the row is missing, has no schedule date
''' or the read fails, the dialog closes as Cancel. OK runs Save, which writes the picked date back
''' to the same row. The dialog closes with OK only if Save succeeds, leaving the stored value in
''' _dateNewSchd for the caller.
''' </summary>
Public Class dlgEOrder_ScheduleEdit

    Public _lID As Long
    ''' <summary>
    ''' Assigned only in Save, so it is meaningful to the caller only after the dialog returned OK.
    ''' </summary>
    Public _dateNewSchd As Date


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' When Save returns False the dialog stays open, so the user can correct the value or
        ' cancel.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgEOrder_ScheduleEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "eOrder Schedule Edit"

        mdUtil.mdEventLogging(Me, True)

        Dim _szSQL As String = " SELECT * FROM TOdrTrnHdr WHERE odrtrnhdrid=" & _lID
        Dim _dt As New DataTable
        Try
            Using _sqlconn As New clsSQLConn(String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("EOrderSQLServer", "sql.posvendor.example,56990"), "gatethis", mdConst.mdGetSQLSaPw(mdConst.enumSQLConnType.Cloud)))
                _sqlconn.FillData(_szSQL, _dt, Nothing)
            End Using
            If _dt.Rows.Count = 0 Then
                MsgBox("Record Not Found", MsgBoxStyle.Exclamation)
                GoTo fin
            End If

            ' Only rows that already carry a schedule date may be changed; a null date sends the
            ' dialog to fin.
            If _dt.Rows(0).Item("odrtrnhdrSchdDate") Is DBNull.Value Then
                MsgBox("Schedule Date Not Set. Cannot Change.", MsgBoxStyle.Exclamation)
                GoTo fin
            End If

            dpNewSchd.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            dpNewSchd.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.TouchUI
            dpNewSchd.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.True
            dpNewSchd.Properties.Mask.EditMask = mdConst.gszDateTimeShortFormat
            dpNewSchd.Properties.Mask.UseMaskAsDisplayFormat = True

            txtCurrentSchd.Text = CDate(_dt.Rows(0).Item("odrtrnhdrSchdDate")).ToString(mdConst.gszDateTimeShortFormat)
            txtCurrentSchd.Enabled = False

        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_ScheduleEdit.Load ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            GoTo fin

        End Try

        ' The success path skips fin; every error path jumps to fin instead.
        GoTo fin1
fin:
        ' Reusing the cancel handler sets DialogResult to Cancel and closes the form during Load.
        Cancel_Button_Click(Cancel_Button, EventArgs.Empty)
fin1:

    End Sub


    Private Function Save() As Boolean

        Save = False

        ' An empty picker returns False without touching the database.
        If dpNewSchd.EditValue Is Nothing Then
            MsgBox("New Schedule Date Cannot Empty.", MsgBoxStyle.Exclamation)
            Exit Function
        End If


        Try

            ' Seconds and milliseconds are dropped, so a pick of 14:35:47.250 is stored as
            ' 14:35:00.000.
            _dateNewSchd = New DateTime(dpNewSchd.DateTime.Year, dpNewSchd.DateTime.Month, dpNewSchd.DateTime.Day, dpNewSchd.DateTime.Hour, dpNewSchd.DateTime.Minute, 0, 0)

            Dim _szSQL As String

            _szSQL = " UPDATE TOdrTrnHdr SET odrtrnhdrSchdDate=" & mdDBUtil.mdSQLDateTime(_dateNewSchd, True) & " WHERE odrtrnhdrid=" & _lID

            Using _sqlConn As New clsSQLConn(String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("EOrderSQLServer", "sql.posvendor.example,56990"), "gatethis", mdConst.mdGetSQLSaPw(mdConst.enumSQLConnType.Cloud)))
                _sqlConn.ExecString(_szSQL)
            End Using

            ' Reached only when ExecString returned without throwing; any exception is logged and
            ' shown, and Save stays False.
            Save = True

        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_ScheduleEdit.Save ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Function


End Class

' Creates or edits one eOrder time session in a modal dialog. On load, DisplayDetail either fills
' defaults for a new session (_lId = 0) or loads that session's fields through clsApiSvc, and the
' dialog closes if nothing comes back or the load fails. OK runs Save, which checks the name and
' times, sends everything through clsApiSvc.AddEditTimeSsn and keeps the returned id in _lId
' before closing with DialogResult.OK.
Imports System.Windows.Forms
Public Class dlgEOrder_TmSsn

    ''' <summary>
    ''' Zero means a new session. Otherwise it is the id to load, and after a successful save it
    ''' holds the id returned in column "la". Both public fields are read on Load, so they must be
    ''' set before the dialog is shown.
    ''' </summary>
    Public _lId As Long
    Public _szName As String = ""

    Private Sub dlgEOrder_TmSsn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "eOrder Time Session Info"
        mdUtil.mdEventLogging(Me, True)
        If Not DisplayDetail() Then
            Me.Close()
        End If
    End Sub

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

    Private Function DisplayDetail() As Boolean
        Dim bResult As Boolean = False
        If _lId = 0 Then
            ' Only the hour of day matters here: the date is pinned to 2000-01-01 and minutes are
            ' zeroed, so at 14:37 both pickers start at 14:00.
            Dim dt As Date = New Date(2000, 1, 1, Now.Hour, 0, 0)
            dpTimeFrom.Value = dt
            dpTimeTo.Value = dt

            ckActive.Checked = True
            ckDelivery.Checked = True
            ckDineIn.Checked = True
            ckTakeAway.Checked = True
            ckCanScanAndOrder.Checked = True
            txtName.Text = _szName
            ' A name passed in by the caller is locked so the user cannot change it.
            If _szName <> "" Then
                txtName.Enabled = False
            End If
        Else
            Try
                Dim tbl As New DataTable
                clsApiSvc.GetTimeSessionList(mdConst.gszEOderMchtCode, _lId, "", tbl)
                If tbl.Rows.Count = 0 Then
                    ' An empty result leaves bResult False, so Load closes the dialog.
                    GoTo RtnLn
                End If
                txtName.Text = tbl.Rows(0).Item("lb")
                dpTimeFrom.Value = tbl.Rows(0).Item("cr")
                dpTimeTo.Value = tbl.Rows(0).Item("cs")
                ckActive.Checked = tbl.Rows(0).Item("lc")
                ckDineIn.Checked = tbl.Rows(0).Item("mo")
                ckTakeAway.Checked = tbl.Rows(0).Item("mp")
                ckDelivery.Checked = tbl.Rows(0).Item("mq")
                ckCanScanAndOrder.Checked = tbl.Rows(0).Item("ok")
            Catch ex As Exception
                clsCommon.LogException("dlgEOrder_TmSsn.DisplayDetail.Error : ", ex, "")
                MsgBox(ex.Message, vbCritical)
                GoTo RtnLn
            End Try
        End If
        bResult = True
RtnLn:
        DisplayDetail = bResult
    End Function

    Private Function Save() As Boolean
        Dim bResult As Boolean = False
        If txtName.Text.Trim = "" Then
            MsgBox("Name Cannot Empty")
            Exit Function
        End If
        ' Both times are rebuilt on the same fixed date with seconds dropped, so the equality
        ' check and DateDiff compare time of day only.
        Dim dtFromT As Date = New Date(2000, 1, 1, dpTimeFrom.Value.Hour, dpTimeFrom.Value.Minute, 0)
        Dim dtToT As Date = New Date(2000, 1, 1, dpTimeTo.Value.Hour, dpTimeTo.Value.Minute, 0)
        Dim lTmDiff As Long = DateDiff(DateInterval.Minute, dtFromT, dtToT)
        If dtFromT = dtToT Then
            MsgBox("Date From And Date To Cannot Be Same")
            Exit Function
        End If
        ' A negative difference means the range crosses midnight, and only an end of exactly 00:00
        ' is accepted. For example, 21:00 to 00:00 (difference -1260 minutes) passes, while 21:00
        ' to 02:00 is rejected.
        If lTmDiff < 0 Then
            'if lTmDiff < 0, meaning it's 2100 - 200, eg, will be passed to 2359 - 0, or 2000 -100 will be passed to 2000 -0000
            If dtToT.Hour <> 0 OrElse dtToT.Minute <> 0 Then
                'need to dis-allow this kind of input, else, failed to break down to 2 sessions
                MsgBox("Error : Time To ")
                Exit Function
            End If
        End If
        Dim tblNewId As New DataTable
        Try
            clsApiSvc.AddEditTimeSsn(_lId, txtName.Text, ckDineIn.Checked, mdConvertDateToLong(dtFromT), mdConvertDateToLong(dtToT), ckTakeAway.Checked, ckDelivery.Checked, ckCanScanAndOrder.Checked, ckActive.Checked, tblNewId)
            ' Save succeeds only when the service returns a row, and that row's "la" value is kept
            ' in _lId for the caller.
            If tblNewId.Rows.Count > 0 Then
                _lId = tblNewId.Rows(0).Item("la")
                bResult = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical)
            Exit Try
        End Try
        Save = bResult
    End Function

End Class

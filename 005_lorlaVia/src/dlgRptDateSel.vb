''' <summary>
''' Lets the caller pick a report date, or a from/to range, optionally with times of day. The caller
''' sets the public fields before showing the dialog. Load copies those fields into the calendars
''' and time pickers and sets which controls are visible. The two toggle buttons flip _bTo and
''' _bSchTime. OK rebuilds _dtFrom and _dtTo from the controls and closes with DialogResult.OK,
''' while Cancel closes without writing either date.
''' </summary>
Public Class dlgRptDateSel
    Public _dtFrom As Date
    Public _dtTo As Date
    Public _bTo As Boolean
    Public _bSchTime As Boolean = False
    Public _bCanUseTime As Boolean = False

    Private Sub btTo_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btTo.ClickButtonArea
        ' The side image doubles as the checkbox state: Nothing means unchecked, so each click
        ' toggles between a single date and a range, with mnTo shown only for a range.
        If btTo.SideImage Is Nothing Then
            btTo.SideImage = My.Resources.checkbox_56
            mnTo.Visible = True
            _bTo = True
        Else
            btTo.SideImage.Dispose()
            btTo.SideImage = Nothing
            mnTo.Visible = False
            _bTo = False
        End If
    End Sub

    Private Sub dlgRptDateSel_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub dlgRptDateSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Report Date Select"
        mdTools.mdChgCulture(Me, GetType(dlgRptDateSel))
        mdUtil.mdEventLogging(Me, True)

        mnFrom.DateTime = _dtFrom
        mnTo.DateTime = _dtTo

        If _bTo = True Then
            btTo.SideImage = My.Resources.checkbox_56
            mnTo.Visible = True
        Else
            btTo.SideImage.Dispose()
            btTo.SideImage = Nothing
            mnTo.Visible = False
        End If

        ' When _bCanUseTime is False the time toggle is hidden, so the user cannot change
        ' _bSchTime and OK uses whatever value the caller preset.
        If _bCanUseTime = True Then
            If _bSchTime = True Then
                tmFrom.Time = _dtFrom
                tmTo.Time = _dtTo
                btTime.SideImage = My.Resources.checkbox_56
                lbTimeFrom.Visible = True
                lbTimeTo.Visible = True
                tmFrom.Visible = True
                tmTo.Visible = True
            Else
                btTime.SideImage.Dispose()
                btTime.SideImage = Nothing
                lbTimeFrom.Visible = False
                lbTimeTo.Visible = False
                tmFrom.Visible = False
                tmTo.Visible = False
            End If
        Else
            btTime.Visible = False
            lbTimeFrom.Visible = False
            lbTimeTo.Visible = False
            tmFrom.Visible = False
            tmTo.Visible = False
        End If
    End Sub

    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        If _bSchTime = True Then
            ' The day comes from the calendar selection, the time from the picker, and
            ' milliseconds are forced to zero; a selected 5th with a picker time of 14:30:00 gives
            ' the 5th at 14:30:00.000.
            _dtFrom = New Date(mnFrom.SelectionStart.Year, mnFrom.SelectionStart.Month, mnFrom.SelectionStart.Day, tmFrom.Time.Hour, tmFrom.Time.Minute, tmFrom.Time.Second, 0)
            If _bTo = True Then
                _dtTo = New Date(mnTo.SelectionStart.Year, mnTo.SelectionStart.Month, mnTo.SelectionStart.Day, tmTo.Time.Hour, tmTo.Time.Minute, tmTo.Time.Second, 0)
            Else
                ' Without a range, both ends fall on the From day, so tmFrom and tmTo bound a time
                ' window within that single day.
                _dtTo = New Date(mnFrom.SelectionStart.Year, mnFrom.SelectionStart.Month, mnFrom.SelectionStart.Day, tmTo.Time.Hour, tmTo.Time.Minute, tmTo.Time.Second, 0)
            End If
        Else
            _dtFrom = mnFrom.SelectionStart
            ' Without times, SelectionStart is used as is; with _bTo off, both ends equal the From
            ' day.
            _dtTo = If(_bTo, mnTo.SelectionStart, mnFrom.SelectionStart)
        End If

        ' The caller should read _dtFrom and _dtTo only after an OK result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btTime_ClickButtonArea(sender As Object, e As EventArgs) Handles btTime.ClickButtonArea
        ' This uses the same toggle pattern as btTo; _bSchTime then decides in OK whether picker
        ' times are merged into the dates.
        If btTime.SideImage Is Nothing Then
            btTime.SideImage = My.Resources.checkbox_56
            lbTimeFrom.Visible = True
            lbTimeTo.Visible = True
            tmFrom.Visible = True
            tmTo.Visible = True
            _bSchTime = True
        Else
            btTime.SideImage.Dispose()
            btTime.SideImage = Nothing
            lbTimeFrom.Visible = False
            lbTimeTo.Visible = False
            tmFrom.Visible = False
            tmTo.Visible = False
            _bSchTime = False
        End If
    End Sub
End Class

''' <summary>
''' Lets the user pick either an unfinished order from a grid or a table number typed into a text
''' box, and reports the choice through public fields once the dialog closes with OK. On load, the
''' grid is styled, the order-header table gets its columns and is bound through a view, and then it
''' is filled with orders whose finish flag is 0. OK reads whichever of the grid or the text box
''' last had focus. Typing a digit or minus sign in the grid moves input to the text box, and Enter
''' in the grid or on the form triggers OK.
''' </summary>
Public Class dlgTableSel
    Public _bTakeAway As Boolean = False
    Public _decNumber As Decimal = 0
    Public _bOpenNewTable As Boolean = False
    ''' <summary>
    ''' Only the GotFocus handlers of the grid and the text box set this, so focus passing to the OK
    ''' button leaves the last of those two in place.
    ''' </summary>
    Private _ctlFocus As Control
    Private _dtOdrHdr As New DataTable
    Public _nOdrhdrid As Integer = 0
    ''' <summary>
    ''' Set by Enter on KeyDown in the grid, and cleared by any other key and after every KeyUp, so
    ''' KeyUp reacts only to an Enter that began in the grid.
    ''' </summary>
    Private _bLVEnterKeyDown As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If _ctlFocus.Equals(dgLV) Then
            If dgLV.SelectedRows.Count = 0 Then Exit Sub
            _nOdrhdrid = CInt(dgLV.SelectedRows(0).Cells("odrhdrid").Value)
        ElseIf _ctlFocus.Equals(txtTable) Then
            ' If mdVal returns 0, the dialog stays open and nothing is recorded.
            If mdVal(txtTable.Text) = 0 Then Exit Sub
            ' The sign marks a takeaway and is kept in the number. For example, "-5" gives
            ' _bTakeAway True and _decNumber -5, while "12" gives False and 12.
            _bTakeAway = mdVal(txtTable.Text) < 0
            _decNumber = CDec(mdVal(txtTable.Text))
        Else
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btTakeAway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTakeAway.Click
        ' Takeaway with no table number: the number is reset to 0.
        _bTakeAway = True
        _decNumber = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dgLV_GotFocus(sender As Object, e As EventArgs) Handles dgLV.GotFocus
        _ctlFocus = dgLV
    End Sub

    Private Sub txtTable_GotFocus(sender As Object, e As EventArgs) Handles txtTable.GotFocus
        _ctlFocus = txtTable
    End Sub


    Private Sub dlgTableSel_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Table Select"
        mdEventLogging(Me, True)
        clsShapeWindow.SetButtonShape(20, btTakeAway, False, 1, 1)
        clsShapeWindow.SetButtonShape(20, OK_Button, False, 1, 1)
        clsShapeWindow.SetButtonShape(20, Cancel_Button, False, 1, 1)

        ' Defaulting to the grid lets OK use a grid selection before either GotFocus handler has
        ' fired.
        _ctlFocus = dgLV
        ' Columns must be added and bound before DispDetail fills the table.
        InitListStyle()
        InitListItem()
        DispDetail()
    End Sub

    Private Sub InitListStyle()

        'dgLV
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.AllowUserToResizeRows = False

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True

    End Sub

    Private Sub InitListItem()
        Dim dtv As New DataView(_dtOdrHdr)
        ' This column receives the row version that DispDetail's query casts to bigint.
        _dtOdrHdr.Columns.Add("odrhdrRowVer64", Type.GetType("System.Int64"))
        _dtOdrHdr.Columns.Add("odrhdrid", Type.GetType("System.Int32"))
        _dtOdrHdr.Columns.Add("odrhdrFinish", Type.GetType("System.Boolean"))
        _dtOdrHdr.Columns.Add("odrhdrSplitBill", Type.GetType("System.Boolean"))
        _dtOdrHdr.Columns.Add("odrhdrOrderNo", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("CreateUserName", Type.GetType("System.String"))
        _dtOdrHdr.Columns.Add("odrhdrTime", Type.GetType("System.DateTime"))
        _dtOdrHdr.Columns.Add("odrhdrCreateUserDocid", Type.GetType("System.Int32"))

        dtv.AllowNew = False
        dgLV.DataSource = dtv

        ' Set after binding, so the columns already generated from the table remain. The lookups
        ' by name below depend on them, because a missing name returns Nothing and the property
        ' access throws.
        dgLV.AutoGenerateColumns = False
        dgLV.Columns("odrhdrFinish").Visible = False
        dgLV.Columns("odrhdrSplitBill").Visible = False
        dgLV.Columns("odrhdrid").Visible = False
        dgLV.Columns("odrhdrRowVer64").Visible = False
        dgLV.Columns("odrhdrCreateUserDocid").Visible = False

        dgLV.Columns("odrhdrTime").HeaderText = mdGetLangString(Me.Name, "odrhdrTime", "")
        dgLV.Columns("odrhdrTime").DefaultCellStyle.Format = gszDateTimeShortFormat
        dgLV.Columns("odrhdrTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("odrhdrTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("odrhdrTime").Width = 300

        dgLV.Columns("CreateUserName").HeaderText = mdGetLangString(Me.Name, "CreateUserName", "")
        dgLV.Columns("odrhdrOrderNo").HeaderText = mdGetLangString(Me.Name, "odrhdrOrderNo", "")

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(&HF9, &HF4, &HE8)

    End Sub

    Private Sub DispDetail()
        Dim szSql As String = " (" &
                " Select *, CAST(odrhdrRowVer AS bigint) as odrhdrRowVer64 from VOdrHdr where odrhdrFinish=0" &
        ") "
        ' Clearing removes the old rows but keeps the columns, so a refill does not pile up
        ' duplicates.
        _dtOdrHdr.Clear()
        mdSQLFillData(szSql, _dtOdrHdr, False, Nothing)

        dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub dgLV_KeyDown(sender As Object, e As KeyEventArgs) Handles dgLV.KeyDown
        ' KeyData equals Enter only when no modifier is held. Handled stops the grid from treating
        ' Enter as a move to the next row before OK runs.
        If e.KeyData = Keys.Enter Then
            _bLVEnterKeyDown = True
            e.Handled = True
            OK_Button.PerformClick()
            Exit Sub
        End If
        _bLVEnterKeyDown = False
    End Sub

    Private Sub dlgTableSel_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Enter anywhere on the form also submits, and OK chooses grid or text box through
        ' _ctlFocus.
        If e.KeyCode = Keys.Enter Then
            OK_Button.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub dgLV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dgLV.KeyPress
        If e.KeyChar = "0" Or e.KeyChar = "1" Or e.KeyChar = "2" Or e.KeyChar = "3" Or e.KeyChar = "4" Or e.KeyChar = "5" Or e.KeyChar = "6" Or
                            e.KeyChar = "7" Or e.KeyChar = "8" Or e.KeyChar = "9" Or e.KeyChar = "-" Then
            ' The typed character replaces the text box contents. Focusing the box sets _ctlFocus
            ' to it, and the caret goes after the character so that further digits append.
            txtTable.Text = e.KeyChar
            txtTable.Focus()
            txtTable.SelectionStart = 1
        End If
    End Sub

    Private Sub dgLV_KeyUp(sender As Object, e As KeyEventArgs) Handles dgLV.KeyUp
        If e.KeyData = Keys.Enter Then
            ' Acts only when the matching KeyDown was an Enter in the grid. It then focuses OK and
            ' sends an Enter keystroke.
            If _bLVEnterKeyDown Then
                e.Handled = True
                OK_Button.Focus()
                SendKeys.Send("{ENTER}")
            End If
        End If
        ' Reset on every KeyUp, so a later Enter release that did not start in the grid does
        ' nothing.
        _bLVEnterKeyDown = False
    End Sub
End Class

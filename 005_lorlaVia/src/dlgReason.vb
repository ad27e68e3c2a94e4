''' <summary>
''' A modal picker that fills a one-column grid with choices for the mode in _FormType and returns
''' the chosen row's id and text. The caller must set _FormType before showing the form, plus
''' _dtPymType for the payment-type mode or _lstData for the bill-name and hold-bill modes, because
''' Load builds the list from them. Load styles the grid, then InitListItem binds _dtList through a
''' DataView, adds rows for the mode and sizes the form. OK, or Enter in the grid, copies the
''' selection into _idRet and _strRet and closes with DialogResult OK; the other button closes with
''' Cancel.
''' </summary>
Public Class dlgReason
    ''' <summary>
    ''' List of Form Type
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enumFormType
        TypeNon
        TypeVoid
        TypeDate
        TypePymType
        TypeBillUserName
        TypeHoldBill
    End Enum
    ''' <summary>
    ''' List of Get Date
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enumDate
        DateToday
        DateYesterday
        DateBeforeYesterday
        DateThisMonth
    End Enum

    ''' <summary>
    ''' Backing table for the grid. Its id and Msg columns are added only in InitListItem, so it has
    ''' no columns before Load.
    ''' </summary>
    Private _dtList As New DataTable("List")
    ''' <summary>
    ''' _idRet and _strRet are set only by the OK handler, so they carry meaning only after
    ''' DialogResult OK.
    ''' </summary>
    Public _idRet As Int32
    Public _strRet As String
    Public _dtPymType As DataTable
    Public _lstData As List(Of String)
    Public _nCstid As Int32
    ''' <summary>
    ''' With the default TypeNon, no branch in InitListItem matches, so the grid gets columns but no
    ''' rows and the form keeps its designed size.
    ''' </summary>
    Public _FormType As enumFormType = enumFormType.TypeNon
    ''' <summary>
    ''' TypeDate mode stores each enumDate ordinal as the row id, so a returned _idRet can be cast
    ''' back to enumDate; a value outside the enum gives an empty string.
    ''' </summary>
    Public Function GetDateName(DateType As enumDate) As String
        If DateType = enumDate.DateToday Then
            Return "Today"
        ElseIf DateType = enumDate.DateYesterday Then
            Return "Yestrerday"
        ElseIf DateType = enumDate.DateBeforeYesterday Then
            Return "Before Yesterday"
        ElseIf DateType = enumDate.DateThisMonth Then
            Return "This Month"
        Else
            Return ""
        End If
    End Function
    Private Sub dlgReason_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btDelRow_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btDelRow.ClickButtonArea
        ' Cancel leaves _idRet and _strRet unchanged.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub dlgReason_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Reason Select"
        mdTools.mdChgCulture(Me, GetType(dlgReason))
        mdUtil.mdEventLogging(Me, True)

        InitListStyle(Me.dgLV)
        InitListItem()
    End Sub
    Private Sub InitListStyle(dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = True

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

        dgLV.ShowCellToolTips = False

        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False

        dgLV.ReadOnly = False
        ' Forty pixels is also the per-row unit InitListItem uses to size the form and grid.
        dgLV.RowTemplate.MinimumHeight = 40

        dgLV.ColumnHeadersVisible = False  'HeadVisible False
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.Font = New System.Drawing.Font(mdConst.gszFontName, 10, FontStyle.Regular, GraphicsUnit.Point)

        ' This later assignment wins, so cells draw with single borders.
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.Single

    End Sub

    Private Sub InitListItem()
        Dim dvOrder As DataView
        dvOrder = New DataView(_dtList)

        _dtList.Columns.Add("id", Type.GetType("System.Int32"))
        _dtList.Columns.Add("Msg", Type.GetType("System.String"))

        dvOrder.AllowNew = False
        ' Binding after the columns exist lets the grid generate "id" and "Msg" columns, which the
        ' next lines look up by name.
        dgLV.DataSource = dvOrder

        ' Hidden but still read by the OK handler to fill _idRet.
        dgLV.Columns.Item("id").Visible = False

        dgLV.Columns.Item("Msg").ReadOnly = True

        clsLV.LVAutoColumn(dgLV)

        If _FormType = enumFormType.TypeVoid Then
            Dim nVal As Int32 = 10
            Dim nVoidType As Int32 = 0

            ' Ten void reasons with ids 0 to 9, each named by casting the id to enumVoidReason.
            ' The form becomes 40*10+30 = 430 pixels tall and the grid 400.
            For nVoidType = 0 To nVal - 1
                Dim rNew As DataRow = _dtList.NewRow()
                rNew("id") = nVoidType
                rNew("Msg") = mdConst.mdGetVoidReasonName(CType(nVoidType, mdConst.enumVoidReason))
                _dtList.Rows.Add(rNew)
            Next

            Me.Height = dgLV.RowTemplate.MinimumHeight * nVal + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * nVal
        ElseIf _FormType = enumFormType.TypeDate Then
            ' Because the enum starts at 0, this is 3+1 = 4 entries with ids 0 to 3 matching
            ' enumDate. The form becomes 40*4+30 = 190 pixels tall and the grid 160. A member
            ' added after DateThisMonth is not listed unless this bound changes.
            Dim nVal As Int32 = enumDate.DateThisMonth + 1
            Dim nIdx As Int32 = 0

            For nIdx = 0 To nVal - 1
                Dim rNew As DataRow = _dtList.NewRow()
                rNew("id") = nIdx
                rNew("Msg") = GetDateName(CType(nIdx, enumDate))
                _dtList.Rows.Add(rNew)
            Next

            Me.Height = dgLV.RowTemplate.MinimumHeight * nVal + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * nVal
        ElseIf _FormType = enumFormType.TypePymType Then
            Dim nVal As Int32 = 0
            Dim nIdx As Int32 = 0

            For nIdx = 0 To _dtPymType.Rows.Count - 1
                ' Inactive payment types are skipped. The id is pymtypeid from the table, not the
                ' row index.
                If _dtPymType.Rows(nIdx)("pymtypeActive") = False Then
                    Continue For
                End If
                nVal += 1
                Dim rNew As DataRow = _dtList.NewRow()
                rNew("id") = _dtPymType.Rows(nIdx)("pymtypeid")
                rNew("Msg") = _dtPymType.Rows(nIdx)("pymtypeName")
                _dtList.Rows.Add(rNew)
            Next

            ' The vertical scroll bar is set only past ten active rows. Height is then fixed at
            ' ten rows for any count, so three rows still give a 430-pixel form.
            If nVal > 10 Then
                dgLV.ScrollBars = ScrollBars.Vertical
            End If
            nVal = 10
            Me.Height = dgLV.RowTemplate.MinimumHeight * nVal + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * nVal
        ElseIf _FormType = enumFormType.TypeBillUserName Then
            Dim nVal As Int32 = 0
            Dim nIdx As Int32 = 0

            For nIdx = 0 To _lstData.Count - 1
                nVal += 1
                Dim rNew As DataRow = _dtList.NewRow()
                ' Ids are positions in _lstData, so the caller maps _idRet back into its list.
                rNew("id") = nIdx
                rNew("Msg") = _lstData(nIdx)
                _dtList.Rows.Add(rNew)
            Next

            If nVal > 10 Then
                dgLV.ScrollBars = ScrollBars.Vertical
            End If
            nVal = 10
            Me.Height = dgLV.RowTemplate.MinimumHeight * nVal + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * nVal
        ElseIf _FormType = enumFormType.TypeHoldBill Then
            Dim nVal As Int32 = 0
            Dim nIdx As Int32 = 0

            For nIdx = 0 To _lstData.Count - 1
                ' Same filling and sizing as the bill-name branch, with ids as positions in
                ' _lstData.
                nVal += 1
                Dim rNew As DataRow = _dtList.NewRow()
                rNew("id") = nIdx
                rNew("Msg") = _lstData(nIdx)
                _dtList.Rows.Add(rNew)
            Next

            If nVal > 10 Then
                dgLV.ScrollBars = ScrollBars.Vertical
            End If
            nVal = 10
            Me.Height = dgLV.RowTemplate.MinimumHeight * nVal + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * nVal
        End If
    End Sub

    Private Sub btOK_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        ' With no selected row the click does nothing and the dialog stays open.
        If dgLV.SelectedRows.Count = 0 Then Return
        _idRet = CInt(dgLV.SelectedRows(0).Cells("id").Value)
        _strRet = CStr(dgLV.SelectedRows(0).Cells("Msg").Value)

        ' Only the payment-type mode can yield -1 here, through a pymtypeid value, since other
        ' modes use ids from 0. The deposit dialog opens modally with _nCstid, and this form still
        ' closes with OK afterward.
        If _idRet = -1 Then
            Dim dlg As dlgDepositSel

            dlg = New dlgDepositSel
            dlg._nCstid = _nCstid
            dlg.ShowDialog(Me)
            dlg.Dispose()
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub dgLV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgLV.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the grid's own Enter handling from moving to the next row,
            ' so OK reads the row the user saw selected.
            e.SuppressKeyPress = True
            btOK.PerformClick()
        End If
    End Sub

End Class

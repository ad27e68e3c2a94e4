' A modal pick-list dialog that fills a one-column grid with choices chosen by _FormType: void
' reasons, date ranges, active payment types, or the strings in _lstData. The caller sets
' _FormType and the matching input field before showing the form, because the list is built once
' in Load. OK (the button or Enter in the grid) copies the selected row's id and text into _idRet
' and _strRet and closes with DialogResult.OK. The close button returns Cancel and leaves both
' fields as they were.
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Public Class dlgReason
    ' Item select dialog
    Public _idRet As Integer
    Public _strRet As String
    ''' <summary>
    ''' Read only for TypePymType. Each row needs pymtypeActive, pymtypeid and pymtypeName columns.
    ''' </summary>
    Public _dtPymType As DataTable ' Payment Type Table
    ''' <summary>
    ''' Source rows for TypeBillUserName and TypeHoldBill. Each string becomes one row whose id is
    ''' its index in this list.
    ''' </summary>
    Public _lstData As List(Of String)
    ''' <summary>
    ''' Only passed on to dlgDepositSel when the chosen id is -1.
    ''' </summary>
    Public _nCstid As Integer

    ''' <summary>
    ''' Backing table for the grid. Its columns are added in InitListItem, not at construction.
    ''' </summary>
    Private _dtList As DataTable = New DataTable("List")
    Public Enum enumDate
        DateToday
        DateYesterday
        DateBeforeYesterday
        DateThisMonth
    End Enum

    Public Enum enumFormType
        TypeNon
        TypeVoid
        TypeDate
        TypePymType
        TypeBillUserName
        TypeHoldBill
    End Enum
    Public _FormType As enumFormType = enumFormType.TypeNon

    ''' <summary>
    ''' Returns an empty string for any value outside the four enum members.
    ''' </summary>
    Public Function GetDateName(DateType As enumDate) As String
        If DateType = enumDate.DateToday Then
            GetDateName = "Today"
        ElseIf DateType = enumDate.DateYesterday Then
            GetDateName = "Yestrerday"
        ElseIf DateType = enumDate.DateBeforeYesterday Then
            GetDateName = "Before Yesterday"
        ElseIf DateType = enumDate.DateThisMonth Then
            GetDateName = "This Month"
        Else
            GetDateName = ""
        End If
    End Function

    Private Sub dlgReason_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btDelRow_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDelRow.ClickButtonArea
        ' Cancel path: _idRet and _strRet are not written.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub dlgReason_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Reason Select"

        mdTools.mdChgCulture(Me, GetType(dlgReason))
        mdUtil.mdEventLogging(Me, True)

        ' Style runs first because InitListItem sizes the form from RowTemplate.MinimumHeight,
        ' which is set to 40 here.
        InitListStyle(dgLV)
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
        dgLV.AllowUserToDeleteRows = False  ' enable this do delete row
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False  '  enable this to edit data
        dgLV.RowTemplate.MinimumHeight = 40
        dgLV.ColumnHeadersVisible = False
        dgLV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None

        dgLV.Font = New System.Drawing.Font(mdConst.gszFontName, 10.0, FontStyle.Regular, GraphicsUnit.Point)
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.Single

    End Sub
    Private Sub InitListItem()
        ' The grid binds to this view, so rows added to _dtList later in this method appear
        ' without rebinding.
        Dim dv As DataView = New DataView(_dtList)
        Dim dr As DataRow

        ' Columns are added on every call, so this method can run only once per instance. A second
        ' Add of "id" would throw on the duplicate name.
        _dtList.Columns.Add("id", Type.GetType("System.Int32"))
        _dtList.Columns.Add("Msg", Type.GetType("System.String"))

        dv.AllowNew = False
        dgLV.DataSource = dv

        ' These named columns exist only after binding, because the grid generates them from the
        ' view.
        dgLV.Columns("id").Visible = False
        dgLV.Columns("Msg").ReadOnly = True

        clsLV.LVAutoColumn(dgLV)

        If _FormType = enumFormType.TypeVoid Then
            ' Ten fixed rows with ids 0 to 9. Height is 40 * 10 + 30 = 430 for the form and 400
            ' for the grid.
            For iCnt As Integer = 0 To 9
                dr = _dtList.NewRow
                dr("id") = iCnt
                dr("Msg") = mdConst.mdGetVoidReasonName(CType(iCnt, mdConst.enumVoidReason))
                _dtList.Rows.Add(dr)
            Next
            Me.Height = CInt(dgLV.RowTemplate.MinimumHeight * 10 + 30)
            dgLV.Height = CInt(dgLV.RowTemplate.MinimumHeight * 10)
        ElseIf _FormType = enumFormType.TypeDate Then
            ' Loops over the enum values 0 to 3, giving four rows, a 190 form height and a 160
            ' grid height.
            For iCnt As Integer = enumDate.DateToday To enumDate.DateThisMonth
                dr = _dtList.NewRow
                dr("id") = iCnt
                dr("Msg") = GetDateName(CType(iCnt, enumDate))
                _dtList.Rows.Add(dr)
            Next
            Me.Height = CInt(dgLV.RowTemplate.MinimumHeight * 4 + 30)
            dgLV.Height = CInt(dgLV.RowTemplate.MinimumHeight * 4)
        ElseIf _FormType = enumFormType.TypePymType Then
            Dim iCnt As Integer = 0
            ' Item record
            For iRow As Integer = 0 To _dtPymType.Rows.Count - 1
                ' Inactive types are skipped, so iCnt counts only the rows actually added.
                If _dtPymType.Rows(iRow).Item("pymtypeActive") = False Then
                    Continue For
                End If
                iCnt += 1
                dr = _dtList.NewRow

                dr("id") = _dtPymType.Rows(iRow).Item("pymtypeid")
                dr("Msg") = _dtPymType.Rows(iRow).Item("pymtypeName")
                _dtList.Rows.Add(dr)

            Next
            ' A scroll bar appears only past ten rows.
            If iCnt > 10 Then
                dgLV.ScrollBars = ScrollBars.Vertical

            End If
            ' iCnt is then forced to 10, so the height is always 430 / 400 whatever the row count.
            ' For example, 3 active types still get a 400-pixel grid.
            iCnt = 10
            Me.Height = CInt(dgLV.RowTemplate.MinimumHeight * iCnt + 30)
            dgLV.Height = CInt(dgLV.RowTemplate.MinimumHeight * iCnt)
        ElseIf _FormType = enumFormType.TypeBillUserName Then
            Dim iCnt As Integer = 0

            ' Item record
            For iRow As Integer = 0 To _lstData.Count - 1
                iCnt += 1
                dr = _dtList.NewRow

                ' The id is the list position, so the caller can index _lstData with _idRet.
                dr("id") = iRow
                dr("Msg") = _lstData(iRow)
                _dtList.Rows.Add(dr)
            Next

            If iCnt > 10 Then
                dgLV.ScrollBars = ScrollBars.Vertical

            End If
            iCnt = 10
            Me.Height = CInt(dgLV.RowTemplate.MinimumHeight * iCnt + 30)
            dgLV.Height = CInt(dgLV.RowTemplate.MinimumHeight * iCnt)
        ElseIf _FormType = enumFormType.TypeHoldBill Then
            Dim iCnt As Integer = 0

            ' Item record
            For iRow As Integer = 0 To _lstData.Count - 1
                iCnt += 1
                dr = _dtList.NewRow

                dr("id") = iRow
                dr("Msg") = _lstData(iRow)
                _dtList.Rows.Add(dr)
            Next

            If iCnt > 10 Then
                dgLV.ScrollBars = ScrollBars.Vertical

            End If
            iCnt = 10
            Me.Height = CInt(dgLV.RowTemplate.MinimumHeight * iCnt + 30)
            dgLV.Height = CInt(dgLV.RowTemplate.MinimumHeight * iCnt)

        End If

    End Sub
    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        Dim Dlg As dlgDepositSel
        ' With no selected row nothing happens and the dialog stays open.
        If dgLV.SelectedRows.Count = 0 Then Return
        _idRet = CInt(dgLV.SelectedRows(0).Cells("id").Value)
        _strRet = CStr(dgLV.SelectedRows(0).Cells("Msg").Value)
        ' Id -1 opens the deposit selection for the same customer. Its result is not read here,
        ' and this dialog still closes with OK afterwards.
        If _idRet = -1 Then ' Other Deposit
            Dlg = New dlgDepositSel
            Dlg._nCstid = _nCstid
            Dlg.ShowDialog(Me)
            Dlg.Dispose()
        End If
        DialogResult = DialogResult.OK
        Close()

    End Sub

    Private Sub dgLV_KeyDown(sender As Object, e As KeyEventArgs) Handles dgLV.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps the grid from handling Enter itself, so the current row is
            ' still selected when OK reads it.
            e.SuppressKeyPress = True
            btOK.PerformClick()
            Return

        End If


    End Sub

End Class

' A pick-list dialog that fills a one-column grid with choices chosen by _FormType: ten void
' reasons, four relative date ranges, or the active payment types from _dtPymType. It sizes itself
' to the row count. OK stores the chosen row's id in _idRet and closes with DialogResult OK, while
' btDelRow closes with Cancel. The caller must set _FormType, and _dtPymType for payment types,
' before the form loads, because Load builds the list only once.
Imports System.Windows.Forms

Public Class dlgSelUserName
    ''' <summary>
    ''' TypeDate casts loop indexes 0 to 3 to this enum through GetDateName, so the member order
    ''' fixes each returned id.
    ''' </summary>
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
    End Enum
    Dim _dtList As New DataTable("List")
    ''' <summary>
    ''' Written only by OK. For void and date lists it holds the row index (0 to 9 or 0 to 3); for
    ''' payment types it holds pymtypeid.
    ''' </summary>
    Public _idRet As Integer
    Public _dtPymType As DataTable      'sample {pymtypeid, pymtypeActive, pymtypeGroup, pymtypeName}
    ''' <summary>
    ''' TypeNon adds columns but no rows, and keeps the designer's heights.
    ''' </summary>
    Public _FormType As enumFormType = enumFormType.TypeNon 'void, select date, payment type

    ''' <summary>
    ''' Any value outside the four members returns an empty string.
    ''' </summary>
    Function GetDateName(ByVal DateType As enumDate) As String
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

    Private Sub dlgSelUserName_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Leaves _idRet untouched, so callers should check DialogResult before reading it.
    ''' </summary>
    Private Sub btDelRow_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btDelRow.ClickButtonArea
        DialogResult = vbCancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Culture and logging run first, then the grid is styled, and only then bound and filled.
    ''' </summary>
    Private Sub dlgSelUserName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "User Name Select"
        mdTools.mdChgCulture(Me, GetType(dlgSelUserName))
        Call mdEventLogging(Me, True)

        InitListStyle(dgLV)
        InitListItem()
    End Sub

    Private Sub InitListStyle(ByVal dgLV As DataGridView)
        With dgLV
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True  'cell 값이 넘칠 경우, 줄바꿈 기능 True, 기존 default가 false이다.
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            .RowHeadersVisible = False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False '줄 머리 셀바운더리 없앰.
            .AllowUserToResizeRows = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToOrderColumns = True
            .StandardTab = False
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .ShowCellToolTips = False
            .AllowUserToDeleteRows = False   'delete key로 삭제 못하게 함.
            .AllowUserToAddRows = False
            .ReadOnly = False
            .RowTemplate.MinimumHeight = 40
            .ColumnHeadersVisible = False
            .ScrollBars = ScrollBars.None
            .CellBorderStyle = DataGridViewCellBorderStyle.None
            .Font = New Font(gszFontName, 10, FontStyle.Regular, GraphicsUnit.Point)
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
        End With
    End Sub

    Private Sub InitListItem()
        Dim dvProd As DataView = New DataView(_dtList)

        ' The columns must exist before binding so the grid generates "id" and "Msg" and the hide
        ' below can find "id". A second call would fail with duplicate column names.
        _dtList.Columns.Add("id", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("Msg", System.Type.GetType("System.String"))
        dvProd.AllowNew = False
        dgLV.DataSource = dvProd
        dgLV.Columns("id").Visible = False
        LVAutoColumn(dgLV)

        If _FormType = enumFormType.TypeVoid Then
            Dim Row As DataRow
            ' The index doubles as the id and as the enumVoidReason value whose name is shown.
            For i = 0 To 9
                Row = _dtList.NewRow
                Row.Item("id") = CType(i, Integer)
                Row.Item("Msg") = mdConst.mdGetVoidReasonName(CType(i, mdConst.enumVoidReason))
                _dtList.Rows.Add(Row)
            Next

            ' Each row is counted at the 40-point minimum, with 30 extra for the form: 10 rows
            ' give a 400 grid and a 430 form.
            Me.Height = dgLV.RowTemplate.MinimumHeight * 10 + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * 10
        ElseIf _FormType = enumFormType.TypeDate Then
            Dim Row As DataRow
            For i = 0 To 3
                Row = _dtList.NewRow
                Row.Item("id") = CType(i, Integer)
                Row.Item("Msg") = GetDateName(i)
                _dtList.Rows.Add(Row)
            Next

            Me.Height = dgLV.RowTemplate.MinimumHeight * 4 + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * 4
        ElseIf _FormType = enumFormType.TypePymType Then
            Dim Row As DataRow
            Dim nCnt As Integer = 0

            ' nCnt counts only added rows. For example, 5 rows with 2 inactive give nCnt 3, a 120
            ' grid and a 150 form.
            For i = 0 To _dtPymType.Rows.Count - 1
                If _dtPymType.Rows(i).Item("pymtypeActive") = False Then
                    Continue For
                End If

                nCnt = nCnt + 1
                Row = _dtList.NewRow
                ' Unlike the other lists, the id here comes from the source table, not the row
                ' position.
                Row.Item("id") = _dtPymType.Rows(i).Item("pymtypeid")
                Row.Item("Msg") = _dtPymType.Rows(i).Item("pymtypeName")
                _dtList.Rows.Add(Row)
            Next

            Me.Height = dgLV.RowTemplate.MinimumHeight * nCnt + 30
            dgLV.Height = dgLV.RowTemplate.MinimumHeight * nCnt

        End If
    End Sub

    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        ' With nothing selected the click is ignored and the dialog stays open.
        If Me.dgLV.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        ' MultiSelect is off and selection is by full row, so index 0 is the single chosen row;
        ' its hidden id cell supplies the result.
        _idRet = CType(Me.dgLV.SelectedRows(0).Cells("id").Value, Integer)

        DialogResult = vbOK
        Me.Close()
    End Sub
End Class

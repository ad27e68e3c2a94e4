' Lets the user pick a void reason from a list and choose a refund method: refund by the original
' payment or refund in cash. On load it fills the reason grid, queries the transaction's payments
' to decide whether the follow-original choice is offered, and then draws the check mark on the
' chosen button. The caller sets _nTrnHdrId before showing the dialog, and after OK it reads
' _idRet, _strRet and _nType. _nType is shared by the two refund buttons, DoButton and the OK
' check.
Imports CButtonLib.CButton
Public Class dlgVoidInfo

    ''' <summary>
    ''' The caller must set this before the dialog loads, because InitForm uses it to select the
    ''' transaction's payment rows.
    ''' </summary>
    Public _nTrnHdrId As Integer
    Public _idRet As Integer
    Public _strRet As String
    ''' <summary>
    ''' 0 means no refund method chosen, 1 means follow the original payment, and 2 means cash.
    ''' </summary>
    Public _nType As Integer = 0

    Private _dtList As New DataTable("List")

    Private Sub dlgVoidInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btCancel_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgVoidInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Void Info"
        mdChgCulture(Me, GetType(dlgVoidInfo))

        mdEventLogging(Me, True)

        ' InitForm must run before DoButton, because InitForm may preset _nType to 2 and DoButton
        ' then draws that choice.
        InitListStyle(dgLV)
        InitListItem()
        InitForm()
        DoButton()
    End Sub

    ''' <summary>
    ''' Shows a single visible message column that fills the width, with wrapping rows at least 40
    ''' high and no header.
    ''' </summary>
    Private Sub InitListStyle(ByVal dgLV As DataGridView)

        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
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
        dgLV.RowTemplate.MinimumHeight = 40
        dgLV.ColumnHeadersVisible = False
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.Font = New Font(gszFontName, 12, FontStyle.Regular, GraphicsUnit.Point)
        ' This later assignment replaces the None set above, so cells end up with single borders.
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.Single

    End Sub

    Private Sub InitListItem()

        Dim dv As New DataView(_dtList)
        Dim iCol As Integer
        Dim dr As DataRow

        ' The view was created on this same table earlier, so it exposes these columns once they
        ' are added.
        _dtList.Columns.Add("id", Type.GetType("System.Int32"))
        _dtList.Columns.Add("Msg", Type.GetType("System.String"))
        dv.AllowNew = False

        dgLV.DataSource = dv

        dgLV.Columns("id").Visible = False
        dgLV.Columns("Msg").ReadOnly = True

        iCol = 0
        ' Adds ids 0 through 9, which makes ten rows; the loop exits once iCol reaches 10. Each id
        ' is cast to enumVoidReason only to fetch its display name.
        Do
            dr = _dtList.NewRow()

            dr("id") = CType(iCol, Integer)
            dr("Msg") = CStr(mdGetVoidReasonName(CType(iCol, enumVoidReason)))

            _dtList.Rows.Add(dr)

            iCol = iCol + 1
            If iCol > 9 Then
                Exit Do
            End If
        Loop

    End Sub

    Private Sub btOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea

        ' Blocks OK until a refund method is chosen. When InitForm hides the choice, it has
        ' already preset _nType to 2, so this check passes.
        If _nType = 0 Then
            dlgMsgBox.ShowMsg(Me, "Please choose one refund method.", vbOKOnly)

            Return
        End If
        ' Reads the first selected row. With full-row selection and MultiSelect off, the user can
        ' select at most one row.
        _idRet = CInt(dgLV.SelectedRows(0).Cells("id").Value)
        _strRet = CStr(dgLV.SelectedRows(0).Cells("Msg").Value)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub dgLV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgLV.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps the grid from moving to the next row on Enter before OK
            ' reads the selection.
            e.SuppressKeyPress = True
            btOK.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both refund buttons. It tells them apart by the sender and then redraws
    ''' the check marks.
    ''' </summary>
    Private Sub btFollowOriginal_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btFollowOriginal.ClickButtonArea, btRefundCash.ClickButtonArea
        If Sender.Equals(btFollowOriginal) Then
            _nType = 1
        ElseIf Sender.Equals(btRefundCash) Then
            _nType = 2
        Else
            _nType = 0
        End If
        DoButton()
    End Sub

    Private Sub InitForm()
        Dim lblnFollowOri As Boolean
        Dim arPayType As New List(Of String)
        Dim sqlStr As String
        Dim dt As New DataTable

        lblnFollowOri = True

        sqlStr = "Select * from VTrnPym WHERE trnhdrid=" & CStr(_nTrnHdrId)

        mdSQLFillData(sqlStr, dt, False, Nothing)

        If dt.Rows.Count = 0 Then
            lblnFollowOri = False
        Else
            For nRow As Integer = 0 To dt.Rows.Count - 1

                ' The name is trimmed and lowercased so the exclusion test ignores case and
                ' padding.
                Dim lstr As String = dt.Rows(nRow)("pymtypeName").ToString().Trim().ToLower()

                ' Redeem, deposit, coupon and member card payments are ignored. For example,
                ' payments "Cash" and "Coupon" leave only "Cash", so the form offers cash only.
                ' Payments "Visa" and "Cash" leave two entries, so the button is labelled
                ' "Multi-payment".
                If lstr <> "redeem" AndAlso lstr <> "deposit" AndAlso lstr <> "coupon" _
                    AndAlso lstr <> "member card" Then

                    arPayType.Add(dt.Rows(nRow)("pymtypeName").ToString().Trim())

                End If

            Next nRow

            If arPayType.Count = 0 Then
                lblnFollowOri = False
            Else
                If arPayType.Count = 1 Then
                    ' A single remaining payment type that is cash gives nothing different to
                    ' follow, so only the cash option is offered.
                    If arPayType(0).ToLower = "cash" Then
                        lblnFollowOri = False
                    Else
                        btFollowOriginal.Text = arPayType(0)
                    End If
                Else
                    btFollowOriginal.Text = "Multi-payment"
                End If
            End If

        End If

        If lblnFollowOri = False Then 'Only option cash
            ' _nType is preset to 2 (cash) so the check in btOK passes without a choice, since the
            ' refund group is hidden.
            _nType = 2
            ' The reason group moves up into the freed space and stretches to 25 pixels above the
            ' form's bottom edge.
            GroupBox1.Visible = False
            GroupBox2.Top = GroupBox1.Top
            GroupBox2.Height = Me.Height - GroupBox2.Top - 25
        End If

    End Sub

    ''' <summary>
    ''' Puts the checkbox image on the selected refund button and clears the other one. When _nType
    ''' is 0, both buttons are cleared.
    ''' </summary>
    Private Sub DoButton()
        If _nType = 1 Then
            Dim lOldFollow As Image = btFollowOriginal.SideImage
            btFollowOriginal.SideImage = My.Resources.Resources.checkbox_56
            ' The old image is disposed only after the new one is assigned, so the button never
            ' holds a disposed image.
            If Not (lOldFollow Is Nothing) Then lOldFollow.Dispose()
            If Not (btRefundCash.SideImage Is Nothing) Then
                btRefundCash.SideImage.Dispose()
                btRefundCash.SideImage = Nothing
            End If
        ElseIf _nType = 2 Then
            Dim lOldCash As Image = btRefundCash.SideImage
            btRefundCash.SideImage = My.Resources.Resources.checkbox_56
            If Not (lOldCash Is Nothing) Then lOldCash.Dispose()
            If Not (btFollowOriginal.SideImage Is Nothing) Then
                btFollowOriginal.SideImage.Dispose()
                btFollowOriginal.SideImage = Nothing
            End If
        Else
            If Not (btFollowOriginal.SideImage Is Nothing) Then
                btFollowOriginal.SideImage.Dispose()
                btFollowOriginal.SideImage = Nothing
            End If

            If Not (btRefundCash.SideImage Is Nothing) Then
                btRefundCash.SideImage.Dispose()
                btRefundCash.SideImage = Nothing
            End If
        End If
    End Sub

End Class

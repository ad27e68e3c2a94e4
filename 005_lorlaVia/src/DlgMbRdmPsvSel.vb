''' <summary>
''' Looks up a member's reserved redemption for a code keyed in on a numeric pad, shows its details
''' and keeps its ids in public fields for the caller. Every pad edit clears the shown result. The
''' Enter key, or OK while the name or quantity is blank, runs the lookup. OK closes the dialog with
''' OK only once both are filled.
''' </summary>
Public Class dlgMbRdmPsvSel
    ''' <summary>
    ''' The caller reads these four ids after OK; GetRdmPsvList fills them from the returned row.
    ''' </summary>
    Public _mnitmid As Integer = 0
    Public _stoitmid As Integer = 0
    Public _mchtrdmpsvid As Integer = 0
    Public _mbinfid As Integer = 0



    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        ' Name and quantity are set only from a full row, so a blank means no lookup has filled
        ' them since the last edit.
        If txtMbName.Text = "" OrElse txtQty.Text = "" Then
            GetRdmPsvList()
            Return
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgMbRdmPsvSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The pad edits txtRdmCode; with minus and dot keys off, only digit keys append.
        CtlPadNum1.TextBoxControl = txtRdmCode
        CtlPadNum1.KeyMinus = False
        CtlPadNum1.KeyDot = False
    End Sub

    Private Sub dlgMbRdmPsvSel_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        Dim txt As TextBox = CtlPadNum1.TextBoxControl
        If szNum = "enter" Then
            GetRdmPsvList()
            Return
        ElseIf szNum = "clear" Then
            txt.Text = ""
            ' Clearing after each edit keeps the shown details from describing a code other than
            ' the one typed.
            Clr()
        ElseIf szNum = "back" Then
            ' A nonzero length counts as True here, and "123" becomes "12".
            If txt.Text.Length Then
                txt.Text = txt.Text.Substring(0, txt.Text.Length - 1)
                Clr()
            End If
        Else
            ' Selected text is removed first, then the key goes at the end.
            txt.SelectedText = ""
            txt.Text += szNum
            Clr()
        End If
    End Sub


    Private Sub Clr()
        txtMbName.Text = ""
        txtMbPhoneNumber.Text = ""
        txtQty.Text = ""
        txtPoint.Text = ""
        txtItem.Text = ""
        txtNote.Text = ""
        txtDesp.Text = ""
        _mnitmid = 0
        _stoitmid = 0
    End Sub
    Private Sub GetRdmPsvList()
        Dim ds As DataSet
        Dim dt As DataTable

        ' The member's reserved redeem of the code keyed in, from the member service.
        Dim wsvc As New MemberWebSvc.Service1
        wsvc.Url = mdGetMemberWebSvcURL(wsvc.Url)
        ds = wsvc.MMMchtGetRdmPsvListByCode("0.0.0.0", clsCommon.GetMchtCode(), txtRdmCode.Text)
        dt = ds.Tables(0)
        ' A one-column table puts its single value in txtItem and sets nothing else.
        If dt.Columns.Count = 1 Then
            txtItem.Text = dt.Rows(0)(0)
        Else
            txtDesp.Text = dt.Rows(0)("mchtrdmpsvDesp")
            txtItem.Text = dt.Rows(0)("mchtrdmpsvItemName")
            txtNote.Text = dt.Rows(0)("mchtrdmpsvMsg")
            txtMbName.Text = dt.Rows(0)("mbinfNickName")
            txtMbPhoneNumber.Text = dt.Rows(0)("mbinfPhoneNumber")
            txtPoint.Text = dt.Rows(0)("mchtrdmpsvPoint")
            txtQty.Text = dt.Rows(0)("mchtrdmpsvQtyRedim")
            _mnitmid = dt.Rows(0)("mnitmid")
            _stoitmid = dt.Rows(0)("stoitmid")
            _mchtrdmpsvid = dt.Rows(0)("mchtrdmpsvid")
            _mbinfid = dt.Rows(0)("mbinfid")
        End If
    End Sub


End Class

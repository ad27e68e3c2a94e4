''' <summary>
''' Shows the branch's predefined discounts as buttons and returns the chosen one to the caller
''' through the public fields. On load, discount references and permissions for gnBchid are read and
''' each reference row labels a btDiscount button. A button click checks the permission table for
''' the current user; if that fails, frmTimeAttLog asks for another user, who is then checked. On
''' success CheckPermission has filled _szName, _bModeAmount, _decDiscountValue and _nDiscountType,
''' and the dialog closes with OK. Clear also returns OK, with a zero value and OneItem type.
''' </summary>
Public Class dlgOrder_DiscountSelect
    Public _szName As String = ""
    Public _bModeAmount As Boolean = False
    Public _decDiscountValue As Decimal = 0D
    Public _nDiscountType As enumDiscountType = enumDiscountType.AllItem
    ''' <summary>
    ''' Filled once in Load and only read afterwards by CheckPermission; it also carries the value,
    ''' percent flag, type and name of each discount.
    ''' </summary>
    Private _dtDscntPermission As New DataTable
    Private _dtDscntRef As New DataTable

    Public Enum enumDiscountType
        AllItem
        OneItem
        ExtraCharges
    End Enum

    Private Sub dlgOrder_DiscountSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Discount Selection"
        mdChgCulture(Me, GetType(dlgOrder_DiscountSelect))
        mdEventLogging(Me, True)

        Dim szSQL As String = ""
        Dim ds As New DataSet
        ' The batch holds two SELECTs, so the DataSet receives two tables in that order: Tables(0)
        ' holds references and Tables(1) holds permissions.
        mdSQLFillData(szSQL _
                      & " SELECT * FROM TDscntRef where bchid=" & gnBchid & " Order by dscntRefid " & vbCrLf _
                      & " SELECT * FROM VDscntPermission where bchid=" & gnBchid & vbCrLf _
                      , ds, False, Nothing)
        _dtDscntRef.Merge(ds.Tables(0))
        _dtDscntPermission.Merge(ds.Tables(1))
        For i As Integer = 0 To _dtDscntRef.Rows.Count - 1
            Dim szPrefix As String
            ' Only type 1 (OneItem in the enum) is tagged "(ONE)"; any other value, such as 2 for
            ' ExtraCharges, shows "(ALL)".
            If _dtDscntRef(i)("dscntrefType") = 1 Then
                szPrefix = " (ONE)"
            Else
                szPrefix = " (ALL)"
            End If
            ' Row i goes to button i+1, so row 0 labels btDiscount1. The loop stops at the first
            ' button name not found, and any remaining rows get no button.
            Dim ctrls() As Control = Me.Controls.Find("btDiscount" & (i + 1), True)
            If ctrls.Length = 0 Then Exit For
            ctrls(0).Text = _dtDscntRef(i)("dscntrefName") + szPrefix
            ctrls(0).Tag = _dtDscntRef(i)("dscntrefid")
            ctrls(0).Visible = True
        Next


    End Sub

    Private Sub dlgOrder_DiscountSelect_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btDiscount1_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDiscount10.ClickButtonArea, btDiscount9.ClickButtonArea, btDiscount8.ClickButtonArea, btDiscount7.ClickButtonArea, btDiscount6.ClickButtonArea, btDiscount5.ClickButtonArea, btDiscount4.ClickButtonArea, btDiscount3.ClickButtonArea, btDiscount2.ClickButtonArea, btDiscount1.ClickButtonArea
        ' Tag holds the dscntrefid that Load stored for this button.
        Dim nDiscrefId As Integer = Sender.tag
        If CheckPermission(glUsrid, nDiscrefId) Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' If this login is cancelled, the discount dialog stays open so another choice can be
            ' made.
            Using dlg As New frmTimeAttLog(clsTimeAtt.enumType.UserInfo, clsTimeAtt.enumLvlType.Non, 0L)
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If CheckPermission(dlg._szUserID, nDiscrefId) Then
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    MsgBox(mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.Exclamation)
                End If
            End If
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when a usable row is found, and as a side effect sets the public result
    ''' fields. The admin test uses glUsrName rather than usrid, and it matches any permission row
    ''' for the discount, whatever its user or allow flag.
    ''' </summary>
    Private Function CheckPermission(usrid As Integer, dscntrefid As Integer) As Boolean
        Dim bChkOK As Boolean = False
        If glUsrName.ToLower = "admin" Then
            'this name has permission of all
            Dim dr As DataRow() = _dtDscntPermission.Select("dscntRefid=" & dscntrefid)
            If dr.Length > 0 Then
                If dr(0)("dscntrefPercent") Is DBNull.Value Then
                    MsgBox(mdGetLangString("Global", "ErrorDiscountPercentOnPermission", ""), MsgBoxStyle.Critical)
                Else
                    ' A true percent flag turns amount mode off. _bModeAmount is set before
                    ' dscntrefVal is checked, so it can change even when the result is False.
                    _bModeAmount = Not dr(0)("dscntrefPercent")
                    If dr(0)("dscntrefVal") Is DBNull.Value Then
                        MsgBox(mdGetLangString("Global", "ErrorDiscountValOnPermission", ""), MsgBoxStyle.Critical)
                    Else
                        _decDiscountValue = mdVal(dr(0)("dscntrefVal"))
                        ' The numeric type maps onto the enum: 0 is AllItem, 1 is OneItem and 2 is
                        ' ExtraCharges.
                        _nDiscountType = dr(0)("dscntrefType")
                        _szName = If(dr(0)("dscntrefName") Is DBNull.Value, "", dr(0)("dscntrefName"))
                        bChkOK = True
                    End If
                End If
            End If
        Else
            ' A non-admin user needs a row matching their own usrid with dscntpermissionAllow=1;
            ' only the first match is used.
            Dim dr() As DataRow = _dtDscntPermission.Select("usrid=" & usrid & " and dscntRefid=" & dscntrefid & " and dscntpermissionAllow=1")
            If dr.Length > 0 Then
                If dr(0)("dscntrefPercent") Is DBNull.Value Then
                    MsgBox(mdGetLangString("Global", "ErrorDiscountPercentOnPermission", ""), MsgBoxStyle.Critical)
                Else
                    _bModeAmount = Not dr(0)("dscntrefPercent")
                    If dr(0)("dscntrefVal") Is DBNull.Value Then
                        MsgBox(mdGetLangString("Global", "ErrorDiscountValOnPermission", ""), MsgBoxStyle.Critical)
                    Else
                        _decDiscountValue = mdVal(dr(0)("dscntrefVal"))
                        _nDiscountType = dr(0)("dscntrefType")
                        _szName = If(dr(0)("dscntrefName") Is DBNull.Value, "", dr(0)("dscntrefName"))
                        bChkOK = True
                    End If
                End If
            End If
        End If

        Return bChkOK

    End Function

    Private Sub btClear_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btClear.ClickButtonArea
        ' _bModeAmount is left as it was; a zero value clears the discount in either mode.
        _nDiscountType = enumDiscountType.OneItem
        _decDiscountValue = 0
        _szName = ""
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class

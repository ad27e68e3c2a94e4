' Sets up the retail sales form each time it is shown, keeps the auto-logout timer running while
' input arrives, and turns a close request into hiding the form unless RunExit was called first.
' PrepareShow enables buttons from the bit flags in glUsrLevel, starts the logout timer and then
' calls InitCust, which may write a customer looked up by display name into the first order header
' row. WndProc restarts that timer on message 33 unless message 10 has paused it. FormClosing
' reads the _bExit flag that RunExit sets; without it, the form hides and the login form is shown
' instead.
Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing store for btCmdAry, keyed by index; the getter uses TryGetValue, so a missing index
    ''' returns Nothing instead of throwing.
    ''' </summary>
    Private _btCmdAryItems As New System.Collections.Generic.Dictionary(Of Integer, Button)

    Private Property btCmdAry(p1 As Integer) As Button
        Get
            Dim bt As Button = Nothing
            _btCmdAryItems.TryGetValue(p1, bt)
            Return bt
        End Get
        Set(ByVal Value As Button)
            ' Assigning to an index adds the entry or replaces the one already there.
            _btCmdAryItems(p1) = Value
            _btCmdAry = Value
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Timer handling only runs when auto logout is on, but every message still reaches the
        ' base WndProc at the end.
        If gnAutoLogoutInterval > 0 Then
            ' Message 10 with WParam 0 stops the timer and sets the flag that keeps message 33
            ' from restarting it; WParam 1 clears the flag and resumes the timer.
            If m.Msg = 10 AndAlso m.WParam = CType(0, IntPtr) Then
                _bWinMsg_EnterMenuLoop = True
                tmLogout.Stop()
            End If
            If m.Msg = 10 AndAlso m.WParam = CType(1, IntPtr) Then
                _bWinMsg_EnterMenuLoop = False
                tmLogout.Start()
            End If
            If _bWinMsg_EnterMenuLoop = False AndAlso m.Msg = 33 Then
                ' Stop followed by Start resets the countdown, so the timer only fires after a
                ' full interval with no message 33.
                tmLogout.Stop()
                tmLogout.Start()
            End If
        End If
        MyBase.WndProc(m)
    End Sub


    ''' <summary>
    ''' Only sets the flag that FormClosing checks; the form must still be closed afterwards for the
    ''' close to go through.
    ''' </summary>
    Public Function RunExit() As Boolean
        _bExit = True

        Return True
    End Function


    Public Sub PrepareShow()
        lbBarcodeError.Text = ""

        ' Each permission is one bit of glUsrLevel; a zero AND result disables the button.
        If (glUsrLevel And enumUsrLevel.LevelCanOpenDrawer) = 0 Then
            btOpenDrawer.Enabled = False
        Else
            btOpenDrawer.Enabled = True
        End If

        If (glUsrLevel And enumUsrLevel.LevelCanPayCash) = 0 Then
            btCash.Enabled = False
        Else
            btCash.Enabled = True
        End If

        ' When _bUseDiscountButton is True, the Enabled state of the discount button is left
        ' unchanged.
        If _bUseDiscountButton = False Then
            If (glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) = 0 Then
                btAddDiscount.Enabled = False
            Else
                btAddDiscount.Enabled = True
            End If
        End If

        If (glUsrLevel And enumUsrLevel.LevelCanDoSalesInvoice) = 0 Then
            btInvoice.Enabled = False
        Else
            btInvoice.Enabled = True
        End If

        If (gModuleType And enumModuleType.MultiPricing) = 0 Then
            _bMultiPricing = False
        Else
            _bMultiPricing = True
        End If

        If gnAutoLogoutInterval > 0 Then
            ' The setting is in seconds and Interval is in milliseconds, so 300 becomes 300000.
            tmLogout.Interval = gnAutoLogoutInterval * 1000
            tmLogout.Start()
        End If

        ' A null glUsrName shows as an empty label.
        lbLoginUser.Text = If(glUsrName, "")

        Me.Text = gszProjName & " - " & glUsrName

        InitCust()

    End Sub
    Private Sub InitCust()
        Dim dsTmp As DataSet

        ' A header row must exist before a customer can be written into it.
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            dsTmp = New DataSet()
            mdSQLFillData("select top 1 cstid,cstDispName from TCst  where cstDispName=N'CASH'", dsTmp, False, Nothing)
            ' If no customer has that display name, the header and _nCashCstid keep their values,
            ' but the list is still refreshed.
            If dsTmp.Tables(0).Rows.Count > 0 Then
                _dtOdrHdr.Rows(0)("cstid") = dsTmp.Tables(0).Rows(0)("cstid")
                _dtOdrHdr.Rows(0)("cstDispName") = dsTmp.Tables(0).Rows(0)("cstDispName")
                _nCashCstid = CInt(dsTmp.Tables(0).Rows(0)("cstid"))
            End If

            LVRefresh()
        End If

    End Sub


    Private Sub InitListStyle_Order(ByVal dgLV As DataGridView)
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
        dgLV.ColumnHeadersVisible = True
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None

        If gStartUpType = enumStartUpType.POS_RetailBarcode OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            ' The three retail start-up types get a font five points larger than the configured
            ' size.
            dgLV.Font = New Font(gszFontName, gnOrderListFontSize + 5, FontStyle.Regular, GraphicsUnit.Point)
        Else
            dgLV.Font = New Font(gszFontName, gnOrderListFontSize, FontStyle.Regular, GraphicsUnit.Point)
        End If

        ' This replaces the None set earlier, so the grid ends up with single cell borders.
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.Single
    End Sub

    Private Sub frmMainRetail_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close keeps the form alive for the next login, and stopping the timer
        ' keeps the hidden form from logging out.
        If _bExit = False Then
            tmLogout.Stop()
            DirectCast(fMain, frmOrder_Login).DoVisible()
            Me.Visible = False
            e.Cancel = True
        End If

        ' The extra-info dialog is closed and disposed on every close attempt, including one that
        ' was cancelled.
        If _dlgItmExtraInfo IsNot Nothing Then
            _dlgItmExtraInfo.Close()
            _dlgItmExtraInfo.Dispose()
        End If
    End Sub

End Class

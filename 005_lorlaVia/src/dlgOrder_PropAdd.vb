''' <summary>
''' Modal dialog that collects a new property name and then a price, with optional service-charge,
''' tax, tax-code and classification choices, and leaves the results in its public fields for the
''' caller to read after DialogResult.OK. The caller sets _FormType and _szExistProp before showing
''' it. The Load handler uses _FormType and global settings to choose which tax and classification
''' controls appear, and fills the tax-code combo from the database into _dtGSTCode. OK_Button_Click
''' runs in two stages: the first press checks the name and swaps the name panel for the price
''' panel, and the second copies the price-panel choices into the fields and closes. The two
''' on-screen keypads feed the text boxes and press OK on "enter".
''' </summary>
Public Class dlgOrder_PropAdd
    ''' <summary>
    ''' Trimmed property name, filled only on the final OK, so it stays empty on Cancel.
    ''' </summary>
    Public _szProp As String = ""
    ''' <summary>
    ''' Names already in use. The entered name is trimmed and lowercased before Contains, so an
    ''' entry only matches if it is stored in lowercase.
    ''' </summary>
    Public _szExistProp As List(Of String) = New List(Of String)()
    Public _decPrice As Decimal
    ''' <summary>
    ''' Must be set before Load, because Load reads it to decide which controls show; TypeProp hides
    ''' every tax, service-charge and classification control.
    ''' </summary>
    Public _FormType As enumFormType
    ''' <summary>
    ''' Set to True on OK when the service-charge button is visible and ticked. It is never reset to
    ''' False, so it depends on its False starting value.
    ''' </summary>
    Public _bSvcChg As Boolean = False
    ''' <summary>
    ''' Set from the tax button's tick state, and also forced True whenever a tax code is resolved
    ''' on OK.
    ''' </summary>
    Public _bGovTax As Boolean = False

    ''' <summary>
    ''' Code and percent are copied from the matching _dtGSTCode row on OK; they keep these defaults
    ''' when no tax code applies.
    ''' </summary>
    Public _szGSTCode As String = ""
    Public _decGSTPercent As Decimal = 0
    ''' <summary>
    ''' Classification chosen on OK; it falls back to "022" when the classification picker is
    ''' hidden.
    ''' </summary>
    Public _szClassificationCode As String = ""
    ''' <summary>
    ''' Tax-code rows loaded in Load, from TSSTAcc when SST is on or from TGSTAcc for retail
    ''' start-up types; OK looks up the picked code here.
    ''' </summary>
    Dim _dtGSTCode As DataTable = New DataTable()

#Region "Form Function"

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' First stage: the name panel is showing, so this press only checks the name and moves on
        ' to the price panel.
        If pnlProp.Visible = True Then
            clsCommon.ReplaceNonPrintChar(txtProp.Text)
            ' A blank or whitespace-only name does nothing, which leaves the user on the name
            ' panel.
            If txtProp.Text.Trim() <> "" Then
                ' On a duplicate, the error label shows and the panel stays; any key on the name
                ' keyboard hides the label again.
                If _szExistProp.Contains(txtProp.Text.Trim().ToLower()) Then
                    lbErr.Visible = True
                    Exit Sub
                End If
                pnlProp.Visible = False
                pnlPrice.Visible = True
                ' The external input button only serves the name field, so it is hidden once the
                ' price stage begins.
                btExtInput.Visible = False
                txtPrice.Focus()
            End If
        Else
            ' Second stage: the price panel is showing.
            _szProp = txtProp.Text.Trim()
            If _szProp <> "" Then
                _decPrice = mdVal(txtPrice.Text)

                ' A ticked checkbox button is one with a non-null SideImage; the toggle handler
                ' sets or clears it.
                If btSvcChg.Visible = True AndAlso btSvcChg.SideImage IsNot Nothing Then
                    _bSvcChg = True
                End If

                If btGovTax.Visible = True AndAlso btGovTax.SideImage IsNot Nothing Then
                    _bGovTax = True
                End If

                'Checking GST since retail have gst and open item have sst

                If gbUseSST Then
                    ' Under SST only open items need a code. An empty selection stops the close so
                    ' the user can pick one.
                    If _FormType = enumFormType.TypeOpenItem Then
                        If cbGSTCode.SelectedIndex = -1 Then
                            dlgMsgBox.ShowMsg(Me, "SST Code Cannot Empty.", MsgBoxStyle.Critical)
                            Exit Sub
                        Else
                            ' Load builds combo items as "code @ percent%", so splitting on '@'
                            ' and trimming the first part gives back the code; for example "X @
                            ' 10%" gives "X".
                            Dim GSTCodeSel As String() = cbGSTCode.SelectedItem.ToString().Split(New Char() {"@"c})
                            Dim drs As DataRow() = _dtGSTCode.Select("sstaccCode='" & GSTCodeSel(0).Trim() & "'")
                            ' When no row matches the code, an error is shown and the dialog stays
                            ' open.
                            If drs.Length > 0 Then
                                _bGovTax = True
                                _szGSTCode = drs(0)("sstaccCode")
                                _decGSTPercent = drs(0)("sstaccPercent")
                            Else
                                MsgBox(mdTools.mdGetLangString("Global", "ErrorSSTCODENotFound", ""), MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                        End If
                    End If
                Else
                    ' GST applies only to the retail-style start-up types listed here, which are
                    ' the same types Load fills the combo for.
                    If gStartUpType = enumStartUpType.POS_RetailBarcode OrElse
                            gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse
                            gStartUpType = enumStartUpType.POS_Eyewear OrElse
                            gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse
                            gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
                        If gbUseGST AndAlso _FormType <> enumFormType.TypeProp Then
                            ' Same lookup as the SST branch, but against the GST columns. These
                            ' items have no spaces around '@', so an item starting with "SR@"
                            ' gives "SR".
                            Dim GSTCodeSel As String() = cbGSTCode.SelectedItem.ToString().Split(New Char() {"@"c})
                            Dim drs As DataRow() = _dtGSTCode.Select("gstaccCode='" & GSTCodeSel(0).Trim() & "'")
                            If drs.Length > 0 Then
                                _bGovTax = True
                                _szGSTCode = drs(0)("gstaccCode")
                                _decGSTPercent = drs(0)("gstaccPercent")
                            Else
                                MsgBox(mdTools.mdGetLangString("Global", "ErrorGSTCODENotFound", ""), MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' The picker is visible only when e-invoice submission is enabled and the form
                ' type is not TypeProp. A visible picker must hold a value before the dialog can
                ' close.
                If cbClassificationCode.Visible Then
                    If cbClassificationCode.EditValue Is Nothing OrElse cbClassificationCode.EditValue Is DBNull.Value OrElse String.IsNullOrEmpty(cbClassificationCode.EditValue) Then
                        MsgBox(mdTools.mdGetLangString("Global", "ClassificationCodeCannotEmpty", "Classification Code Cannot Empty"), MsgBoxStyle.Exclamation)

                        Exit Sub
                    Else
                        _szClassificationCode = cbClassificationCode.EditValue
                    End If
                Else
                    _szClassificationCode = "022"
                End If

                ' Setting DialogResult before Close makes the caller's ShowDialog return OK, after
                ' which the caller can read the public fields.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' The public fields keep whatever they held, so the caller should ignore them on Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOrder_PropAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Property Add"
        mdChgCulture(Me, GetType(dlgOrder_PropAdd))
        mdEventLogging(Me, True)

        ' The dialog always opens on the name stage.
        pnlProp.Visible = True
        pnlPrice.Visible = False
        lbErr.Visible = False

        ' Binds each on-screen pad to its text box.
        CtlPadKeyboard1.TextBoxControl = txtProp
        CtlPadNum1.TextBoxControl = txtPrice

        ' The external input button stays only when the chineseInput registry value is not "0";
        ' the default passed for a missing value is "0".
        If mdRegistry.mdRegGetLocalMachineString("chineseInput", "0") = "0" Then
            Me.btExtInput.Visible = False
        End If

        ' Remembers which combo item Load preselects further down.
        Dim _szGSTPCent As String = ""

        If gbUseSST Then
            lbGSTCode.Text = "SST Code"

            ' Only active SST rows are loaded. The item whose percent equals 6 becomes the default
            ' selection, and if several rows match, the last one wins.
            mdSQLFillData("SELECT * FROM TSSTAcc where sstaccActive=1 ", _dtGSTCode, False, Nothing)
            For i As Integer = 0 To _dtGSTCode.Rows.Count - 1
                Dim _szGSTCode As String = _dtGSTCode.AsEnumerable().ElementAtOrDefault(i)("sstaccCode") & " @ " & _dtGSTCode.AsEnumerable().ElementAtOrDefault(i)("sstaccPercent") & "%"
                If _dtGSTCode.AsEnumerable().ElementAtOrDefault(i)("sstaccPercent") = 6 Then
                    _szGSTPCent = _szGSTCode
                End If
                cbGSTCode.Properties.Items.Add(_szGSTCode)
            Next
        ElseIf gStartUpType = enumStartUpType.POS_RetailBarcode OrElse
                            gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse
                            gStartUpType = enumStartUpType.POS_Eyewear OrElse
                            gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse
                            gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then

            ' Only rows with gstaccIsPurchaseCode = 0 are loaded. The item whose code is SR
            ' becomes the default selection.
            mdSQLFillData("SELECT * FROM TGSTAcc where gstaccIsPurchaseCode=0 ", _dtGSTCode, False, Nothing)
            For i As Integer = 0 To _dtGSTCode.Rows.Count - 1
                Dim _szGSTCode As String = _dtGSTCode.AsEnumerable().ElementAtOrDefault(i)("gstaccCode") & "@" & _dtGSTCode.AsEnumerable().ElementAtOrDefault(i)("gstaccPercent") & "%"
                If _dtGSTCode.AsEnumerable().ElementAtOrDefault(i)("gstaccCode") = "SR" Then
                    _szGSTPCent = _szGSTCode
                End If
                cbGSTCode.Properties.Items.Add(_szGSTCode)
            Next
        End If

        ' Controls are hidden rather than disabled, because OK_Button_Click tests their Visible
        ' state to decide whether to read them.
        If _FormType = enumFormType.TypeProp Then
            btSvcChg.Hide()
            btGovTax.Hide()
            lbGSTCode.Visible = False
            cbGSTCode.Visible = False
            lbClassificationCode.Visible = False
            cbClassificationCode.Visible = False

        Else
            ' Service charge is offered, ticked by default, only when a global fee is set above
            ' zero.
            If gdecSvcChgFee > 0 Then
                btSvcChg.SideImage = My.Resources.checkbox_56
            Else
                btSvcChg.Hide()
            End If

            ' With SST, or with GST in retail, tax comes from the selected code, so the plain tax
            ' toggle is hidden and the combo is preselected.
            If gbUseSST Then
                btGovTax.Hide()
                cbGSTCode.SelectedItem = _szGSTPCent
            ElseIf gStartUpType = enumStartUpType.POS_RetailBarcode OrElse
                            gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse
                            gStartUpType = enumStartUpType.POS_Eyewear OrElse
                            gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse
                            gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then

                If gbUseGST Then
                    btGovTax.Hide()
                    cbGSTCode.SelectedItem = _szGSTPCent
                Else
                    ' Retail without GST falls back to the tax toggle, ticked by default when a
                    ' tax fee exists.
                    If gdecTaxFee > 0 Then
                        btGovTax.SideImage = My.Resources.checkbox_56
                        lbGSTCode.Visible = False
                        cbGSTCode.Visible = False
                    Else
                        btGovTax.Hide()
                    End If

                End If
            Else
                lbGSTCode.Visible = False
                cbGSTCode.Visible = False

                If gdecTaxFee > 0 Then
                    btGovTax.SideImage = My.Resources.checkbox_56
                Else
                    btGovTax.Hide()
                End If
            End If

            ' Bit test on the module flags: the classification picker shows only when e-invoice
            ' submission is enabled. It is bound to gdtItemClassificationCode, with Code as the
            ' value and Description as the display text.
            If (gModuleType And enumModuleType.eInvoiceSubmission) <> 0 Then
                cbClassificationCode.Properties.DataSource = gdtItemClassificationCode
                cbClassificationCode.Properties.ValueMember = "Code"
                cbClassificationCode.Properties.DisplayMember = "Description"
                cbClassificationCode.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
                cbClassificationCode.Properties.ShowHeader = True

                With cbClassificationCode.Properties.Columns
                    .Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Code", "Code"))
                    .Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Description", "Description"))
                End With

                lbClassificationCode.Visible = True
                cbClassificationCode.Visible = True

                ' Preselects "022", the same value OK uses when the picker is hidden.
                cbClassificationCode.EditValue = "022"
            Else
                lbClassificationCode.Visible = False
                cbClassificationCode.Visible = False
            End If
        End If

        txtProp.Focus()

        ' Pins the dialog 10 pixels from the top of the screen.
        Me.Top = 10
    End Sub

    ''' <summary>
    ''' Shared by both checkbox buttons. It toggles the tick by setting SideImage, or by disposing
    ''' and clearing it. Sender is typed Object, so the SideImage access is late bound.
    ''' </summary>
    Private Sub btSvcChg_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSvcChg.ClickButtonArea, btGovTax.ClickButtonArea
        If Sender.SideImage Is Nothing Then
            Sender.SideImage = My.Resources.checkbox_56
        Else
            Sender.SideImage.Dispose()
            Sender.SideImage = Nothing
        End If
    End Sub

    Private Sub btExtInput_Click(sender As Object, e As EventArgs) Handles btExtInput.Click
        ' Starts an external input program, then returns focus to the name box with its text
        ' selected.
        System.Diagnostics.Process.Start("搜狗手写输入法.exe")

        txtProp.Focus()
        txtProp.SelectAll()

        ' Any earlier timer is stopped and disposed before a new one starts, so repeated clicks
        ' leave only one running.
        If tmChInput IsNot Nothing Then
            tmChInput.Stop()
            tmChInput.Dispose()
        End If
        tmChInput = New System.Windows.Forms.Timer()
        ' Every 2000 ms the tick handler pulls focus back to the name box, so text typed in the
        ' external program lands there.
        tmChInput.Interval = 2000
        tmChInput.Start()
    End Sub

    Private Sub tmChInput_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmChInput.Tick
        ' The name box keeps being refocused until the form closes.
        tmChInput.Stop()
        txtProp.Focus()
        tmChInput.Start()
    End Sub

    Private Sub dlgOrder_PropAdd_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is created in code, so it is stopped and disposed here once the dialog closes.
        If tmChInput IsNot Nothing Then
            tmChInput.Stop()
            tmChInput.Dispose()
        End If
    End Sub


#End Region

#Region "Graphic"
    Private Sub dlgOrder_PropAdd_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub
#End Region

#Region "Other Event"
    ''' <summary>
    ''' Any key on the name keyboard hides the duplicate-name error. The keys "enter", "clear" and
    ''' "back" act as OK, clear and backspace; every other key is appended.
    ''' </summary>
    Private Sub CtlPadKeyboard1_NumClick(sender As Object, szNum As String) Handles CtlPadKeyboard1.NumClick
        lbErr.Visible = False
        If szNum = "enter" Then
            OK_Button.PerformClick()
        ElseIf szNum = "clear" Then
            txtProp.Text = ""
        ElseIf szNum = "back" Then
            If txtProp.Text.Length <> 0 Then
                txtProp.Text = txtProp.Text.Substring(0, txtProp.Text.Length - 1)
            End If
        Else
            ' Deletes any selected text first, such as the text selected after the external-input
            ' click, and then appends the key at the end.
            txtProp.SelectedText = ""
            txtProp.Text += szNum
        End If
    End Sub

    ''' <summary>
    ''' Same key handling for the price box; "enter" here triggers the second OK stage.
    ''' </summary>
    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            OK_Button.PerformClick()
        ElseIf szNum = "clear" Then
            txtPrice.Text = ""
        ElseIf szNum = "back" Then
            If txtPrice.Text.Length <> 0 Then
                txtPrice.Text = txtPrice.Text.Substring(0, txtPrice.Text.Length - 1)
            End If
        Else
            txtPrice.SelectedText = ""
            txtPrice.Text += szNum
        End If
    End Sub
#End Region

#Region "Public Procedure"
    ''' <summary>
    ''' TypeNon is the default when the caller sets nothing. Only TypeProp and TypeOpenItem are
    ''' tested by name in this form.
    ''' </summary>
    Public Enum enumFormType
        TypeNon
        TypeProp
        TypeOpenItem
    End Enum
#End Region

End Class

' Loads the item dialog and handles its OK, Cancel and Save-and-New buttons, branching on gnBchid.
' When gnBchid is 9999 or 0 the full item is saved through Save; otherwise only SaveStoItmMvg
' runs, and Load makes the form read-only. Save-and-New keeps the dialog open, appends each saved
' item's id and stock quantity to _lstInfo and sets _bMultiId. Once _bMultiId is set, OK, Cancel
' and closing the window all report DialogResult.OK, so the caller sees those saves. Load resolves
' _nRefBchid and the group-edit list from TBchInfo, fills the item-type choices from the startup
' and module flags, then calls InitVal, InitFormLayout and DispDetail in that order.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports sirPosBack.clsStoItmPriceInfo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Partial Public Class dlgStoItmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A failed save exits before DialogResult is set, so the dialog stays open with the user's
    ''' input intact.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If gnBchid = 9999 OrElse gnBchid = 0 Then
            ' In multi-item mode the current item is also appended to _lstInfo, using _nId as it
            ' stands after Save, so the list holds every item saved in this session.
            If _bMultiId Then

                If Not Save() Then
                    Exit Sub
                End If

                Dim info As clsStoItmInfo = New clsStoItmInfo
                Dim nId As Integer = _nId
                info.nStoItmId = nId
                info.nStockQty = CInt(mdVal(txtQtyInStore.Text))
                _lstInfo.Add(info)
            Else
                If Not Save() Then
                    Exit Sub
                End If
            End If
        Else
            ' When gnBchid is neither 9999 nor 0, only SaveStoItmMvg runs, which matches the
            ' read-only form that Load sets up for that case.
            If Not SaveStoItmMvg() Then
                Exit Sub
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If (gnBchid = 9999 OrElse gnBchid = 0) Then
            ' After Save-and-New has stored at least one item, Cancel still returns OK so the
            ' caller processes _lstInfo; only the unsaved current form is dropped.
            If _bMultiId Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' This only acts when gnBchid is 9999 or 0, and Load hides the button in every other case.
    ''' </summary>
    Private Sub btSaveAndNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSaveAndNew.Click
        If gnBchid = 9999 OrElse gnBchid = 0 Then
            If Save() Then
                _bMultiId = True
                ' Clearing the UOM and BOM tables and setting _nId to 0 makes the next Save treat
                ' the form as a new item, with none of the previous item's UOM or BOM data carried
                ' over.
                _dtUOM = Nothing
                _dtBOM = Nothing
                Dim info As clsStoItmInfo = New clsStoItmInfo
                Dim nId As Integer = _nId
                info.nStoItmId = nId
                info.nStockQty = CInt(mdVal(txtQtyInStore.Text))
                _lstInfo.Add(info)
                _nId = 0
                txtQtyInStore.Text = "0"
                txtMvAvg.Text = ""
                InitFormLayout()
                MsgBox(mdGetLangString("Global", "SaveSuccessful", ""), MsgBoxStyle.Information)
            End If
        End If

    End Sub
    ''' <summary>
    ''' This also covers closing through the window's close box, so a session with saved items never
    ''' reports Cancel.
    ''' </summary>
    Private Sub dlgStoItmInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If gnBchid = 9999 OrElse gnBchid = 0 Then
            If _bMultiId Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' The form and panel heights are recorded first, before any layout change made in this method.
    ''' </summary>
    Private Sub dlgStoItmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        _nFormHeight = Me.Height
        _nPanelHeight = SplitContainer1.Height

        mdTools.mdChgCulture(Me, GetType(dlgStoItmInfo))
        Me.Text = mdTools.mdGetLangString(Me.Name, "Title", "")

        ' With no group-edit name, the reference branch is simply the current branch.
        If _szGrpEditName = "" Then
            _nRefBchid = gnBchid
        Else
            Try
                ' Two result sets are returned. The first holds active TBchInfo rows for this
                ' branch, newest bchinfoid first, with bchinfoid aliased as bchid. The second
                ' holds every distinct group-edit name.
                Dim szSQL As String = " Select bchinfoid as bchid,bchinfoGroupEditName from TBchInfo where " & _
                                       " bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid desc; " & _
                                       " Select distinct bchinfoGroupEditName from TBchInfo order by bchinfoGroupEditName; "
                Dim ds As DataSet = New DataSet()
                mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
                _dtGrpEdit = ds.Tables(0).Copy
                Dim drA() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                Dim bFoundSameBchId As Boolean = False
                ' If any matching row's bchid equals gnBchid, that branch is kept. Otherwise the
                ' first match becomes the reference, which is the highest bchinfoid by the query's
                ' order. With no match, drA(0) throws and the Catch below closes the dialog.
                For i As Integer = 0 To drA.Length - 1
                    If drA(i)("bchid") = gnBchid Then
                        bFoundSameBchId = True
                    End If
                Next
                If bFoundSameBchId Then
                    _nRefBchid = gnBchid
                Else
                    _nRefBchid = CInt(drA(0)("bchid"))
                End If

                ' For a new item, HQ is added first and checked, and the next loop skips it so it
                ' appears only once. For example, names A, HQ and Z with _szGrpEditName A give HQ
                ' (checked), A (checked), Z for a new item, but A (checked), HQ, Z for an existing
                ' one.
                If _nId = 0 Then
                    For i As Integer = 0 To ds.Tables(1).Rows.Count - 1
                        Dim szTemp As String = ds.Tables(1)(i)("bchinfoGroupEditName")
                        If szTemp = "HQ" Then
                            lstGrpEdit.Items.Add(szTemp, CheckState.Checked, False)
                            Exit For
                        End If
                    Next
                End If

                For i As Integer = 0 To ds.Tables(1).Rows.Count - 1
                    Dim szTemp As String = ds.Tables(1)(i)("bchinfoGroupEditName")
                    If _nId = 0 AndAlso szTemp = "HQ" Then
                    Else
                        If szTemp = _szGrpEditName Then
                            lstGrpEdit.Items.Add(szTemp, True)
                        Else
                            lstGrpEdit.Items.Add(szTemp, False)
                        End If
                    End If
                Next

            Catch ex As Exception
                clsCommon.LogException("dlgStoItmInfo.Load.Error : ", ex, "")
                MsgBox("Loading Fail : " & ex.Message, MsgBoxStyle.Critical)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End Try
        End If

        cbTypeCommissionPercent.SelectedIndex = 0
        cbTypePointPricePercent.SelectedIndex = 0
        cbTypePmtCommPercent.SelectedIndex = 0

        ' Startup types without inventory leave out Stock Item, BOM and Assembly. Expenses is
        ' added only with GSTReturnO3, and BOM and Assembly each need their own module flag.
        If gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
            cbStoItmType.Properties.Items.Add("Service")
            If (gModuleType And enumModuleType.GSTReturnO3) Then
                cbStoItmType.Properties.Items.Add("Expenses")
            End If
        Else
            cbStoItmType.Properties.Items.Add("Stock Item")
            cbStoItmType.Properties.Items.Add("Service")
            If (gModuleType And enumModuleType.GSTReturnO3) Then
                cbStoItmType.Properties.Items.Add("Expenses")
            End If

            If (gModuleType And enumModuleType.BOM) = enumModuleType.BOM Then
                cbStoItmType.Properties.Items.Add("BOM")
            End If
            If (gModuleType And enumModuleType.StockAssembly) = enumModuleType.StockAssembly Then
                cbStoItmType.Properties.Items.Add("Assembly")
            End If
        End If
        ' Disabling the text editor limits the item type to the listed choices.
        CType(cbStoItmType.Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.DisableTextEditor

        txtStoItmType.Left = cbStoItmType.Left

        If ((gModuleType And enumModuleType.MultiPricing) = enumModuleType.MultiPricing) Then
            DisplayPricingGroupName()
        End If

        If ((gModuleType And enumModuleType.UOM) <> enumModuleType.UOM) Then
            btUOM.Visible = False
        End If
        If ((gModuleType And enumModuleType.BOM) <> enumModuleType.BOM) Then
            btBOM.Visible = False
        End If

        InitVal()
        InitFormLayout()
        DispDetail()

        ' When gnBchid is neither 9999 nor 0, the lookup combos allow picking but no typing, and
        ' Save-and-New is hidden, matching OK's SaveStoItmMvg path.
        If Not (gnBchid = 9999 Or gnBchid = 0) Then
            CType(cbSpr.Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.DisableTextEditor
            CType(cbGroup.Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.DisableTextEditor
            CType(cbType.Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.DisableTextEditor
            CType(cbCat.Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.DisableTextEditor

            btSaveAndNew.Visible = False
            btColor.Enabled = False
            SetControlReadOnly(True)
        End If

        ' Clearing _nId after DispDetail loads the copied item's details from the source, while
        ' the next Save treats it as a new item. The source's stock is not copied, so the copy
        ' gets no opening stock.
        If _bNewCopy Then
            _nId = 0
            txtQtyInStore.Text = 0
        End If

        ' For a new item, the department and category are preset from _nNewKtnId and _szCatName.
        If _bNewItem Then
            cbDept.SelectedValue = _nNewKtnId
            cbCat.Text = _szCatName
        End If

        ' Branch 9999 follows gEorderInfo.CanUse. Any other branch, including 0, shows web info
        ' only when gszEOderMchtCode is not empty.
        If gnBchid = 9999 Then
            btWebInfo.Visible = gEorderInfo.CanUse
        Else
            If gszEOderMchtCode = "" Then
                btWebInfo.Visible = False
            Else
                btWebInfo.Visible = True
            End If
        End If

        _bInit = True

        ' The handler is called directly with Nothing arguments after _bInit is set, so its logic
        ' runs once on the loaded values without a user click.
        ckCanSell_CheckedChanged(Nothing, Nothing)

    End Sub

End Class

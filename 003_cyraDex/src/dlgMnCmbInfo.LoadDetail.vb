' Shows and edits the combo groups attached to one menu item, with up to fifteen groups that each
' have their own grid, buttons and limit fields. On load, each group's controls are wrapped in a
' clsItem, a reference branch is chosen, and DispDetail fills the groups from the stored rows. The
' add and image buttons first record which group they belong to in _cItemActive. Selected items
' and chosen images are then applied to that group. OK closes the dialog only when Save succeeds.
Imports DevExpress.XtraGrid.Demos
Imports telteRel.mdVar
Imports System.Data.SqlClient

Partial Public Class dlgMnCmbInfo
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog stays open when Save returns False, so the user can correct the input and try
        ' again.
        If (Save() = True) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgMnCmbInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Menu Combo Info"
        Call mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(dlgMnCmbInfo))

        ' Fifteen slots, 0 to 14; slot n holds group n+1, and DispDetail relies on this mapping to
        ' turn a group number into an index.
        ReDim _cItem(14)
        _cItem(0) = New clsItem(1, Me.dgLV1, Me.btAdd1, Me.btDel1, Me.txtMin1, Me.txtMax1, Me.txtFreeQty1, Me.txtCmbName1, Me.btImg1, Me.txtCmbDesp1, Me.txtMaxPerItem1)
        _cItem(1) = New clsItem(2, Me.dgLV2, Me.btAdd2, Me.btDel2, Me.txtMin2, Me.txtMax2, Me.txtFreeQty2, Me.txtCmbName2, Me.btImg2, Me.txtCmbDesp2, Me.txtMaxPerItem2)
        _cItem(2) = New clsItem(3, Me.dgLV3, Me.btAdd3, Me.btDel3, Me.txtMin3, Me.txtMax3, Me.txtFreeQty3, Me.txtCmbName3, Me.btImg3, Me.txtCmbDesp3, Me.txtMaxPerItem3)
        _cItem(3) = New clsItem(4, Me.dgLV4, Me.btAdd4, Me.btDel4, Me.txtMin4, Me.txtMax4, Me.txtFreeQty4, Me.txtCmbName4, Me.btImg4, Me.txtCmbDesp4, Me.txtMaxPerItem4)
        _cItem(4) = New clsItem(5, Me.dgLV5, Me.btAdd5, Me.btDel5, Me.txtMin5, Me.txtMax5, Me.txtFreeQty5, Me.txtCmbName5, Me.btImg5, Me.txtCmbDesp5, Me.txtMaxPerItem5)
        _cItem(5) = New clsItem(6, Me.dgLV6, Me.btAdd6, Me.btDel6, Me.txtMin6, Me.txtMax6, Me.txtFreeQty6, Me.txtCmbName6, Me.btImg6, Me.txtCmbDesp6, Me.txtMaxPerItem6)
        _cItem(6) = New clsItem(7, Me.dgLV7, Me.btAdd7, Me.btDel7, Me.txtMin7, Me.txtMax7, Me.txtFreeQty7, Me.txtCmbName7, Me.btImg7, Me.txtCmbDesp7, Me.txtMaxPerItem7)
        _cItem(7) = New clsItem(8, Me.dgLV8, Me.btAdd8, Me.btDel8, Me.txtMin8, Me.txtMax8, Me.txtFreeQty8, Me.txtCmbName8, Me.btImg8, Me.txtCmbDesp8, Me.txtMaxPerItem8)
        _cItem(8) = New clsItem(9, Me.dgLV9, Me.btAdd9, Me.btDel9, Me.txtMin9, Me.txtMax9, Me.txtFreeQty9, Me.txtCmbName9, Me.btImg9, Me.txtCmbDesp9, Me.txtMaxPerItem9)
        _cItem(9) = New clsItem(10, Me.dgLV10, Me.btAdd10, Me.btDel10, Me.txtMin10, Me.txtMax10, Me.txtFreeQty10, Me.txtCmbName10, Me.btImg10, Me.txtCmbDesp10, Me.txtMaxPerItem10)
        _cItem(10) = New clsItem(11, Me.dgLV11, Me.btAdd11, Me.btDel11, Me.txtMin11, Me.txtMax11, Me.txtFreeQty11, Me.txtCmbName11, Me.btImg11, Me.txtCmbDesp11, Me.txtMaxPerItem11)
        _cItem(11) = New clsItem(12, Me.dgLV12, Me.btAdd12, Me.btDel12, Me.txtMin12, Me.txtMax12, Me.txtFreeQty12, Me.txtCmbName12, Me.btImg12, Me.txtCmbDesp12, Me.txtMaxPerItem12)
        _cItem(12) = New clsItem(13, Me.dgLV13, Me.btAdd13, Me.btDel13, Me.txtMin13, Me.txtMax13, Me.txtFreeQty13, Me.txtCmbName13, Me.btImg13, Me.txtCmbDesp13, Me.txtMaxPerItem13)
        _cItem(13) = New clsItem(14, Me.dgLV14, Me.btAdd14, Me.btDel14, Me.txtMin14, Me.txtMax14, Me.txtFreeQty14, Me.txtCmbName14, Me.btImg14, Me.txtCmbDesp14, Me.txtMaxPerItem14)
        _cItem(14) = New clsItem(15, Me.dgLV15, Me.btAdd15, Me.btDel15, Me.txtMin15, Me.txtMax15, Me.txtFreeQty15, Me.txtCmbName15, Me.btImg15, Me.txtCmbDesp15, Me.txtMaxPerItem15)

        'get reference branch
        If _szGrpEditName = "" Then
            ' With no group edit name, the current branch is the reference branch.
            _nRefBchid = gnBchid
        Else
            'take from group edit 
            Dim s1 As String = " Select bchinfoid as bchid from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 and bchinfoGroupEditName=N'" & Replace(_szGrpEditName, "'", "''") & "' ; "
            _dtGrpEdit = New DataTable
            mdSQLFillData(s1, _dtGrpEdit, False, Nothing)
            ' This expects the query to return at least one row; it takes the id from the first
            ' row.
            _nRefBchid = _dtGrpEdit(0)("bchid")
        End If

        Call DispDetail()
    End Sub


    ''' <summary>
    ''' Reads the combo rows for _mnitmid at the reference branch and spreads them over the fifteen
    ''' groups, then syncs the advanced-combo checkbox. It returns True on every path shown.
    ''' </summary>
    Private Function DispDetail() As Boolean


        Dim ds As New DataSet
        ' Rows come sorted by group and then by index, so each group's items are added in their
        ' stored order.
        Call mdSQLFillData(" Select * from VMnCmb where mncmbParentid=" & _mnitmid & " and bchid=" & _nRefBchid & " order by mncmbChildGrp,mncmbChildIndex", ds, False, Nothing)

        Dim dt As DataTable = ds.Tables(0)
        Dim nItemGrp As Integer
        If dt.Rows.Count = 0 Then
            'ni tambah kalau tiada barang
            If (gModuleType And enumModuleType.AdvanceComboItem) = 0 Then
                ' With no stored rows, the checkbox appears only when the module flag is set, and
                ' it starts checked in that case.
                ckAdvCmbItem.Visible = False
                ckAdvCmbItem.Checked = False
            Else
                ckAdvCmbItem.Visible = True
                ckAdvCmbItem.Checked = True  'entry qty bersama
            End If

            ' The handler is called directly with Nothing arguments so the controls match the
            ' checkbox state. Setting Checked may not raise the event when the value does not
            ' change.
            Call ckAdvCmbItem_CheckedChanged(Nothing, Nothing)

            Return True
        End If


        'amik type
        If (gModuleType And enumModuleType.AdvanceComboItem) = 0 Then
            'jika tidak guna ckadvcmbitem
            ckAdvCmbItem.Visible = False
            ckAdvCmbItem.Checked = False
        Else
            ckAdvCmbItem.Visible = True
            ' The combo type comes from the first row only, and it is applied to the whole dialog.
            ckAdvCmbItem.Checked = dt.Rows(0).Item("mncmbType") 'entry qty bersama
        End If

        For nItemRow As Integer = 0 To dt.Rows.Count - 1
            ' Group numbers are stored from 1, so group 3 goes to _cItem(2). A group number
            ' outside 1 to 15 would index past the array.
            nItemGrp = dt.Rows(nItemRow).Item("mncmbChildGrp") - 1
            Dim dRow As DataRow = _cItem(nItemGrp)._dtCmb.NewRow
            dRow.Item("mnitmName") = dt.Rows(nItemRow).Item("mnitmChildName")
            dRow.Item("mnitmid") = dt.Rows(nItemRow).Item("mncmbChildid")
            _cItem(nItemGrp)._dtCmb.Rows.Add(dRow)
            ' Only the row with child index 1 carries the group's settings. The other rows in the
            ' group only add items to the grid.
            If dt.Rows(nItemRow).Item("mncmbChildIndex") = 1 Then
                ' This takes the type from the first row of the whole result, not from the current
                ' row.
                _cItem(nItemGrp)._nPrevType = dt.Rows(0).Item("mncmbType")

                _cItem(nItemGrp).SetMinSel(dt.Rows(nItemRow).Item("mncmbMinSel"))
                _cItem(nItemGrp).SetMaxSel(dt.Rows(nItemRow).Item("mncmbMaxSel"))

                _cItem(nItemGrp).SetFreeQty(dt.Rows(nItemRow).Item("mncmbFreeQty"))

                'max item per item
                _cItem(nItemGrp).SetMaxPerItem(dt.Rows(nItemRow).Item("mncmbMaxPerItem"))

                _cItem(nItemGrp).SetCmbName(dt.Rows(nItemRow).Item("mncmbName"))
                _cItem(nItemGrp).SetCmbDesp(dt.Rows(nItemRow).Item("mncmbDesp"))
                If (dt.Rows(nItemRow).Item("mncmbTN") Is DBNull.Value) = False Then
                    ' The thumbnail is stored as Base64 text. A null value leaves the group's
                    ' image unset.
                    _cItem(nItemGrp).SetImage(clsCommon.ConvertBase64ToByteArray(dt.Rows(nItemRow).Item("mncmbTN")))
                End If
            End If

        Next

        'autofitcolumns
        For n As Integer = 0 To _cItem.Length - 1
            ' Columns are fitted after all rows are added, and every one of the fifteen grids is
            ' fitted, including empty ones.
            Call clsLV.LVAutoColumn(_cItem(n)._dgLV)
        Next

        ' This runs after the groups are filled, so the handler sees the loaded values.
        Call ckAdvCmbItem_CheckedChanged(Nothing, Nothing)
        Return True
    End Function

    Private Sub btAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    btAdd1.Click, btAdd2.Click, btAdd3.Click, btAdd6.Click, btAdd5.Click, btAdd4.Click, btAdd9.Click, btAdd8.Click, btAdd7.Click, btAdd10.Click, btAdd11.Click, btAdd12.Click, btAdd13.Click, btAdd14.Click, btAdd15.Click
        Dim nIdx As Integer
        For nIdx = 0 To _cItem.Length - 1
            ' This finds the group that owns the clicked button. If none matches, _cItemActive
            ' keeps its earlier value.
            If _cItem(nIdx).IsAddButton(CType(sender, Button)) = True Then
                _cItemActive = _cItem(nIdx)
                Exit For
            End If
        Next

        Dim dlg As New dlgMnItmSel
        ' The picker opens in selection mode with this form as parent and the same reference
        ' branch. CallBack_Select adds picks to _cItemActive, so the active group is set before
        ' the picker opens.
        dlg.ctlMnItm._FormType = ctrlMnItm.enumFormType.TypeSel
        dlg.ctlMnItm._fParent = Me
        dlg.ctlMnItm._nRefBachid = _nRefBchid
        dlg.ShowDialog(Me)
        dlg.Dispose()

    End Sub
    Private Sub btImg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    btImg8.Click, btImg7.Click, btImg6.Click, btImg5.Click, btImg4.Click, btImg3.Click, btImg2.Click, btImg1.Click, btImg15.Click, btImg14.Click, btImg13.Click, btImg12.Click, btImg11.Click, btImg10.Click, btImg9.Click
        Dim nIdx As Integer
        For nIdx = 0 To _cItem.Length - 1
            If _cItem(nIdx).IsImgButton(CType(sender, Button)) = True Then
                _cItemActive = _cItem(nIdx)
                Exit For
            End If
        Next

        Dim dlg As New dlgImgViewer
        ' The current thumbnail bytes are passed in. Only an OK result writes the edited bytes
        ' back to the group.
        dlg._byteImgTN = _cItemActive._imgTN
        If dlg.ShowDialog() = DialogResult.OK Then
            _cItemActive.AddImage(dlg._byteImgTN)
        End If
        dlg.Dispose()

    End Sub
    ''' <summary>
    ''' Adds a chosen item to the group set as active by the last add-button click.
    ''' </summary>
    Public Sub CallBack_Select(ByVal mnitmid As Integer, ByVal mnitmName As String)

        'make invoke if necessary
        If Me.IsDisposed Then Exit Sub
        ' The call may come from another thread. Invoke reruns this method on the form's thread
        ' with the same arguments, which requires DoStuffDelegate to take an Integer and a String.
        If Me.InvokeRequired Then
            Dim d As New DoStuffDelegate(AddressOf CallBack_Select)
            Me.Invoke(d, mnitmid, mnitmName)
        Else
            _cItemActive.AddMnItm(mnitmid, mnitmName)
        End If

    End Sub


End Class

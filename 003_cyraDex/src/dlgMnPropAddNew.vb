''' <summary>
''' Collects a menu property's name, descriptions, price, type and colors. If _bSave is False, OK
''' only closes the dialog with OK. If _bSave is True, the property is first inserted into TMnProp,
''' and the new id is stored in _id. Load fills the type combo and, for branch 9999, loads the
''' branch list that Save_Prop iterates. Save_Prop builds one SQL script with a transaction, runs it
''' in a single call and reads back the new id.
''' </summary>
Public Class dlgMnPropAddNew
    ''' <summary>
    ''' When True, OK closes the dialog only after a successful insert, so a failed save leaves it
    ''' open for correction.
    ''' </summary>
    Public _bSave As Boolean = False
    Public _id As Integer = 0
    ''' <summary>
    ''' Preselects the type combo; at load, PressMultipleQty is mapped to SelectMultiple because the
    ''' combo offers only three types.
    ''' </summary>
    Public _nPropType As Integer = 0
    Dim _nBchid As Integer
    ''' <summary>
    ''' Filled only when gnBchid is 9999; Save_Prop inserts one TMnProp row per row of this table.
    ''' </summary>
    Dim _dtGrpEdit As DataTable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A blank or whitespace-only name makes the click do nothing, and the dialog stays open.
        If txtName.Text.Trim <> "" Then
            If txtDespKtn.Text.Trim = "" Then txtDespKtn.Text = txtName.Text.Trim
            If Not _bSave Then
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                If Save Then
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgMnPropAddNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Menu Property Add New"
        Call mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(dlgMnPropAddNew))

        Dim sSql As String
        ' For 9999, the bchinfoid values of TBchInfo rows with bchid 9999 become the target
        ' branches, aliased as bchid for Save_Prop.
        If gnBchid = 9999 Then
            sSql = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable
            mdSQLFillData(sSql, _dtGrpEdit, False, Nothing)
        End If
        _nBchid = gnBchid
        If _nPropType = enumMnItmPropType.PressMultipleQty Then
            _nPropType = enumMnItmPropType.SelectMultiple
        End If
        Dim dict As New Dictionary(Of Integer, String) From
            {{enumMnItmPropType.SelectOnce, mdConst.mdMnItmPropTypeName(enumMnItmPropType.SelectOnce)},
            {enumMnItmPropType.SelectMultiple, mdConst.mdMnItmPropTypeName(enumMnItmPropType.SelectMultiple)},
             {enumMnItmPropType.PressMultiple, mdConst.mdMnItmPropTypeName(enumMnItmPropType.PressMultiple)}}
        cbType.DataSource = New BindingSource(dict, Nothing)
        cbType.DisplayMember = "Value"
        cbType.ValueMember = "Key"
        ' This is set after DataSource and ValueMember so that it matches a dictionary Key.
        cbType.SelectedValue = _nPropType
    End Sub
    Private Function Save() As Boolean
        Return Save_Prop()
    End Function
    Private Function Save_Prop() As Boolean
        Dim bytResult As Boolean = False
        Dim msg As Object
        Dim sAryFld As String = ""
        Dim sAryVal As String = ""
        Dim sVal As String = ""
        Dim sSql As String = ""

        sSql &= " declare @Count int " & vbCrLf
        sSql &= " declare @id int " & vbCrLf
        sSql &= " declare @index int " & vbCrLf

        ' The new id and index are each computed inside the script as the branch's maximum plus
        ' one; with no rows, ISNULL yields 0, so the first is 1. For example, a maximum mnpropid
        ' of 7 gives @id 8. In the 9999 case, both are taken from branch 9999 and reused for every
        ' inserted row.
        sSql &= " select @id=(ISNULL((Select max(mnpropid) From TMnProp where bchid=" & _nBchid & "),0)) " & vbCrLf
        sSql &= " select @id=@id + 1 " & vbCrLf
        sSql &= " select @index=(ISNULL((Select max(mnpropIndex) From TMnProp where bchid=" & _nBchid & "),0)) " & vbCrLf
        sSql &= " select @index=@index + 1 " & vbCrLf
        sSql &= " begin transaction " & vbCrLf
        sAryFld = ""
        sAryVal = ""
        sVal = ""
        mdDBInstString(sAryFld, sAryVal, "mnpropName", txtName.Text.Trim, "|", False)
        If txtDespKtn.Text.Trim = "" Then txtDespKtn.Text = txtName.Text.Trim
        mdDBInstString(sAryFld, sAryVal, "mnpropDespKtn", txtDespKtn.Text.Trim, sVal, False)
        mdDBInstString(sAryFld, sAryVal, "mnpropDespRcp", txtDespRcp.Text.Trim, sVal, False)
        mdDBInstString(sAryFld, sAryVal, "mnpropPrice", mdVal(txtPrice.Text), sVal, False)
        mdDBInstString(sAryFld, sAryVal, "mnpropType", cbType.SelectedValue, sVal, False)
        mdDBInstString(sAryFld, sAryVal, "mnpropIndex", "@index", "|", True)
        mdDBInstString(sAryFld, sAryVal, "mnpropid", "@id", "|", True)
        ' If the button still has the form's own colors, no color was chosen, and 0 is stored for
        ' both; otherwise the ARGB integers are stored.
        If btColor.ForeColor = ForeColor AndAlso btColor.BackColor = BackColor Then
            mdDBInstString(sAryFld, sAryVal, "mnpropBackColor", 0, sVal, False)
            mdDBInstString(sAryFld, sAryVal, "mnpropForeColor", 0, sVal, False)
        Else
            mdDBInstString(sAryFld, sAryVal, "mnpropBackColor", btColor.BackColor.ToArgb, sVal, False)
            mdDBInstString(sAryFld, sAryVal, "mnpropForeColor", btColor.ForeColor.ToArgb, sVal, False)
        End If
        If _nBchid = 9999 Then
            For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                ' The field and value strings are copied per branch so that each insert adds only
                ' its own bchid rather than accumulating earlier ones.
                Dim sAryFldBch As String = sAryFld
                Dim sAryValBch As String = sAryVal
                mdDBInstString(sAryFldBch, sAryValBch, "bchid", _dtGrpEdit.Rows(i)("bchid"), "|", False)
                mdSQLTransInsert(sSql, "TMnProp", sAryFldBch, sAryValBch)
                mdDBUpdateChangeTable(sSql, "TMnProp", _dtGrpEdit.Rows(i)("bchid"))
            Next
        Else
            mdDBInstString(sAryFld, sAryVal, "bchid", _nBchid, "|", False)
            mdSQLTransInsert(sSql, "TMnProp", sAryFld, sAryVal)
        End If
        sSql &= " COMMIT TRANSACTION " & vbCrLf
        ' The script's result is the new id. A first cell that is not an Integer is shown as a
        ' message, and Save returns False.
        sSql &= " select @id " & vbCrLf
        mdWait(True)
        Dim dt As New DataTable
        mdSQLFillData(sSql, dt, False, Nothing)
        msg = dt.Rows(0)(0)
        mdWait(False)
        If Not TypeOf msg Is Integer Then
            MsgBox(msg, MsgBoxStyle.Exclamation)
            bytResult = False
        Else
            _id = msg
            bytResult = True
        End If
        Return bytResult
    End Function

    Private Sub btBackColor_Click(sender As Object, e As EventArgs) Handles btColor.Click
        Dim dlg As New dlgColor
        If dlg.ShowDialog = DialogResult.OK Then
            ' With no active button picked, the form's colors are restored, which Save_Prop later
            ' stores as 0.
            If dlg._btActive Is Nothing Then
                btColor.ForeColor = ForeColor
                btColor.BackColor = BackColor
            Else
                btColor.ForeColor = dlg._btActive.ForeColor
                btColor.BackColor = dlg._btActive.BackColor
            End If
        End If
        dlg.Dispose()
    End Sub
End Class

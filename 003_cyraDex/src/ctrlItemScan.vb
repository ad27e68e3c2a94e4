''' <summary>
''' The scan bar of the purchase and expenses document (dlgGdRcvInfo): an item code, bar code or
''' PLU scanned or typed with a quantity adds a line for that stock item to the document's list
''' (the form's dgLV). The new line is ended as an edit of its quantity, so the form works out the
''' line's amounts and the document total as for a typed line.
''' </summary>
Public Class ctrlItemScan
    Inherits UserControl

    Public Enum enumFormType
        Non = 0
        Purchase = 1
        Expenses = 2
    End Enum

    Private _nFormType As enumFormType = enumFormType.Non
    Private WithEvents txtScan As New TextBox
    Private ReadOnly txtQty As New TextBox
    Private ReadOnly lbScan As New Label
    Private ReadOnly lbQty As New Label

    Public Sub New()
        lbScan.Text = "Item Code / Barcode"
        lbScan.AutoSize = True
        lbScan.Location = New Point(3, 3)
        txtScan.Location = New Point(3, 20)
        txtScan.Width = 300
        lbQty.Text = "Qty"
        lbQty.AutoSize = True
        lbQty.Location = New Point(312, 3)
        txtQty.Location = New Point(312, 20)
        txtQty.Width = 80
        txtQty.Text = "1"
        Controls.AddRange(New Control() {lbScan, txtScan, lbQty, txtQty})
    End Sub

    ''' <summary>
    ''' Which items the bar takes: expenses items for an expenses document, other stock items for a
    ''' purchase.
    ''' </summary>
    Public Property SetFormType As enumFormType
        Get
            Return _nFormType
        End Get
        Set(value As enumFormType)
            _nFormType = value
        End Set
    End Property

    Private Sub txtScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtScan.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        Dim szCode As String = txtScan.Text.Trim
        If szCode = "" Then Exit Sub
        If AddItem(szCode, CDec(mdUtil.mdVal(If(txtQty.Text.Trim = "", "1", txtQty.Text)))) Then
            txtScan.Text = ""
            txtQty.Text = "1"
        Else
            MsgBox(mdTools.mdGetLangString("Global", "ItemNotFound", "Item not found.") & " " & szCode, MsgBoxStyle.Exclamation)
            txtScan.SelectAll()
        End If
        txtScan.Focus()
    End Sub

    ''' <summary>
    ''' Adds a line for the active item whose code, bar code or PLU is szCode; False when there is
    ''' no such item or no list to add to.
    ''' </summary>
    Private Function AddItem(ByVal szCode As String, ByVal decQty As Decimal) As Boolean
        Dim f As Form = FindForm()
        If f Is Nothing OrElse Not f.Controls.ContainsKey("dgLV") Then Return False
        Dim dgLV As DataGridView = TryCast(f.Controls("dgLV"), DataGridView)
        If dgLV Is Nothing Then Return False
        Dim dv As DataView = TryCast(dgLV.DataSource, DataView)
        If dv Is Nothing Then Return False

        Dim szType As String = If(_nFormType = enumFormType.Expenses, " AND stoitmType=@exp", " AND stoitmType<>@exp")
        Dim dt As New DataTable
        mdSQLFillParam("SELECT TOP 1 * FROM VStoItmAcc WHERE bchid=@bchid AND stoitmActive=1" & szType &
                       " AND (stoitmCode=@key OR stoitmBarCode=@key OR stoitmPLU=@key) ORDER BY stoitmid", dt, "@bchid", gnBchid, "@exp", CInt(enumStoItmType.StoItmExp), "@key", szCode)
        If dt.Rows.Count = 0 Then Return False

        Dim src As DataRow = dt.Rows(0)
        Dim drNew As DataRow = dv.Table.NewRow
        drNew("stoitmid") = src("stoitmid")
        drNew("stoitmCode") = mdStr(src("stoitmCode"))
        drNew("gdRcvdtlItemName") = mdStr(src("stoitmName"))
        drNew("UnitName") = mdStr(src("UnitName"))
        drNew("ktnid") = mdVal(src("ktnid"))
        drNew("gdRcvdtlQty") = decQty
        drNew("gdRcvdtlUnitAmt") = mdVal(src("stoitmCostPrice"))
        drNew("gdRcvdtlLineAmt") = decQty * CDec(mdVal(src("stoitmCostPrice")))
        drNew("gdRcvdtlUomRate") = 1
        If gbUseGST Then
            drNew("gdRcvdtlGSTCode") = mdStr(src("stoitmGSTPchCode"))
            drNew("gdRcvdtlGSTPercent") = mdVal(src("stoitmGSTPchPercent"))
        Else
            drNew("gdRcvdtlGSTCode") = "NR"
            drNew("gdRcvdtlGSTPercent") = 0
        End If
        dv.Table.Rows.Add(drNew)

        ' Ending an edit of the new line's quantity lets the form recalculate the line and total.
        Dim nRow As Integer = dgLV.Rows.Count - 1
        If dgLV.AllowUserToAddRows Then nRow -= 1
        If nRow >= 0 AndAlso dgLV.Columns.Contains("gdRcvdtlQty") AndAlso Not dgLV.ReadOnly Then
            dgLV.CurrentCell = dgLV.Rows(nRow).Cells("gdRcvdtlQty")
            dgLV.BeginEdit(False)
            dgLV.EndEdit()
        End If
        Return True
    End Function

End Class

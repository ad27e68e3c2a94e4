Imports DevExpress.XtraEditors.Controls

''' <summary>
''' Investor bonus adjustment: adds to or takes from a customer's IB balance in the chosen branch
''' (TIbTrn, through clsCustPoint_C2B.InsertIBPay). The customer must be an investor of that
''' branch.
''' </summary>
Public Class dlgC2B_IBAdjustment

    ''' <summary>
    ''' Lets the user pick a branch, a customer and a signed amount, then books one Adjustment entry
    ''' to that customer's balance through clsCustPoint_C2B.InsertIBPay. The customer picker fills
    ''' _nCstid and the name box, and Save checks branch, customer and amount in that order before
    ''' booking. InsertIBPay may write a message into _szErrMsg, which OK_Button_Click clears before
    ''' each try and shows only when Save fails. The checks inside Save show their own message and
    ''' leave _szErrMsg empty, so one failure never shows two messages. The dialog closes with OK
    ''' only when Save returns True.
    ''' </summary>
    Dim _nCstid As Integer = 0
    Dim _szErrMsg As String = ""

    Private Sub dlgC2B_IBAdjustment_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgC2B_IBAdjustment))

        Dim ds As New DataSet
        ' Lists only active branches under the current gnBchid, without bchinfoid 9999, in id
        ' order; the lookup keeps bchinfoid as its value and shows the code.
        mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo " &
                          "where  bchid=@bchid AND bchinfoid<>9999 AND bchinfoActive=1 order by bchinfoid ; ", ds, "@bchid", mdConst.gnBchid)
        sluBch.Properties.DataSource = ds.Tables(0)
        sluBch.Properties.ValueMember = "bchinfoid"
        sluBch.Properties.DisplayMember = "bchinfoCode"
        sluBch.Properties.TextEditStyle = TextEditStyles.HideTextEditor

        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", "Code", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", "Name", True, False)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        _szErrMsg = ""
        If Not Save() Then
            If _szErrMsg <> "" Then
                MsgBox(_szErrMsg, MsgBoxStyle.Exclamation, "Error")
            End If
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function Save() As Boolean
        ' EditValue is Nothing until a branch is picked, and 0 is treated the same as no branch.
        If sluBch.EditValue Is Nothing OrElse sluBch.EditValue = 0 Then
            MsgBox("Branch Cannot Empty.", MsgBoxStyle.Exclamation, "Warning")
            Return False
        End If
        ' _nCstid starts at 0 and only the picker sets it, so ids 0 and 1 are both refused here.
        If _nCstid <= 1 Then
            MsgBox("Invalid Customer", MsgBoxStyle.Exclamation, "Warning")
            Return False
        End If
        ' Negative amounts deduct; zero is refused.
        If mdUtil.mdVal(txtAdjAmt.Text) = 0 Then
            MsgBox("Adjustment Amount Cannot Empty", MsgBoxStyle.Exclamation, "Warning")
            Return False
        End If

        ' The amount keeps its sign, so -50 deducts 50 and 50 adds 50. The chosen branch id goes
        ' in as the last argument.
        Return clsCustPoint_C2B.InsertIBPay(_nCstid, CDec(mdUtil.mdVal(txtAdjAmt.Text.Trim)), 0, mdConst.enumIBPayType.Adjustment, _szErrMsg, False, txtRemarks.Text.Trim, CInt(sluBch.EditValue))
    End Function

    Private Sub btSelCust_Click(sender As Object, e As EventArgs) Handles btSelCust.Click
        Dim frmSel As New dlgCstListSel
        If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _nCstid = frmSel._id
            txtCstName.Text = frmSel._szCstName
        End If
        ' The picker is disposed only after its _id and _szCstName have been read.
        frmSel.Dispose()
    End Sub

End Class

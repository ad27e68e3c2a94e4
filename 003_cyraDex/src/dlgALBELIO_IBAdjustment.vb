' Records a point adjustment for one customer at one branch. Load fills the branch lookup with
' active TBchInfo rows for mdConst.gnBchid, leaving out id 9999. The customer button sets _nCstid
' through a separate selection dialog. OK runs Save, which checks the inputs and passes them to
' InsertIBPay. The dialog closes with OK only when that call returns True.
Imports DevExpress.XtraEditors.Controls

Public Class dlgALBELIO_IBAdjustment

    Dim _nCstid As Integer = 0
    Dim _szErrMsg As String = ""

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Cleared on every click so that only a message set by InsertIBPay is shown. Save's own
        ' checks show their warning and leave this empty, so no second box appears.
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

    Private Sub dlgALBELIO_IBAdjustment_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Text = "IB Adjustment"

        Call mdUtil.mdEventLogging(Me, True)

        Dim ds As New DataSet

        mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo " &
                          "where  bchid=" & mdConst.gnBchid & " AND bchinfoid<>9999 AND bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
        ' The bchinfoid value becomes the lookup's EditValue, which Save passes to InsertIBPay as
        ' the branch.
        sluBch.Properties.DataSource = ds.Tables(0)
        sluBch.Properties.ValueMember = "bchinfoid"
        sluBch.Properties.DisplayMember = "bchinfoCode"
        sluBch.Properties.TextEditStyle = TextEditStyles.HideTextEditor

        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", "Code", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", "Name", True, False)

    End Sub


    Private Function Save() As Boolean
        Dim bSaveALBELIO As Boolean = False

        If sluBch.EditValue Is Nothing OrElse sluBch.EditValue = 0 Then
            MsgBox("Branch Cannot Empty.", MsgBoxStyle.Exclamation, "Warning")
            Return bSaveALBELIO
        End If

        ' _nCstid starts at 0 and only the customer dialog sets it, so 0 means no customer was
        ' picked.
        If _nCstid <= 1 Then
            MsgBox("Invalid Customer", MsgBoxStyle.Exclamation, "Warning")
            Return bSaveALBELIO
        End If

        ' A result of zero stops the save. Negative values pass this check.
        If mdUtil.mdVal(txtAdjPoint.Text) = 0 Then
            MsgBox("Adjustment Point Cannot Empty", MsgBoxStyle.Exclamation, "Warning")
            Return bSaveALBELIO
        End If

        bSaveALBELIO = clsCustPoint_C2B.InsertIBPay(_nCstid, CDec(mdUtil.mdVal(txtAdjPoint.Text.Trim)), 0, mdConst.enumIBPayType.Adjustment, _szErrMsg, False, txtRemarks.Text.Trim, sluBch.EditValue)

        Return bSaveALBELIO

    End Function

    Private Sub btSelCust_Click(sender As Object, e As EventArgs) Handles btSelCust.Click
        Dim frmSel As New dlgCstListSel
        If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _nCstid = frmSel._id
            txtCstName.Text = frmSel._szCstName
        End If
        ' The dialog is disposed whether or not OK was chosen, after its _id and _szCstName have
        ' been read.
        frmSel.Dispose()
    End Sub

End Class

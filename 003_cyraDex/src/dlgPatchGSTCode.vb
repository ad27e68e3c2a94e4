''' <summary>
''' Lets the user switch transaction detail lines from one GST code to another in bulk. On load,
''' both combo boxes are filled with the same list of non-purchase, zero-percent codes from TGSTAcc,
''' with ES preselected as the source and ZRL as the target. OK calls Save, which first backs up the
''' database and then runs a single UPDATE on TTrnDtl joined to TTrnHdr. The dialog closes with OK
''' only when Save returns True.
''' </summary>
Public Class dlgPatchGSTCode

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() Then
            MsgBox("Patch Complete", MsgBoxStyle.Information)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgPatchGSTCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim countryTbl As DataTable
        Dim sb As String = ""
        Dim i As Integer
        Me.Text = "Patch GST Code"
        mdUtil.mdEventLogging(Me, True)
        sb = "SELECT * FROM TGSTAcc where gstaccIsPurchaseCode=0 and gstaccPercent=0"
        countryTbl = New DataTable
        mdSqlComm.mdSQLFillData(sb, countryTbl, False, Nothing)
        For i = 0 To countryTbl.Rows.Count - 1
            cbGstCode.Items.Add(countryTbl(i).Item("gstaccCode"))
            cbOriGST.Items.Add(countryTbl(i).Item("gstaccCode"))
        Next
        cbOriGST.SelectedItem = "ES"
        cbGstCode.SelectedItem = "ZRL"
    End Sub

    Private Function Save() As Boolean
        Dim OriGST As String
        Dim GstCode As String
        Dim sb As String
        Save = False
        ' When either box is empty or both hold the same code, Save returns False and nothing
        ' runs, so the dialog stays open.
        If cbGstCode.SelectedItem IsNot Nothing AndAlso cbOriGST.SelectedItem IsNot Nothing AndAlso cbGstCode.SelectedItem <> cbOriGST.SelectedItem Then
            Call mdUtil.mdWait(True)
            ' The backup is taken before the update statement is built or sent.
            Call clsSQLBackupRestore.DoBackup(Me.Handle.ToString, clsCommon.GetWorkFolder, "")
            sb = ""
            OriGST = cbOriGST.SelectedItem
            GstCode = cbGstCode.SelectedItem
            ' Single quotes are doubled so a code cannot break out of the SQL string literal.
            sb &= " UPDATE dtl SET" & vbTab & "dtl.trndtlGSTCode='" & Replace(GstCode, "'", "''") & "' " & vbCrLf
            sb &= " FROM TTrnDtl dtl LEFT OUTER JOIN TTrnHdr hdr ON dtl.trnhdrid = hdr.trnhdrid AND dtl.bchid = hdr.bchid " & vbCrLf
            ' Only details whose header was created after a fixed cutoff date are changed.
            sb &= " Where dtl.trndtlGSTCode='" & Replace(OriGST, "'", "''") & "' AND hdr.trnhdrCreateDate > '2014-03-31' " & vbCrLf
            Call mdSqlComm.mdSQLTransEndRet(sb, False)
            Call mdUtil.mdWait(False)
            Save = True
        End If
    End Function
End Class

''' <summary>
''' Records a customer deposit or payment as one new TCstPym row. On load it picks the SQL
''' connection string, kept in _szConString, from start-up and module flags, gnBchid and the key
''' code, and it fills the type combo. OK calls Save, which builds one SQL batch that computes the
''' next id, inserts the row and selects the id back. The dialog closes with OK only when Save
''' returns True, while Cancel closes it without writing.
''' </summary>
Public Class dlgCstPym
    ''' <summary>
    ''' Only the load handler sets this, and Save depends on it.
    ''' </summary>
    Private _szConString As String


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgCstPym_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Customer Payment"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCstPym))



        ' POS messaging start-up or either top-up module bit chooses by gnBchid: 9999 uses the
        ' local string, 0 uses the cloud server only when gszSyncMchtCode is non-empty, and any
        ' other value uses the cloud server.
        If gStartUpType = enumStartUpType.POS_MSSG OrElse (gModuleType And enumModuleType.TopUpSms) <> 0 OrElse (gModuleType And enumModuleType.TopUpCard) <> 0 Then
            If gnBchid = 9999 Then
                Me._szConString = mdGetSQLConnectString(False)
            ElseIf gnBchid = 0 Then
                If gszSyncMchtCode <> "" Then
                    Me._szConString = mdGetCloudSvrSQLConnectString()
                Else
                    Me._szConString = mdGetSQLConnectString(False)
                End If
            Else
                Me._szConString = mdGetCloudSvrSQLConnectString()
            End If

        Else
            ' Otherwise a matching key code selects the cloud server and anything else the local
            ' string.
            If clsKeyCode.GetKeyCode() = "AhF7R4" Then

                Me._szConString = mdGetCloudSvrSQLConnectString()


            Else
                Me._szConString = mdGetSQLConnectString(False)
            End If
            
        End If

        cbPymType.Properties.Items.Add("Deposit")
        cbPymType.Properties.Items.Add("Payment")
        ' Disabling text entry limits SelectedItem to the two added strings, which Save compares
        ' literally.
        cbPymType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    ''' <summary>
    ''' Deposit maps to 2, Payment to 4, and any other name to 0. Save writes these same codes
    ''' inline without calling this.
    ''' </summary>
    Private Function GetCstPymId(ByVal szTypeName As String) As Integer
        Dim nTypeId As Integer = 0

        Select Case szTypeName
            Case "Deposit"
                nTypeId = 2

            Case "Payment"
                nTypeId = 4

        End Select


        Return nTypeId
    End Function

    Private Function Save() As Boolean

        Dim bRes As Boolean = False
        Dim nCstId As Integer = mdVal(txtCstId.Text)

        ' Customer ids below 2 are rejected before any SQL is built.
        If nCstId < 2 Then
            Return bRes
        End If

        Dim szSQL As String = ""
        Dim oDataTable As DataTable = New DataTable
        szSQL = szSQL & " DECLARE @id int " & vbCrLf
        szSQL = szSQL & " DECLARE @ActualAmt money " & vbCrLf
        ' The new id is one above the current maximum, or 1 on an empty table, so a maximum of 41
        ' gives 42.
        szSQL = szSQL & " SET @id=(ISNULL((SELECT MAX(cstpymid) FROM TCstPym),0))+1 " & vbCrLf
        szSQL = szSQL & " SET @ActualAmt=(" & mdVal(txtAmt.Text) & ") " & vbCrLf
        ' A deposit puts the amount in both deposit columns and leaves cstpymPay 0, while a
        ' payment does the reverse with type 4. Single quotes in the user name are doubled inside
        ' the SQL literal.
        If cbPymType.SelectedItem = "Deposit" Then
            szSQL = szSQL & " INSERT INTO TCstPym(cstpymid,cstid,cstpymPay,cstpymDeposit,cstpymDepositActual,cstpymCreateDate,cstpymType,cstpymDocStr,cstpymCreateuser) VALUES(@id," & nCstId & ",0,@ActualAmt,@ActualAmt,GETDATE()," & 2 & ",'','" & Replace(mdConst.glUsrName, "'", "''") & "');" & vbCrLf
        ElseIf cbPymType.SelectedItem = "Payment" Then
            szSQL = szSQL & " INSERT INTO TCstPym(cstpymid,cstid,cstpymPay,cstpymDeposit,cstpymDepositActual,cstpymCreateDate,cstpymType,cstpymDocStr,cstpymCreateuser) VALUES(@id," & nCstId & ",@ActualAmt,0,0,GETDATE()," & 4 & ",'','" & Replace(mdConst.glUsrName, "'", "''") & "');" & vbCrLf
        Else
            ' With no type selected, Save returns False and never touches the database.
            Return bRes
        End If

        ' Selecting @id gives the one-cell result that is checked after the Using block.
        szSQL = szSQL & " SELECT @id " & vbCrLf
        Using oSQLConn As clsSQLConn = New clsSQLConn(Me._szConString)
            If oSQLConn.IsConnOK(True) Then
                Try
                    oSQLConn.FillData(szSQL, oDataTable, Nothing)

                Catch ex As Exception
                    ' Exit Function returns the default False, so the dialog stays open.
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    Exit Function
                End Try
            Else
                MsgBox(mdTools.mdGetLangString("Global", "SQLConnectionError", ""), MsgBoxStyle.Exclamation)
                Exit Function
            End If
        End Using
        ' Save counts as done only when the new id comes back as an Integer; anything else leaves
        ' the dialog open.
        If TypeOf oDataTable.Rows(0)(0) Is Integer AndAlso oDataTable(0)(0) > 0 Then
            bRes = True
        End If


        Return bRes
    End Function

End Class

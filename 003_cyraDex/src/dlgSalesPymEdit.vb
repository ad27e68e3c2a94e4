' Shows the payment rows of one sales transaction, or of every transaction sharing a knock-off id
' when _nType is nonzero, and lets the user replace their payment type and reference number. Load
' sends three SELECTs in one batch: table 0 holds the payment rows, table 1 the types offered in
' the lookup, and table 2 the internal-use types. Load cancels and closes the form if no row is
' found, if type 0 has several rows, or if any row's type is internal-use. Save builds one SQL
' batch that updates TTrnPym and TTrnHdr inside a transaction. The caller must set _nType, _nId
' and _nBchid before the form loads.
Imports DevExpress.XtraEditors.Controls
Public Class dlgSalesPymEdit
#Region "Module Variables"
    ''' <summary>
    ''' Passed to mdGetSQLConnectString in both Load and Save, so reading and writing use the same
    ''' connection choice.
    ''' </summary>
    Private _bUseLocalConnOnly As Boolean = True
    ''' <summary>
    ''' 0 means _nId is a trnhdrid; any other value means _nId is a trnknkoffid, which may match
    ''' several payment rows.
    ''' </summary>
    Public _nType As Integer = 0
    Public _nId As Integer
    Public _nBchid As Integer
#End Region
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog closes with OK only when Save returns True; otherwise it stays open so the
        ' user can retry or cancel.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgSalesPymEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dp As DataRow
        Dim MyDs As DataSet
        Dim sSQLCmd As String

        Me.Text = "Sales Payment Edit"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSalesPymEdit))
        Try
            MyDs = New DataSet
            sSQLCmd = ""
            ' Later code reads MyDs.Tables(0), (1) and (2) by position, so the order of the
            ' statements in this batch must be kept.
            If _nType = 0 Then
                sSQLCmd &= " SELECT * FROM VTrnPym WHERE trnhdrid=" & _nId & " AND bchid=" & _nBchid & vbCrLf
            Else
                sSQLCmd &= " SELECT * FROM VTrnPym WHERE trnknkoffid=" & _nId & " AND bchid=" & _nBchid & vbCrLf
            End If
            ' Type 1 passes this filter even when it is system-controlled, which keeps the default
            ' EditValue of 1 below valid.
            sSQLCmd &= " SELECT pymtypeid, pymtypeName FROM TPymType WHERE bchid=" & _nBchid & " AND pymtypeActive=1 AND (pymtypeid=1 OR pymtypeIsSystemCtrl=0) ORDER BY pymtypeid " & vbCrLf
            sSQLCmd &= " SELECT pymtypeid, pymtypeName FROM TPymType WHERE bchid=" & _nBchid & " AND (pymtypeInternalUse=1) ORDER BY pymtypeid " & vbCrLf
            Using MyConn As New clsSQLConn(mdGetSQLConnectString(_bUseLocalConnOnly))
                MyConn.FillData(sSQLCmd, MyDs, Nothing)
            End Using
            ' Jumping to mExit cancels and closes the form from inside Load.
            If MyDs.Tables(0).Rows.Count = 0 Then
                MsgBox("Record Not Found", vbExclamation)
                GoTo mExit
            End If
            ' In knock-off mode several rows are accepted, and Save gives all of them the new
            ' type.
            If MyDs.Tables(0).Rows.Count > 1 AndAlso _nType = 0 Then
                MsgBox("Multiple payment type. Cannot Edit.", vbExclamation)
                GoTo mExit
            End If
            ' Every payment row's type is checked against the internal-use list.
            For Each dr As DataRow In MyDs.Tables(0).Rows
                If MyDs.Tables(2).Select("pymtypeid=" & dr("pymtypeid")).Length > 0 Then
                    MsgBox("Payment Type : " & dr("pymtypeName") & " not allow to edit.", vbExclamation)
                    GoTo mExit
                End If
            Next
            ' The receipt number and reference number come from the first row only.
            dp = MyDs.Tables(0).Rows(0)
            txtRcpNo.Text = dp("trnhdrRcpStr")
            ' The sum covers every row, so rows of 100 and 50.5 show "150.50", and a negative
            ' total keeps its minus sign.
            txtTotalAmt.Text = Format(MyDs.Tables(0).Compute("SUM(trnpymAmt)", ""), "#,##0.00;-#,##0.00")
            Dim lstTypeNames As New System.Collections.Generic.List(Of String)
            ' Names are kept distinct in first-seen order, so rows typed A, A, B display "A, B".
            For Each dr As DataRow In MyDs.Tables(0).Rows
                If Not lstTypeNames.Contains(dr("pymtypeName").ToString) Then lstTypeNames.Add(dr("pymtypeName").ToString)
            Next
            txtCurPymType.Text = String.Join(", ", lstTypeNames.ToArray)
            txtPymRefNo.Text = mdUtil.mdStr(dp("trnpymNo"))
            cbNewPymType.Properties.DataSource = MyDs.Tables(1).DefaultView
            cbNewPymType.Properties.DisplayMember = "pymtypeName"
            cbNewPymType.Properties.ValueMember = "pymtypeid"
            cbNewPymType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            cbNewPymType.Properties.ShowHeader = False
            cbNewPymType.Properties.Columns.Add(New LookUpColumnInfo With {.FieldName = "pymtypeName"})
            cbNewPymType.EditValue = 1
        Catch ex As Exception
            clsCommon.LogException("dlgSalesPymEdit.Load : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            GoTo mExit
        End Try
        ' Exit Sub stops a successful load from falling into mExit.
        Exit Sub
mExit:
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function Save() As Boolean
        Dim sSQLCmd As String = ""
        Dim sFldNameList As String = ""
        Dim sValueList As String = ""
        Dim sUpdateList As String = ""
        Dim sTblName As String

        Save = False
        If cbNewPymType.EditValue Is Nothing Then
            MsgBox("Please select new payment type", vbExclamation)
            Exit Function
        End If
        mdUtil.mdWait(True)
        Try
            ' @docCardNumid is declared ahead of the transaction so the SQLGetDocName output and
            ' the header update can both use it.
            sSQLCmd &= " declare @docCardNumid int " & vbCrLf
            sSQLCmd &= " BEGIN TRANSACTION " & vbCrLf
            clsDBExec.SQLGetDocName(sSQLCmd, "@docCardNumid", txtPymRefNo.Text.Trim, False)
            ' The same selected id is written to both trnpymType and pymtypeid.
            mdDBInstString(sFldNameList, sValueList, "trnpymType", cbNewPymType.EditValue, sUpdateList, False)
            mdDBInstString(sFldNameList, sValueList, "pymtypeid", cbNewPymType.EditValue, sUpdateList, False)
            mdDBInstString(sFldNameList, sValueList, "trnpymNo", txtPymRefNo.Text.Trim, sUpdateList, False)

            If _nType = 0 Then
                sTblName = "TTrnPym"
                mdSQLTransSet(sSQLCmd, sTblName, sUpdateList, "trnhdrid=" & _nId & " AND bchid=" & _nBchid)
            Else
                sTblName = "TTrnPym"
                mdSQLTransSet(sSQLCmd, sTblName, sUpdateList, "trnknkoffid=" & _nId & " AND bchid=" & _nBchid)
            End If

            ' The lists are cleared so the header update does not carry the payment columns.
            sFldNameList = ""
            sValueList = ""
            sUpdateList = ""
            mdDBInstString(sFldNameList, sValueList, "trnhdrPymType", cbNewPymType.EditValue, sUpdateList, False)
            ' The value here is the batch variable's name and the flag is True, unlike the other
            ' calls.
            mdDBInstString(sFldNameList, sValueList, "trnhdrPymNoDocid", "@docCardNumid", sUpdateList, True)
            If _nType = 0 Then
                sTblName = "TTrnHdr"
                mdSQLTransSet(sSQLCmd, sTblName, sUpdateList, "trnhdrid=" & _nId & " AND bchid=" & _nBchid)
            Else
                sTblName = "TTrnHdr"
                ' In knock-off mode, every header in the branch that has a payment row with this
                ' trnknkoffid is updated.
                mdSQLTransSet(sSQLCmd, sTblName, sUpdateList, "trnhdrid IN (SELECT trnhdrid FROM TTrnPym WHERE trnknkoffid=" & _nId & " AND bchid=" & _nBchid & ") AND bchid=" & _nBchid)
            End If

            sSQLCmd &= " COMMIT TRANSACTION " & vbCrLf
            ' SELECT 1 after the commit supplies the scalar result. Any other returned object is
            ' shown to the user as a message.
            sSQLCmd &= " SELECT 1 " & vbCrLf
            Using clsConn As New clsSQLConn(mdGetSQLConnectString(_bUseLocalConnOnly))
                Dim objX As Object
                objX = clsConn.ExecuteScalar(sSQLCmd)
                If TypeOf objX Is Integer Then
                    ' The log entry records the receipt, the old and new type names and the total,
                    ' which is parsed back from the formatted text.
                    clsDBExec.DoDBLog(enumDBLog.LogChangePaymentType, Me.txtRcpNo.Text & " : " & Me.txtCurPymType.Text & " to " & Me.cbNewPymType.Properties.GetDisplayText(cbNewPymType.EditValue), CDec(mdVal(Me.txtTotalAmt.Text)), "", "", "")
                    Save = True
                Else
                    MsgBox(objX, vbExclamation)
                End If
            End Using
        Catch ex As Exception
            clsCommon.LogException("dlgSalesPymEdit.Save : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' The wait state is cleared on success, on a failed result and on an exception alike.
            mdUtil.mdWait(False)
        End Try
    End Function

End Class

''' <summary>
''' Finds the newest batch recorded for this cashier machine and lets the user delete its
''' closing-cash entry. On load, a query picks that batch and returns its type 2 rows; the first
''' row's batch number goes into a field, and its amount and time are displayed. If no row comes
''' back, the fields and the delete button are hidden. Delete asks for confirmation, then removes
''' that batch's type 2 and 6 rows.
''' </summary>
Public Class dlgChrCtrlDelBatch

    ''' <summary>
    ''' Stays 0 unless load finds a row.
    ''' </summary>
    Private _nBatchNo As Integer = 0

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgChrCtrlDelBatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "ChrCtrlDelBatch"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgChrCtrlDelBatch))
        Dim oXParam As XElement
        Dim sCmd As String
        oXParam = <a><![CDATA[

declare @BatchNo int
declare @MachineName nvarchar(250)

Set @MachineName=N'{0}'
set @BatchNo=(select top 1 chrtrnBatch from VChrTrn  where  MachineName=@MachineName order by chrtrndbid desc)
if(@BatchNo is null) begin set @BatchNo=0 end

select * from VChrTrn where chrtrnBatch=@BatchNo and chrtrnType=2  and  MachineName=@MachineName

        ]]></a>
        sCmd = oXParam.Value
        Dim dtb As New DataTable
        ' Doubling single quotes keeps the machine name inside the N'{0}' literal.
        mdSqlComm.mdSQLFillData(String.Format(sCmd, Replace(clsCommon.GetCashierMachineName(""), "'", "''")), dtb, True, Nothing)

        If dtb.Rows.Count > 0 Then

            _nBatchNo = dtb(0)("chrtrnBatch")
            ' Abs shows e.g. -1500 as 1,500.00.
            txtAmt.Text = CDec(Math.Abs(dtb(0)("chrtrnAmount"))).ToString("#,##0.00;-#,##0.00")
            txtDate.Text = Format(dtb(0)("chrtrnCreateTime"), gszDateTimeShortFormat)
            lbMsg.Visible = False

        Else
            lbMsg.Text = " No Closing Cash Record can be Delete"
            lbMsg.Visible = True
            Label2.Visible = False
            Label3.Visible = False
            txtAmt.Visible = False
            txtDate.Visible = False
            btDelete.Visible = False
        End If
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If Not MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDelete", ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then Exit Sub
        ' Type 6 rows go too, though only type 2 was shown.
        Dim szSQL As String = " Delete from TChrTrn where chrtrnBatch=" & _nBatchNo & " AND chrtrnType IN (2,6) "
        mdSqlComm.mdSQLTransEndRet(szSQL, True)
        Me.Close()
    End Sub
End Class

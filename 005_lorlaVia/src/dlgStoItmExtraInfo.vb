''' <summary>
''' Shows the commission earned on one stock item at a given price, using that item's commission
''' settings for the current branch. The caller sets the two public fields before showing the form,
''' because the Load handler reads them.
''' </summary>
Public Class dlgStoItmExtraInfo

    Public _nItemId As Integer = 0
    Public _decPrice As Decimal = 0

    Private Sub dlgStoItmExtraInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Stock Item Extra Info"
        mdTools.mdChgCulture(Me, GetType(dlgStoItmExtraInfo))
        mdUtil.mdEventLogging(Me, True)
        Dim dts As New DataSet
        'Get Item Comm Info
        mdSqlComm.mdSQLFillData(" select * from VStoItmAcc where stoitmid=" & _nItemId & " AND bchid=" & gnBchid & vbNewLine, dts, False, Nothing)
        ' With no matching row, the memo is left unchanged.
        If dts.Tables(0).Rows.Count > 0 Then
            Dim md As String = ""
            Try
                Dim decCost As Decimal = mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stoitmPrice"))
                Dim nComLvl1 As Integer = mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stocommlvlLevel1"))
                Dim nComLv12 As Integer = mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stocommlvlLevel2"))
                Dim nComLv13 As Integer = mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stocommlvlLevel3"))
                Dim decCom As Decimal = 0
                ' Levels are tested from 3 down to 1, and each threshold that is met overwrites
                ' decCom, so the last level met wins. Example: cost 100 with levels 10, 20 and 30
                ' gives thresholds 90, 80 and 70. A price of 85 meets levels 3 and 2 but not 1, so
                ' level 2's commission is kept.
                If _decPrice >= (decCost * (100 - nComLv13)) / 100 Then
                    ' A type flag of 1 makes the commission a percentage of the price (price 200
                    ' at rate 5 gives 10); otherwise the rate is a fixed amount.
                    If dts.Tables(0).Rows(0).Item("stoitmTypeCommissionPercent3") = 1 Then
                        decCom = (_decPrice / 100) * mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stoitmCommission3"))
                    Else
                        decCom = mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stoitmCommission3"))
                    End If
                End If
                If _decPrice >= (decCost * (100 - nComLv12)) / 100 Then
                    If dts.Tables(0).Rows(0).Item("stoitmTypeCommissionPercent2") = 1 Then
                        decCom = (_decPrice / 100) * mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stoitmCommission2"))
                    Else
                        decCom = mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stoitmCommission2"))
                    End If
                End If
                If _decPrice >= (decCost * (100 - nComLvl1)) / 100 Then
                    If dts.Tables(0).Rows(0).Item("stoitmTypeCommissionPercent") = 1 Then
                        decCom = (_decPrice / 100) * mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stoitmCommission"))
                    Else
                        decCom = mdUtil.mdVal(dts.Tables(0).Rows(0).Item("stoitmCommission"))
                    End If
                End If
                ' If no threshold is met, decCom stays 0.
                md &= "Commission : " & Format(decCom, gszCurrencyFormat).ToString
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            txtMemo.EditValue = md
            txtMemo.DeselectAll()
        End If
    End Sub


End Class

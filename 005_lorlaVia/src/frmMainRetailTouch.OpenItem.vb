' Lets a touch-screen retail order take an open item, a line typed in by hand instead of picked
' from stock. DoOpenItem first checks the user's open-item permission, then opens dlgOrder_PropAdd
' in open-item mode to collect a name, price, tax flags and classification code. On OK it fills a
' new _dtOdrDtl row from those values, adds it, refreshes the list and shows the line on the
' customer display.
Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

    Public Sub DoOpenItem()
        ' The bitwise And isolates the open-item flag in glUsrLevel2; a result of 0 means the user
        ' lacks it, so only a message appears and no row is added.
        If (glUsrLevel2 And enumUsrLevel2.LevelCanDoOpenItem) = 0 Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
        Else
            ' Using disposes the dialog once it closes, whether or not the user confirms.
            Using frm As New dlgOrder_PropAdd
            frm.lbProp.Text = "Name"
            frm._FormType = dlgOrder_PropAdd.enumFormType.TypeOpenItem
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The row gets every column before Rows.Add: quantity and unit rate 1, the entered
                ' name and price, and zeros, empty strings or DBNull for the rest.
                Dim drOdrDtl As DataRow = _dtOdrDtl.NewRow
                drOdrDtl("odrdtlDesp1") = frm._szProp
                drOdrDtl("odrdtlDesp2") = ""
                drOdrDtl("odrdtlDesp3") = ""
                drOdrDtl("odrdtlDisp") = GenDisp(drOdrDtl("odrdtlDesp1"), drOdrDtl("odrdtlDesp2"), drOdrDtl("odrdtlDesp3"))
                drOdrDtl("odrdtlQty") = 1
                drOdrDtl("odrdtlUnitName") = ""
                drOdrDtl("odrdtlUomRate") = 1
                drOdrDtl("odrdtlPropAddAmt") = 0
                drOdrDtl("odrdtlPrice") = frm._decPrice
                drOdrDtl("odrdtlTakeAway") = False
                ' This follows the flag set to False just above, so the column holds an empty
                ' string; only a take-away line would show P.
                drOdrDtl("TakeAway") = If(CBool(drOdrDtl("odrdtlTakeAway")), "P", "")
                drOdrDtl("odrdtlcatMaxPrice") = 0
                drOdrDtl("stoitmid") = 0
                drOdrDtl("catitmid") = 0
                drOdrDtl("itmtypeid") = 0
                drOdrDtl("itmgrpid") = 0
                drOdrDtl("odrdtlBillNo") = 0
                drOdrDtl("odrdtlSpCat") = 0
                drOdrDtl("odrdtlid") = 0
                drOdrDtl("odrdtlQtyPaid") = 0
                drOdrDtl("pnthdrid") = 0
                drOdrDtl("pntdtlIndex") = 0
                drOdrDtl("odrdtlIndex") = 0
                drOdrDtl("odrdtlRowVer64") = 0
                drOdrDtl("Barcode") = ""
                drOdrDtl("ktnid") = 0
                drOdrDtl("mnitmid") = 0
                drOdrDtl("odrdtlKtnTime") = DBNull.Value
                drOdrDtl("odrdtlCreateTime") = DBNull.Value
                drOdrDtl("odrdtlKtnEnd") = 0
                drOdrDtl("odrdtlKtnPrepared") = 0
                drOdrDtl("odrdtlCreateUserDocid") = 0
                drOdrDtl("odrdtlPropMinusAmt") = 0
                drOdrDtl("odrdtlPropMinusPercent") = 0
                ' The row is tagged as an open-item line, and all its item ids are left at 0.
                drOdrDtl("odrdtlLineType") = enumTrnDtlLineType.LineOpenItem
                drOdrDtl("odrdtlCreateUser") = glUsrName
                drOdrDtl("odrdtlCmbParent") = False
                drOdrDtl("odrdtlCmbGp") = 0
                drOdrDtl("odrdtlRdmPoint") = 0
                drOdrDtl("odrdtlRdmPhoneNumber") = ""
                drOdrDtl("odrdtlRdmMbinfid") = 0
                drOdrDtl("odrdtlRdmPsvid") = 0
                drOdrDtl("odrdtlIsSvcChg") = If(frm._bSvcChg = True, 1, 0)
                drOdrDtl("odrdtlIsGovTax") = If(frm._bGovTax = True, 1, 0)
                ' With SST or GST on, the tax code and percent come from the dialog. Otherwise the
                ' code is empty, and the percent is gdecTaxFee when the dialog set government tax,
                ' else 0.
                If (gbUseSST OrElse gbUseGST) Then
                    drOdrDtl("odrdtlSSTCode") = frm._szGSTCode
                    drOdrDtl("odrdtlSSTPercent") = frm._decGSTPercent
                Else
                    drOdrDtl("odrdtlSSTCode") = ""
                    drOdrDtl("odrdtlSSTPercent") = If(frm._bGovTax, gdecTaxFee, 0D)
                End If
                ' The tax and service-charge amounts start at 0; only the flags and percents are
                ' set here.
                drOdrDtl("odrdtlSSTAmt") = 0
                drOdrDtl("odrdtlSvcChgPercent") = 0
                drOdrDtl("odrdtlSvcChgAmt") = 0
                drOdrDtl("odrdtlSvcTaxPercent") = 0
                drOdrDtl("odrdtlSvcTaxAmt") = 0
                drOdrDtl("odrdtlClassificationCode") = frm._szClassificationCode
                _dtOdrDtl.Rows.Add(drOdrDtl)
                LVRefresh()
                SetCustDisp(1, frm._szProp, ContentAlignment.TopLeft)
                ' For example, a price of 1234.5 shows as "1x 1,234.50", and -3 shows as "1x
                ' -3.00" through the format's negative section.
                SetCustDisp(2, "1x " & Convert.ToDouble(frm._decPrice).ToString("#,##0.00;-#,##0.00"), ContentAlignment.TopRight)
            End If
            End Using
        End If

    End Sub

End Class

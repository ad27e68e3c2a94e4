' Adds a custom "open item" line to the current order, one that is not tied to a stock or
' catalogue item. A user with the open-item permission enters a name, price and tax options in a
' dialog. The entries become a new row in the order detail table `_dtOdrDtl`, with every other
' column given a neutral default. The list view is then refreshed from that table, and the
' customer display shows the name and price.
Imports System.Drawing.Printing
Imports System.Management
Imports Microsoft.AspNet.SignalR.Client
Imports System.ServiceProcess
Imports System.Net.WebRequestMethods
Imports DevExpress.XtraPrinting.Native.ExportOptionsPropertiesNames
Imports DevExpress.Export.Xl
Imports System.Security.AccessControl

Partial Public Class frmMainRetail
    Inherits Form

#Region "Listview"

    Public Sub DoOpenItem()
        ' The permission is one bit in `glUsrLevel2`. If the bitwise And gives zero, the bit is
        ' not set, so the user sees a message and the sub exits before any dialog opens.
        If (glUsrLevel2 And enumUsrLevel2.LevelCanDoOpenItem) = 0 Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' The `Using` block keeps the dialog alive until its `_szProp`, `_decPrice` and tax fields
        ' have been read below.
        Using frmOpenItem As New dlgOrder_PropAdd
        frmOpenItem.lbProp.Text = "Name"
        frmOpenItem._FormType = dlgOrder_PropAdd.enumFormType.TypeOpenItem
        If frmOpenItem.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim dr As DataRow = _dtOdrDtl.NewRow
            dr("odrdtlDesp1") = frmOpenItem._szProp
            dr("odrdtlDesp2") = ""
            dr("odrdtlDesp3") = ""
            ' The display text is built from the three description columns after they are set, so
            ' all three must be assigned first.
            dr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), CStr(dr("odrdtlDesp2")), CStr(dr("odrdtlDesp3")))
            dr("odrdtlQty") = 1
            dr("odrdtlUnitName") = ""
            dr("odrdtlUomRate") = 1
            dr("odrdtlPropAddAmt") = 0
            dr("odrdtlPrice") = frmOpenItem._decPrice
            dr("odrdtlTakeAway") = False
            ' The takeaway flag was just set to False, so this display column always gets an empty
            ' string.
            dr("TakeAway") = If(CBool(dr("odrdtlTakeAway")), "P", "")
            dr("odrdtlcatMaxPrice") = 0
            ' Every item, catalogue and print link is zero, since an open item has no master
            ' record behind it.
            dr("stoitmid") = 0
            dr("catitmid") = 0
            dr("itmtypeid") = 0
            dr("itmgrpid") = 0
            dr("odrdtlBillNo") = 0
            dr("odrdtlSpCat") = 0
            dr("odrdtlid") = 0
            dr("odrdtlQtyPaid") = 0
            dr("pnthdrid") = 0
            dr("pntdtlIndex") = 0
            dr("odrdtlIndex") = 0
            dr("odrdtlRowVer64") = 0
            dr("Barcode") = ""
            dr("ktnid") = 0
            dr("mnitmid") = 0
            dr("odrdtlKtnTime") = System.DBNull.Value
            dr("odrdtlCreateTime") = System.DBNull.Value
            dr("odrdtlKtnEnd") = 0
            dr("odrdtlKtnPrepared") = 0
            dr("odrdtlCreateUserDocid") = 0
            dr("odrdtlPropMinusAmt") = 0
            dr("odrdtlPropMinusPercent") = 0
            dr("odrdtlLineType") = enumTrnDtlLineType.LineOpenItem
            dr("odrdtlCreateUser") = glUsrName
            dr("odrdtlCmbParent") = False
            dr("odrdtlCmbGp") = 0
            'Loyalty
            dr("odrdtlRdmPoint") = 0
            dr("odrdtlRdmPhoneNumber") = ""
            dr("odrdtlRdmMbinfid") = 0
            dr("odrdtlRdmPsvid") = 0
            'GovTax
            dr("odrdtlIsSvcChg") = If(frmOpenItem._bSvcChg, 1, 0)
            dr("odrdtlIsGovTax") = If(frmOpenItem._bGovTax, 1, 0)
            ' When SST or GST is on, the code and percent come from the dialog. Otherwise only the
            ' percent is set: the global `gdecTaxFee` if the item is taxable, else 0.
            If gbUseSST OrElse gbUseGST Then
                dr("odrdtlSSTCode") = frmOpenItem._szGSTCode
                dr("odrdtlSSTPercent") = frmOpenItem._decGSTPercent
            Else
                dr("odrdtlSSTCode") = ""
                dr("odrdtlSSTPercent") = If(frmOpenItem._bGovTax, gdecTaxFee, 0D)
            End If
            ' All charge and tax amounts start at zero; this sub does not compute them.
            dr("odrdtlSSTAmt") = 0
            dr("odrdtlSvcChgPercent") = 0
            dr("odrdtlSvcChgAmt") = 0
            dr("odrdtlSvcTaxPercent") = 0
            dr("odrdtlSvcTaxAmt") = 0
            'Malaysia Tax
            dr("odrdtlClassificationCode") = frmOpenItem._szClassificationCode
            ' The row must be in the table before `LVRefresh` runs, so the refresh includes it.
            _dtOdrDtl.Rows.Add(dr)
            LVRefresh()
            'Customer Display
            SetCustDisp(1, frmOpenItem._szProp, ContentAlignment.TopLeft)
            ' The price is formatted with a thousands separator, so 1234.5 shows as "1x 1,234.50"
            ' and -12 as "1x -12.00".
            SetCustDisp(2, "1x " & Convert.ToDouble(frmOpenItem._decPrice).ToString("#,##0.00;-#,##0.00"), ContentAlignment.TopRight)
        End If
        End Using
    End Sub


#End Region

End Class

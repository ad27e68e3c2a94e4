' Sets up a customer eye-record dialog and fills it from one row of the VAxisCstEye view. InitVal
' prepares the customer picker: a searchable lookup over the branch's active customers, or a plain
' name box when a customer name was passed in. It then seeds the S/C type list and calls
' DispDetail. For record id zero, DispDetail only stamps the date; otherwise it loads the stored
' row and copies each column into its editor. OK closes the dialog with an OK result only when
' Save succeeds, and Cancel closes it at once.
Imports BasObject
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports DevExpress.XtraGrid.Views.Base


Partial Public Class dlgAxisCustEyeInfo
    Inherits System.Windows.Forms.Form

#Region " Sub Routines "

    Private Sub InitVal()

        Dim ds As New DataSet

        ' An empty _szCstName means the customer must be picked from the lookup. The query keeps
        ' only active customers (cstActive=1) of branch gnBchid.
        If _szCstName = "" Then
            mdSQLFillData(" Select cstid,cstDispName,cstDispName,cstIC,cstTel,cstSMS,cstEmail" _
                             & " from VCst where  cstActive=1 and bchid=" & gnBchid & "; ", ds, True, Nothing)
            ' The lookup stores cstid and shows cstDispName. DispDetail later assigns a cstid to
            ' EditValue, so ValueMember must stay cstid.
            sluCst.Properties.DataSource = ds.Tables(0)
            sluCst.Properties.ValueMember = "cstid"
            sluCst.Properties.DisplayMember = "cstDispName"

            SearchlookupeditAddColumn(sluCstView, "cstDispName", "Name", True, False)
            SearchlookupeditAddColumn(sluCstView, "cstIC", "IC", True, False)
            SearchlookupeditAddColumn(sluCstView, "cstTel", "Tel", True, False)
            SearchlookupeditAddColumn(sluCstView, "cstSMS", "SMS", True, False)
            SearchlookupeditAddColumn(sluCstView, "cstEmail", "Email", True, False)

            txtCstName.Visible = False
        Else
            ' With a name supplied, the text box takes the lookup's place and is made 5 pixels
            ' wider than it.
            sluCst.Visible = False
            txtCstName.Visible = True
            txtCstName.Width = sluCst.Width + 5
        End If

        ' Index 0 ("S") is the default for new records. DispDetail maps axiscsteyeIsSpect True to
        ' "S" and False to "C", so these two texts must match that mapping.
        cbType.Properties.Items.Add("S")
        cbType.Properties.Items.Add("C")
        cbType.SelectedIndex = 0

        ' Outside POS_Eyewear startup, the deposit lookup shows blank text while it has no value.
        If gStartUpType = enumStartUpType.POS_Eyewear Then
            'Nothing
        Else
            sluDeposit.Properties.NullText = ""
        End If

        ' This must run after the lookup and type list are configured, because DispDetail assigns
        ' sluCst.EditValue and cbType.Text.
        DispDetail()

    End Sub

    Private Sub DispDetail()
        Dim dr As DataRow = Nothing
        Dim dt As New DataTable

        ' Id zero means a new record, so only the date is set and every other editor stays empty.
        ' The branch-9999 check below is not reached in that case, so OK stays visible.
        If _axiscsteyeid = 0 Then
            dateDocDate.DateTime = Now
            Exit Sub
        End If

        ' For branch 9999 an existing record can only be viewed, since hiding OK leaves Cancel as
        ' the only way out.
        If gnBchid = 9999 Then
            btOK.Visible = False
        End If

        ' The row is matched on both the record id and _nBchid, not gnBchid. If nothing matches,
        ' dt.Rows(0) throws.
        mdSQLFillData(" Select * from VAxisCstEye where axiscsteyeid=" & _axiscsteyeid & " and bchid=" & _nBchid & "; ", dt, True, Nothing)
        dr = dt.Rows(0)

        If _szCstName = "" Then
            sluCst.EditValue = dr!cstid
        Else
            txtCstName.Text = _szCstName
        End If
        txtMemo1.Text = dr!axiscsteyeMemo1
        txtMemo2.Text = dr!axiscsteyeMemo2
        txtRxRef.Text = dr!axiscsteyeRxRef
        dateDocDate.DateTime = dr!axiscsteyeDocDate
        ' Pads the id to at least five digits: 42 becomes "00042", while 123456 stays "123456".
        txtDocNumber.Text = CInt(dr!axiscsteyeid).ToString("00000")

        cbType.Text = If(CBool(dr!axiscsteyeIsSpect), "S", "C")

        ' The deposit is only set when dpsthdrid is present and non-zero. The DBNull test comes
        ' first so the zero comparison never sees a null. Otherwise sluDeposit keeps its null
        ' text.
        If dr!dpsthdrid Is DBNull.Value = False Then
            If Not dr!dpsthdrid = 0 Then
                Me.sluDeposit.EditValue = dr!dpsthdrid
            End If
        End If

        ' Each editor takes the column with the same suffix after "axiscsteye". A new measurement
        ' needs both the column in VAxisCstEye and its own line here.
        txtDRSP.EditValue = dr!axiscsteyeDRSP
        txtDRCY.EditValue = dr!axiscsteyeDRCY
        txtDRAX.EditValue = dr!axiscsteyeDRAX
        txtDRVA.EditValue = dr!axiscsteyeDRVA
        txtDRPR.EditValue = dr!axiscsteyeDRPR

        txtDLSP.EditValue = dr!axiscsteyeDLSP
        txtDLCY.EditValue = dr!axiscsteyeDLCY
        txtDLAX.EditValue = dr!axiscsteyeDLAX
        txtDLVA.EditValue = dr!axiscsteyeDLVA
        txtDLPR.EditValue = dr!axiscsteyeDLPR

        txtRRSP.EditValue = dr!axiscsteyeRRSP
        txtRRCY.EditValue = dr!axiscsteyeRRCY
        txtRRAX.EditValue = dr!axiscsteyeRRAX
        txtRRVA.EditValue = dr!axiscsteyeRRVA
        txtRRPR.EditValue = dr!axiscsteyeRRPR
        txtRRAD.EditValue = dr!axiscsteyeRRAD

        txtRLSP.EditValue = dr!axiscsteyeRLSP
        txtRLCY.EditValue = dr!axiscsteyeRLCY
        txtRLAX.EditValue = dr!axiscsteyeRLAX
        txtRLVA.EditValue = dr!axiscsteyeRLVA
        txtRLPR.EditValue = dr!axiscsteyeRLPR
        txtRLAD.EditValue = dr!axiscsteyeRLAD

        txtRPDD.EditValue = dr!axiscsteyeRPDD
        txtRPDH.EditValue = dr!axiscsteyeRPDH
        txtRSGH.EditValue = dr!axiscsteyeRSGH
        txtRNRD.EditValue = dr!axiscsteyeRNRD

        txtLPDD.EditValue = dr!axiscsteyeLPDD
        txtLPDH.EditValue = dr!axiscsteyeLPDH
        txtLSGH.EditValue = dr!axiscsteyeLSGH
        txtLNRD.EditValue = dr!axiscsteyeLNRD

        txtDLAD.EditValue = dr!axiscsteyeDLAD
        txtDRAD.EditValue = dr!axiscsteyeDRAD

        txtKRHC.EditValue = dr!axiscsteyeKRHC
        txtKRVC.EditValue = dr!axiscsteyeKRVC
        txtKRHV.EditValue = dr!axiscsteyeKRHV
        txtKRTY.EditValue = dr!axiscsteyeKRTY
        txtKRBC.EditValue = dr!axiscsteyeKRBC
        txtKRDI.EditValue = dr!axiscsteyeKRDI
        txtBRSP.EditValue = dr!axiscsteyeBRSP
        txtBRCY.EditValue = dr!axiscsteyeBRCY
        txtBRAX.EditValue = dr!axiscsteyeBRAX
        txtBRVA.EditValue = dr!axiscsteyeBRVA

        txtKLHC.EditValue = dr!axiscsteyeKLHC
        txtKLVC.EditValue = dr!axiscsteyeKLVC
        txtKLHV.EditValue = dr!axiscsteyeKLHV
        txtKLTY.EditValue = dr!axiscsteyeKLTY
        txtKLBC.EditValue = dr!axiscsteyeKLBC
        txtKLDI.EditValue = dr!axiscsteyeKLDI
        txtBLSP.EditValue = dr!axiscsteyeBLSP
        txtBLCY.EditValue = dr!axiscsteyeBLCY
        txtBLAX.EditValue = dr!axiscsteyeBLAX
        txtBLVA.EditValue = dr!axiscsteyeBLVA

        ' Sphere, cylinder, axis, add, prism, VA, PD and height each have three numbered entries
        ' per eye, R and L.
        txtSphR1.EditValue = dr!axiscsteyeSphR1
        txtSphR2.EditValue = dr!axiscsteyeSphR2
        txtSphR3.EditValue = dr!axiscsteyeSphR3

        txtSphL1.EditValue = dr!axiscsteyeSphL1
        txtSphL2.EditValue = dr!axiscsteyeSphL2
        txtSphL3.EditValue = dr!axiscsteyeSphL3

        txtCylR1.EditValue = dr!axiscsteyeCylR1
        txtCylR2.EditValue = dr!axiscsteyeCylR2
        txtCylR3.EditValue = dr!axiscsteyeCylR3

        txtCylL1.EditValue = dr!axiscsteyeCylL1
        txtCylL2.EditValue = dr!axiscsteyeCylL2
        txtCylL3.EditValue = dr!axiscsteyeCylL3

        txtAxisR1.EditValue = dr!axiscsteyeAxisR1
        txtAxisR2.EditValue = dr!axiscsteyeAxisR2
        txtAxisR3.EditValue = dr!axiscsteyeAxisR3
        txtAxisL1.EditValue = dr!axiscsteyeAxisL1
        txtAxisL2.EditValue = dr!axiscsteyeAxisL2
        txtAxisL3.EditValue = dr!axiscsteyeAxisL3

        txtAddR1.EditValue = dr!axiscsteyeAddR1
        txtAddR2.EditValue = dr!axiscsteyeAddR2
        txtAddR3.EditValue = dr!axiscsteyeAddR3
        txtAddL1.EditValue = dr!axiscsteyeAddL1
        txtAddL2.EditValue = dr!axiscsteyeAddL2
        txtAddL3.EditValue = dr!axiscsteyeAddL3

        txtPrismR1.EditValue = dr!axiscsteyePrismR1
        txtPrismR2.EditValue = dr!axiscsteyePrismR2
        txtPrismR3.EditValue = dr!axiscsteyePrismR3

        txtPrismL1.EditValue = dr!axiscsteyePrismL1
        txtPrismL2.EditValue = dr!axiscsteyePrismL2
        txtPrismL3.EditValue = dr!axiscsteyePrismL3

        txtVaR1.EditValue = dr!axiscsteyeVaR1
        txtVaR2.EditValue = dr!axiscsteyeVaR2
        txtVaR3.EditValue = dr!axiscsteyeVaR3

        txtVaL1.EditValue = dr!axiscsteyeVaL1
        txtVaL2.EditValue = dr!axiscsteyeVaL2
        txtVaL3.EditValue = dr!axiscsteyeVaL3

        txtPdR1.EditValue = dr!axiscsteyePdR1
        txtPdR2.EditValue = dr!axiscsteyePdR2
        txtPdR3.EditValue = dr!axiscsteyePdR3
        txtPdL1.EditValue = dr!axiscsteyePdL1
        txtPdL2.EditValue = dr!axiscsteyePdL2
        txtPdL3.EditValue = dr!axiscsteyePdL3

        txtHtR1.EditValue = dr!axiscsteyeHtR1
        txtHtR2.EditValue = dr!axiscsteyeHtR2
        txtHtR3.EditValue = dr!axiscsteyeHtR3
        txtHtL1.EditValue = dr!axiscsteyeHtL1
        txtHtL2.EditValue = dr!axiscsteyeHtL2
        txtHtL3.EditValue = dr!axiscsteyeHtL3

        ' These free-text assessment fields are loaded through EditValue like the measurements.
        txtChiefComplain.EditValue = dr!axiscsteyeChiefComplain
        txtBinocular.EditValue = dr!axiscsteyeBinocularAssmnt
        txtSlitLamp.EditValue = dr!axiscsteyeSlitLampAssmnt
        txtMemo.EditValue = dr!axiscsteyeMemoV2

        txtExamBy.EditValue = dr!axiscsteyeExamBy

    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click

        ' A False result from Save leaves the dialog open with its entries intact so they can be
        ' corrected.
        If Save() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Closes without calling Save, so nothing entered in this session is stored.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

End Class

' Fills the goods-receive dialog's lookups, header fields and line list from one of several
' sources. InitVal binds the supplier and branch search lookups for the current branch (gnBchid)
' and returns False when no supplier exists; the EditValue assignments made later pick from these
' lookups. DispDetail picks the source. For a new document (_gdRcvHdrid = 0) it uses a delivery
' transfer named by _RefDocNo, or else an XML template when _bLoadXml is set. For an existing
' document it reads the buffer tables when _bIsBchPur is set, and the full receive view otherwise.
' Header rows also set the shared _bVoid and _bIsLock flags, and line rows go into lcdtList or to
' DoBuffDtl/DoTransferDtl. Each method catches its own errors, logs them, shows a message and
' returns False.
Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form

    Private Function InitVal() As Boolean
        Try
            Dim ds As New DataSet
            ' One call returns two tables: Tables(0) holds the active non-customer suppliers of
            ' this branch ordered by name, and Tables(1) holds the active branch-info rows other
            ' than id 9999.
            mdSQLFillData(" SELECT  cstsprName,cstsprid,cstsprDisp,gstaccid FROM  TCstSpr where bchid=" & gnBchid & " and cstsprIsCst=0 and cstsprActive=1  order by cstsprName; " &
                           " SELECT bchinfoid,bchinfoName,bchinfoCode FROM TBchInfo where  bchid=" & gnBchid & " and bchinfoid<>9999 and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            ' With no supplier the dialog has nothing to receive from, so it stops before any
            ' control is bound.
            If ds.Tables(0).Rows.Count = 0 Then
                MsgBox(mdGetLangString("Global", "SupplierIsEmptyCannotUse", ""), MsgBoxStyle.Information)
                Return False
            End If

            sluSpr.Properties.DataSource = ds.Tables(0)
            sluSpr.Properties.ValueMember = "cstsprid"
            sluSpr.Properties.DisplayMember = "cstsprDisp"
            sluSpr.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            ' A lone supplier is preselected; with two or more rows EditValue is left empty for
            ' the user to choose.
            If ds.Tables(0).Rows.Count = 1 Then
                sluSpr.EditValue = ds.Tables(0).Rows(0).Item("cstsprid")
            End If
            clsDevEx.SearchlookupeditAddColumn(sluSprView, "cstsprDisp", mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluSprView, "cstsprName", mdGetLangString("Global", "Name", ""), True, False)


            sluBch.Properties.DataSource = ds.Tables(1)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

            ' The branch lookup is still bound when hidden, so later EditValue assignments on it
            ' do not depend on visibility.
            If Not _bIsBchPur Then
                lbBch.Visible = False
                sluBch.Visible = False
            End If

            dpInvDate.Format = DateTimePickerFormat.Custom
            dpInvDate.CustomFormat = "dd/MM/yyyy"
            ' The scan control works in Expenses mode only for expense-line receives; every other
            ' _Type uses Purchase.
            CtrlItemScan1.SetFormType = If(_Type = enumRcvhdrLineType.RcvhdrLineExpenses, ctrlItemScan.enumFormType.Expenses, ctrlItemScan.enumFormType.Purchase)

            Return True
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.InitVal.Error : ", ex, "")
            MsgBox("InitVal.Error : " & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try


    End Function
    Private Function DispDetail() As Boolean
        Try
            Dim ds As New DataSet
            Dim dr As DataRow

            ' A zero header id means an unsaved document. A transfer reference takes priority over
            ' the XML template, and with neither set the form stays blank.
            If _gdRcvHdrid = 0 Then
                If _RefDocNo <> "" Then
                    LoadDoTransfer()
                ElseIf _bLoadXml Then
                    LoadXmlTemplete()
                End If
                ' Totals and column widths are refreshed on the new-document path too, because it
                ' returns before the shared tail below.
                CalTotal()
                clsLV.LVAutoColumn(dgLV)
                Return True
            End If


            If _bIsBchPur Then
                mdSQLFillData(" Select * FROM TGRBuffHdr where grbuffhdrid=" & _gdRcvHdrid & "; " & vbCrLf &
                          " Select * FROM TGRBuffDtl where grbuffhdrid=" & _gdRcvHdrid & "; " & vbCrLf, ds, False, Nothing)


                ' Tables(0) is the buffer header and Tables(1) its lines. A missing header row
                ' throws on Rows(0); the outer Catch then logs the error and returns False.
                dr = ds.Tables(0).Rows(0)
                sluBch.EditValue = dr.Item("bchid")
                txtMemo.Text = dr.Item("grbuffhdrMemo")
                txtInvNo.Text = If(IsDBNull(dr.Item("grbuffhdrInvNo")), "", dr.Item("grbuffhdrInvNo"))
                sluSpr.EditValue = dr.Item("Sprid")
                dpInvDate.Value = dr.Item("grbuffhdrDocDate")
                ' The stored return type is used directly as an index into cbReturnType's items.
                cbReturnType.SelectedIndex = dr.Item("grbuffhdrRetunType")
                txtRefid.Text = dr.Item("grbuffhdrRcpStr")
                ' The two-section pattern formats 1234.5 as "1,234.50" and -1234.5 as "-1,234.50".
                txtTotalAmt.Text = CDec(dr.Item("grbuffhdrAmt")).ToString("#,##0.00;-#,##0.00")
                txtRefNo.Text = dr.Item("grbuffhdrRefNo")
                txtRounding.Text = CDec(mdVal(dr.Item("grbuffhdrRounding"))).ToString("#,##0.00;-#,##0.00")
                ckLineAmtInclusive.Checked = dr.Item("grbuffhdrGSTInclusive")
                ckCostInclusive.Checked = dr.Item("grbuffhdrGSTCostInclusive")

                ' Void and lock state come from whether their date columns are non-null, not from
                ' a separate flag.
                _bVoid = Not IsDBNull(dr.Item("grbuffhdrVoidDate"))
                If _bVoid Then
                    txtVoidRef.Text = dr.Item("grbuffhdrVoidRefNo")
                End If

                _bIsLock = Not IsDBNull(dr.Item("grbuffhdrLockDate"))
                If _bIsLock Then
                    ' Shows the lock user and lock time joined by " @ ", with the time formatted
                    ' by gszDateTimeShortFormat.
                    txtLockUser.Text = dr.Item("grbuffhdrLockUser") & " @ " & Format(dr.Item("grbuffhdrLockDate"), gszDateTimeShortFormat)
                Else
                    txtLockUser.Text = ""
                End If
                ' Buffer lines are handled by DoBuffDtl instead of being merged into lcdtList as
                ' on the other path.
                DoBuffDtl(ds.Tables(1))
            Else
                ' Each view row carries both header and line columns. gdRcvdtlUnitInclu adds GST
                ' to the unit amount, so a unit of 10.00 at 6% gives 10*106/100 = 10.60.
                mdSQLFillData(" Select *,gdRcvdtlUnitAmt*(100+gdRcvdtlGSTPercent)/100 as gdRcvdtlUnitInclu from VGdRcvFull where bchid=" & _bchid & " and  gdRcvhdrid=" & _gdRcvHdrid & " order by gdRcvdtlIndex; " & vbCrLf, ds, False, Nothing)


                ' The list is emptied before the merge so lines from an earlier load do not stay.
                ' Ignore drops view columns that lcdtList does not define.
                lcdtList.Clear()
                lcdtList.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

                ' Header values are read from the first line row, because the view repeats them on
                ' every row.
                dr = ds.Tables(0).Rows(0)
                txtMemo.Text = dr.Item("gdRcvhdrMemo")
                txtInvNo.Text = If(IsDBNull(dr.Item("gdRcvhdrInvNo")), "", dr.Item("gdRcvhdrInvNo"))
                ' If assigning the supplier throws, the error is swallowed and the rest of the
                ' header still loads.
                Try
                    sluSpr.EditValue = dr.Item("Sprid")
                Catch ex As Exception
                End Try

                dpInvDate.Value = dr.Item("gdRcvhdrDocDate")
                cbReturnType.SelectedIndex = dr.Item("gdRcvhdrRetunType")
                txtRefid.Text = dr.Item("gdRcvhdrRcpStr")
                txtTotalAmt.Text = CDec(dr.Item("gdRcvhdrAmt")).ToString("#,##0.00;-#,##0.00")
                txtRefNo.Text = dr.Item("gdRcvhdrRefNo")
                txtRounding.Text = CDec(mdVal(dr.Item("gdRcvhdrRounding"))).ToString("#,##0.00;-#,##0.00")
                ckLineAmtInclusive.Checked = dr.Item("gdRcvhdrGSTInclusive")
                ckCostInclusive.Checked = dr.Item("gdRcvhdrGSTCostInclusive")

                _bVoid = Not IsDBNull(dr.Item("gdRcvhdrVoidDate"))
                If _bVoid Then
                    txtVoidRef.Text = dr.Item("gdRcvhdrVoidRefNo")
                End If

                _bIsLock = Not IsDBNull(dr.Item("gdRcvhdrLockDate"))
                If _bIsLock Then
                    txtLockUser.Text = dr.Item("gdRcvhdrLockUser") & " @ " & Format(dr.Item("gdRcvhdrLockDate"), gszDateTimeShortFormat)
                Else
                    txtLockUser.Text = ""
                End If
            End If
            CalTotal()
            clsLV.LVAutoColumn(dgLV)
            Return True
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.DispDetail.Error : ", ex, "")
            MsgBox("DispDetail.Error : " & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try

    End Function
    Private Function LoadDoTransfer() As Boolean
        Try
            Dim ds As New DataSet
            Dim dr As DataRow
            Dim Sql As String

            ' Without a reference there is no transfer to look up.
            If _RefDocNo = "" Then Return False

            ' Single quotes in the reference are doubled, so O'Neil is sent as 'O''Neil'. Lines
            ' are ordered by dotrndtlIndex.
            Sql = " Select * from TDOTrnHdr where bchid=" & gnBchid & " and dotrnhdrRefDocNo='" & Replace(_RefDocNo, "'", "''") & "'; " & vbCrLf
            Sql &= " Select * from TDOTrnDtl where bchid=" & gnBchid & " and dotrnhdrRefDocNo='" & Replace(_RefDocNo, "'", "''") & "' order by dotrndtlIndex; " & vbCrLf
            Sql &= " Select * from TBchInfo where bchid=" & gnBchid & "; " & vbCrLf

            mdSQLFillData(Sql, ds, False, Nothing)
            ' Lines are filled from Tables(1) before the header in Tables(0) is read.
            DoTransferDtl(ds.Tables(1))

            dr = ds.Tables(0).Rows(0)
            Try
                ' The supplier lookup is given the transfer header's dotrnhdrBchid. An assignment
                ' that throws is ignored.
                sluSpr.EditValue = dr.Item("dotrnhdrBchid")
            Catch ex As Exception

            End Try
            ' The receipt string is cleared, and the invoice number takes the transfer's reference
            ' document number.
            txtRefid.Text = ""
            txtInvNo.Text = dr.Item("dotrnhdrRefDocNo")
            txtMemo.Text = dr.Item("dotrnhdrMemo")
            dpInvDate.Value = CDate(dr.Item("dotrnhdrDocDate"))
            txtRefNo.Text = dr.Item("dotrnhdrRefNo")
            txtRounding.Text = CDec(mdVal(dr.Item("dotrnhdrRounding"))).ToString("#,##0.00;-#,##0.00")

            ' When GST is in use, the inclusive flag chooses which unit-price grid column is
            ' visible. An inclusive transfer also locks ckLineAmtInclusive to checked so it cannot
            ' be switched off.
            If gbUseGST Then
                ckLineAmtInclusive.Checked = dr.Item("dotrnhdrGSTInclusive")
                ckCostInclusive.Checked = dr.Item("dotrnhdrGSTCostInclusive")
                If dr.Item("dotrnhdrGSTInclusive") Then
                    dgLV.Columns("gdRcvdtlUnitAmt").Visible = False
                    dgLV.Columns("gdRcvdtlUnitInclu").Visible = True
                    ckLineAmtInclusive.Checked = True
                    ckLineAmtInclusive.Enabled = False
                Else
                    dgLV.Columns("gdRcvdtlUnitAmt").Visible = True
                    dgLV.Columns("gdRcvdtlUnitInclu").Visible = False
                    ckLineAmtInclusive.Enabled = True
                End If
            Else
                ' When GST is not used, both inclusive boxes are forced off whatever the transfer
                ' says.
                ckLineAmtInclusive.Checked = False
                ckCostInclusive.Checked = False
            End If

            ' Here void state comes from the void reference number being non-null, not from a void
            ' date.
            _bVoid = Not IsDBNull(dr.Item("dotrnhdrVoidRefNo"))
            If _bVoid Then
                txtVoidRef.Text = dr.Item("dotrnhdrVoidRefNo")
            End If

            Return True
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.LoadDoTransfer.Error : ", ex, "")
            MsgBox("LoadDoTransfer.Error : " & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try

    End Function

    Private Function LoadXmlTemplete() As Boolean
        Try
            Dim ds As New DataSet
            ' _szTempFolder is used as the path of the XML file to read.
            ds.ReadXml(_szTempFolder)
            ' Either template table may be absent and is then skipped, so a template with lines
            ' only still loads.
            If ds.Tables("gvRcvDtl") IsNot Nothing Then
                lcdtList.Merge(ds.Tables("gvRcvDtl"), False, MissingSchemaAction.Ignore)
            End If

            If ds.Tables("gvRcvHdr") IsNot Nothing Then
                Dim dr As DataRow
                ' Only the first header row is used. An empty header table throws and is reported
                ' by the outer Catch.
                dr = ds.Tables("gvRcvHdr").Rows(0)
                dpInvDate.Value = dr.Item("gdRcvhdrDocDate")
                txtMemo.Text = dr.Item("gdRcvhdrMemo")
                txtInvNo.Text = If(IsDBNull(dr.Item("gdRcvhdrInvNo")), "", dr.Item("gdRcvhdrInvNo"))
                Try
                    ' A null supplier leaves the lookup unchanged; any error while assigning it is
                    ' ignored.
                    If dr.Item("Sprid") IsNot DBNull.Value Then
                        sluSpr.EditValue = dr.Item("Sprid")
                    End If
                Catch ex As Exception
                End Try

                cbReturnType.SelectedIndex = dr.Item("gdRcvhdrRetunType")
                txtRefNo.Text = dr.Item("gdRcvhdrRefNo")
                txtRounding.Text = CDec(mdVal(dr.Item("gdRcvhdrRounding"))).ToString("#,##0.00;-#,##0.00")
                ' Each GST flag has its own Try, so a missing or unconvertible value falls back to
                ' unchecked without affecting the other flag.
                Try
                    ckLineAmtInclusive.Checked = dr.Item("gdRcvhdrGSTInclusive")
                Catch ex As Exception
                    ckLineAmtInclusive.Checked = False
                End Try
                Try
                    ckCostInclusive.Checked = dr.Item("gdRcvhdrGSTCostInclusive")
                Catch ex As Exception
                    ckCostInclusive.Checked = False
                End Try

                If _bIsBchPur Then
                    sluBch.EditValue = dr.Item("bchid")
                End If
                ' The receipt string is always cleared, as on the transfer path.
                txtRefid.Text = ""

            End If
            Return True
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.LoadXmlTemplete.Error : ", ex, "")
            MsgBox("LoadXmlTemplete.Error : " & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

End Class

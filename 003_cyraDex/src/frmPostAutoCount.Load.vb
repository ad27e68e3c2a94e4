' Prepares the posting form when it loads. It applies logging and culture, fills a branch picker
' only when gnBchid is 9999, defaults the date range to the current month, makes the four result
' grids read-only, and hides layout items by key code, branch and _nFormType. In the
' enumFormType.AutoCount mode it builds the _dsAC header through InitdsAutoCount, then loads
' _dtPymMth from a pipe-delimited file through InitAutoCountPaymentMethod, and closes the form if
' that load fails. Last, a three-statement batch reads the two document prefixes and the cashier
' date type into fields used elsewhere in the class.
Imports System.IO
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Model

Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    Private Sub frmPostAutoCount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmPostAutoCount))
        Dim szSQL As String

        If gnBchid = 9999 Then
            Dim dt As New DataSet
            ' The row list is filtered by bchid equal to gnBchid, which is always 9999 inside this
            ' branch.
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & CInt(gnBchid) & " and bchinfoActive=1 order by bchinfoid ; ", dt, False, Nothing)
            ' The merge runs before the "(All)" row is inserted, so _dtGrpEdit receives only the
            ' real branch rows.
            _dtGrpEdit.Merge(dt.Tables(0))
            Dim dr = dt.Tables(0).NewRow
            ' -1 marks the "(All)" choice; it is inserted at index 0 and selected below, so the
            ' picker starts on all branches.
            dr.Item("bchinfoid") = -1
            dr.Item("bchinfoCode") = "(All)"
            dr.Item("bchinfoName") = "(All)"

            dt.Tables(0).Rows.InsertAt(dr, 0)
            sluBch.Properties.DataSource = dt.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)


            ' Disabling the text editor forces a pick from the list, so EditValue stays -1 or an
            ' existing bchinfoid.
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = -1
        Else
            lcBranch.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        ' Moves back to the first of the month: on day 17, AddDays(-16) gives day 1; on day 1 it
        ' adds 0.
        dateFrom.EditValue = Today.AddDays(-(Today.Day - 1))
        dateTo.EditValue = Today

        dateFrom.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateTo.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateFrom.Properties.EditMask = "dd/MM/yyyy"
        dateTo.Properties.EditMask = "dd/MM/yyyy"

        gvARInvoice.OptionsBehavior.ReadOnly = True
        gvARInvoice.OptionsBehavior.Editable = False

        gvARPayment.OptionsBehavior.ReadOnly = True
        gvARPayment.OptionsBehavior.Editable = False

        gvCashBook.OptionsBehavior.ReadOnly = True
        gvCashBook.OptionsBehavior.Editable = False

        gvARCN.OptionsBehavior.ReadOnly = True
        gvARCN.OptionsBehavior.Editable = False

        ' Setting and import stay visible only when the key code differs and gnBchid is 0 or 9999.
        If clsKeyCode.GetKeyCode = "pKhG54" Then 'Admin
            lcSetting.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            lcImport.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        ElseIf gnBchid <> 0 AndAlso gnBchid <> 9999 Then
            lcSetting.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            lcImport.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        If _nFormType = enumFormType.AutoCount Then
            lcImport.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

            InitdsAutoCount()

            ' A False result means the payment method table could not be loaded, so the form
            ' closes.
            If InitAutoCountPaymentMethod() = False Then
                Me.Close()
            End If
        ElseIf _nFormType = enumFormType.SQLAccount Then
            lcExportXml.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            TabbedControlGroup1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        Dim ds As New DataSet

        szSQL = ""
        ' One batch of three SELECTs; the tables come back in this order, so Tables(0), Tables(1)
        ' and Tables(2) below match these statements.
        szSQL += " SELECT * FROM TDocPrefix WHERE docid=" & 4 & " and bchid=" & gnBchid & vbCrLf
        szSQL += " SELECT * FROM TDocPrefix WHERE docid=" & 5 & " and bchid=" & gnBchid & vbCrLf
        szSQL += " SELECT * FROM TCommon WHERE comid=" & 175 & " and bchid=" & gnBchid & vbCrLf
        mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)

        If ds.Tables(0).Rows.Count > 0 Then
            ' The prefix is kept only when its running number is positive; otherwise the field
            ' keeps its earlier value.
            If mdVal(ds.Tables(0).Rows(0).Item("docRunningNo")) > 0 Then
                _szPrefixSO = ds.Tables(0).Rows(0).Item("docPrefix").ToString.Trim
            End If
        End If

        If ds.Tables(1).Rows.Count > 0 Then
            If mdVal(ds.Tables(1).Rows(0).Item("docRunningNo")) > 0 Then
                _szPrefixOR = ds.Tables(1).Rows(0).Item("docPrefix").ToString.Trim
            End If
        End If

        If ds.Tables(2).Rows.Count > 0 Then
            ' comInt32 is converted to Integer and then cast to the enum without a range check.
            _nCashierDateType = CType(CInt(ds.Tables(2).Rows(0).Item("comInt32")), enumPostAccCashierDateType)
        End If
    End Sub

    Private Sub InitdsAutoCount()
        Try
            ' The table layout comes from a schema file named relative to the working directory; a
            ' missing or bad file lands in the Catch.
            _dsAC.ReadXmlSchema("dsAutoCount.xsd")
            _dsAC.DataSetName = "AutoCount"

            Dim dr As DataRow = Nothing

            dr = _dsAC.Tables("zAutoCountz").NewRow
            dr.Item("Product") = "AutoCount Accounting"
            dr.Item("Version") = "1.5"
            dr.Item("CreatedDateTime") = Today
            dr.Item("CreatedBy") = glUsrName
            _dsAC.Tables("zAutoCountz").Rows.Add(dr)

            ' Takes the largest zAutoCountz_id in the table, which is the header row's id while it
            ' is the only row.
            _nAutoCountId = CInt(_dsAC.Tables("zAutoCountz").Compute("MAX(zAutoCountz_id)", ""))
        Catch ex As Exception
            mdLogException(ex, True, True, "InitdsAutoCount")
            Me.Close()
        End Try
    End Sub

    Private Function InitAutoCountPaymentMethod() As Boolean
        ' Starts False so each Exit Function path reports failure; only reaching the end returns
        ' True.
        InitAutoCountPaymentMethod = False

        'PymMth | AccNo | Bchid | Type

        Try
            _dtPymMth.Columns.Add("PymMth", Type.GetType("System.String"))
            _dtPymMth.Columns.Add("AccNo", Type.GetType("System.String"))
            _dtPymMth.Columns.Add("Bchid", Type.GetType("System.Int32"))
            _dtPymMth.Columns.Add("Type", Type.GetType("System.Int32"))

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Function
        End Try

        Dim szFileName As String = ""
        ' GetTmpFolder's result is joined directly to the file name, so it needs to end with a
        ' separator.
        szFileName = clsCommon.GetTmpFolder & "PaymentMethod.txt"

        If IO.File.Exists(szFileName) = False Then
            MsgBox(mdGetLangString("Global", "CannotFindPaymentMethodFile", ""), MsgBoxStyle.Exclamation)
            Exit Function
        End If

        Dim szLine As String = ""
        Dim sr As New IO.StreamReader(szFileName)

        Using sr
            Do
                szLine = sr.ReadLine

                If szLine Is Nothing Then
                    Exit Do
                End If

                Dim szToken() As String

                Try
                    ' Each line must hold at least four pipe-separated fields, e.g.
                    ' "Cash|1000|3|1". Fewer fields (a blank line included) or a non-numeric Bchid
                    ' or Type raise an exception that stops the load with False, keeping rows
                    ' already added. Extra fields are ignored.
                    szToken = szLine.Split("|"c)

                    Dim drNew As DataRow
                    drNew = _dtPymMth.NewRow
                    drNew("PymMth") = Trim(szToken(0))
                    drNew("AccNo") = Trim(szToken(1))
                    ' The trimmed text is converted to Int32 by the column type when assigned.
                    drNew("Bchid") = Trim(szToken(2))
                    drNew("Type") = Trim(szToken(3))
                    _dtPymMth.Rows.Add(drNew)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    Exit Function
                End Try
            Loop
        End Using

        Return True
    End Function

End Class

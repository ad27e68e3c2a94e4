Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Public Class clsPrintDevRpt

    ''' <summary>
    ''' Designs a layout for a single table: a table with no columns gets a warning localized
    ''' through the parent form's Name; otherwise the user picks a stored layout and designs it
    ''' against a dataset named ItemTransactionList.
    ''' </summary>
    Public Sub DevReportDesign(fParent As Object, _dtList As System.Data.DataTable, RptType As clsXmlSto.enumXmlStoType)

        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(fParent.Name, "NoItemTodesign", "No Item to design"), vbExclamation)
            Exit Sub
        End If

        ' An id of 0 means no layout is chosen yet; SelectReportid sets the real id before Run
        ' loads the layout.
        Dim Rpt As New clsRptDesigner(DirectCast(fParent, System.Windows.Forms.Form), RptType, 0)

        If Rpt.SelectReportid(dlgRptSelect.enumAction.Design) Then
            Rpt.Run(clsRptDesigner.CreateDataSet(_dtList, "ItemTransactionList"))
        End If

    End Sub
    Public Sub DevReportDesign(fParent As Object, ds As DataSet, RptType As clsXmlSto.enumXmlStoType)


        Dim Rpt As New clsRptDesigner(DirectCast(fParent, System.Windows.Forms.Form), RptType, 0)

        If Rpt.SelectReportid(dlgRptSelect.enumAction.Design) Then
            Rpt.Run(ds)
        End If

    End Sub

    ''' <summary>
    ''' Returns False when the user cancels layout selection; otherwise binds the dataset to the
    ''' loaded layout and either previews it (modal when bShowDialog is set) or sends it straight to
    ''' the printer.
    ''' </summary>
    Public Function DevReportPrint(fParent As Object, ds As DataSet, RptType As clsXmlSto.enumXmlStoType, _
                              bPreview As Boolean, Optional ByVal bShowDialog As Boolean = False) As Boolean

        Dim rpt As New clsRptDesigner(DirectCast(fParent, System.Windows.Forms.Form), RptType, 0)

        If rpt.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim XtraReport As DevExpress.XtraReports.UI.XtraReport = rpt.LoadRpt

            XtraReport.DataSource = ds

            If bPreview Then
                If bShowDialog Then
                    XtraReport.ShowPreviewDialog()
                Else
                    XtraReport.ShowPreview()
                End If
            Else
                Dim printTool As ReportPrintTool = New ReportPrintTool(XtraReport)
                printTool.Print()

            End If
            Return True
        End If

        Return False
    End Function

    Public Sub DevReportPrint(fParent As Object, _dtList As System.Data.DataTable, RptType As clsXmlSto.enumXmlStoType, _
                              bPreview As Boolean, Optional ByVal bShowDialog As Boolean = False)

        Dim rpt As New clsRptDesigner(DirectCast(fParent, System.Windows.Forms.Form), RptType, 0)

        If rpt.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim XtraReport As DevExpress.XtraReports.UI.XtraReport = rpt.LoadRpt

            ' The table is copied into a dataset named TransactionList, so layouts printed through
            ' this overload are given data under that name.
            XtraReport.DataSource = clsRptDesigner.CreateDataSet(_dtList, "TransactionList")

            If bPreview Then
                If bShowDialog Then
                    XtraReport.ShowPreviewDialog()
                Else
                    XtraReport.ShowPreview()
                End If
            Else
                Using printTool As ReportPrintTool = New ReportPrintTool(XtraReport)
                    printTool.Print()
                End Using
                ' Only the direct-print path disposes the report here; the preview paths leave it
                ' open for the preview window.
                XtraReport.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the layout list in Manage mode, and does nothing at all when no layout of this type is
    ''' stored.
    ''' </summary>
    Public Sub DevReportManage(fParent As Object, RptType As clsXmlSto.enumXmlStoType)
        Dim _dsAll As dsXmlSto

        _dsAll = dlgRptSelect.LoadData(RptType)
        If _dsAll.Tables("TXmlSto").Rows.Count = 0 Then Exit Sub

        Using dlg As New dlgRptSelect
            dlg._XmlStoType = RptType
            dlg._dsXmlSto = _dsAll
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(DirectCast(fParent, IWin32Window))
        End Using

    End Sub


End Class

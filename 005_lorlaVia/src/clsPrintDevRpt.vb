' Opens DevExpress report layouts of a stored report type for design, printing, preview, PDF
' export or management. Each entry point builds a clsRptDesigner for the type and calls
' SelectReportid with the matching action. It goes on only when that returns True, either running
' the designer on the data or loading the chosen layout and binding the data as its DataSource.
' The DataTable overloads first wrap the table with CreateDataSet under a fixed table name.
Imports DevExpress.XtraReports.UI
Imports lorlaVia.clsXmlSto
Imports DevExpress.XtraPrinting

Public Class clsPrintDevRpt

    Public Sub DevReportDesign(ByVal fParent As Object, ByVal _dtList As DataTable, ByVal RptType As clsXmlSto.enumXmlStoType)
        ' A table with no columns stops here with a warning, before any report is chosen.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(fParent.Name, "NoItemTodesign", "No Item to design"),
                      MsgBoxStyle.Exclamation)

            Return
        End If

        Dim _rptDesigner As New clsRptDesigner(fParent, RptType, 0)

        If _rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            ' This overload names the wrapped table ItemTransactionList, while the DataTable print
            ' overload uses TransactionList.
            _rptDesigner.Run(clsRptDesigner.CreateDataSet(_dtList, "ItemTransactionList", False))
        End If
    End Sub

    Public Sub DevReportDesign(ByVal fParent As Object, ByVal ds As DataSet, ByVal RptType As clsXmlSto.enumXmlStoType)

        Dim _rptDesigner As New clsRptDesigner(fParent, RptType, 0)

        If _rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            _rptDesigner.Run(ds)
        End If
    End Sub

    Public Sub DevReportPrint(ByVal fParent As Object, ByVal ds As DataSet, ByVal RptType As clsXmlSto.enumXmlStoType, ByVal bPreview As Boolean, Optional bShowDialog As Boolean = True, Optional szPrinterName As String = "")

        Dim _rptDesigner As New clsRptDesigner(fParent, RptType, 0)

        If _rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rpt As XtraReport = _rptDesigner.LoadRpt
            rpt.DataSource = ds
            ' Only this print path turns off the margins warning; the DataTable path keeps
            ' DevExpress's default.
            rpt.ShowPrintMarginsWarning = False
            If bPreview = True Then
                If bShowDialog = True Then
                    rpt.ShowPreviewDialog()
                Else
                    rpt.ShowPreview()
                End If
            Else
                ' An empty printer name is passed to Print as an empty string, which DevExpress
                ' takes as the default printer.
                If szPrinterName = "" Then
                    rpt.Print("")
                Else
                    rpt.Print(szPrinterName)
                End If
            End If
        End If
    End Sub

    Public Sub DevReportPrint(ByVal fParent As Object, ByVal _dtList As DataTable, ByVal RptType As clsXmlSto.enumXmlStoType, ByVal bPreview As Boolean, Optional bShowDialog As Boolean = True)

        Dim _rptDesigner As New clsRptDesigner(fParent, RptType, 0)

        If _rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rpt As XtraReport = _rptDesigner.LoadRpt
            rpt.DataSource = clsRptDesigner.CreateDataSet(_dtList, "TransactionList", False)

            If bPreview = True Then
                If bShowDialog = True Then
                    rpt.ShowPreviewDialog()
                Else
                    rpt.ShowPreview()
                End If
            Else
                ' ReportPrintTool prints straight to the default printer with no dialog. The
                ' report is disposed only on this path, because the preview branches still need it
                ' for their window.
                Using reportPrintTool As New ReportPrintTool(rpt, False)
                    reportPrintTool.Print()
                End Using
                rpt.Dispose()
            End If
        End If
    End Sub


    Public Sub DevReportManage(ByVal fParent As Object, ByVal RptType As clsXmlSto.enumXmlStoType)
        Dim dsXmlSto As dsXmlSto

        dsXmlSto = dlgRptSelect.LoadData(RptType)

        ' Management opens only when at least one stored layout of this type exists. Otherwise the
        ' call returns without any message.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Using _dlgRptSelect As New dlgRptSelect With {._XmlStoType = RptType,
                                                        ._dsXmlSto = dsXmlSto,
                                                        ._Action = dlgRptSelect.enumAction.Manage}

                _dlgRptSelect.ShowDialog(fParent)
            End Using
        End If
    End Sub

    Public Sub DevReportPrintToPdf(ByVal fParent As Object, ByVal szFileName As String, ByVal ds As DataSet, ByVal RptType As clsXmlSto.enumXmlStoType)
        Dim _rptDesigner As New clsRptDesigner(fParent, RptType, 0)

        If _rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rpt As XtraReport = _rptDesigner.LoadRpt
            rpt.DataSource = ds
            ' Export needs the same report choice as printing; if none is chosen, no file is
            ' written.
            rpt.ExportToPdf(szFileName, Nothing)
        End If

    End Sub
End Class

Imports System.IO
Imports System.Windows.Forms

Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraReports.UI


Public Class clsRptDesigner

    ''' <summary>
    ''' Set by Run and used by the DesignPanelLoaded handler to attach the save handler.
    ''' </summary>
    Private mdiController As XRDesignMdiController
    Private _XtraRptType As clsXmlSto.enumXmlStoType
    ''' <summary>
    ''' This is the id of the stored layout in TXmlSto; 0 means a new, unsaved layout, which makes
    ''' LoadRpt start from a blank report.
    ''' </summary>
    Private _xmlstoid As Integer = 0
    Private _szName As String
    ''' <summary>
    ''' LoadRpt gives the report this dataset's XML schema, so the designer's field list shows its
    ''' tables and columns.
    ''' </summary>
    Private _dsSchema As DataSet
    Private _fParent As Form
    Private Const _nVersion = 1

    Public Sub New(fParent As Form, XtraRptType As clsXmlSto.enumXmlStoType, xmlstoid As Integer)
        _XtraRptType = XtraRptType
        _xmlstoid = xmlstoid
        _fParent = fParent
    End Sub

    ''' <summary>
    ''' Chooses the layout to use: with none stored the id stays 0, a single stored layout is taken
    ''' silently for printing but still shown in the dialog for other actions, and several always go
    ''' through the dialog. Returns False only when the dialog is cancelled.
    ''' </summary>
    Public Function SelectReportid(Action As dlgRptSelect.enumAction) As Boolean
        Dim _dsAll As dsXmlSto

        _dsAll = dlgRptSelect.LoadData(_XtraRptType)
        If _dsAll.Tables("TXmlSto").Rows.Count = 0 Then
            _xmlstoid = 0
        ElseIf _dsAll.Tables("TXmlSto").Rows.Count = 1 Then
            If Action = dlgRptSelect.enumAction.Print Then
                _xmlstoid = _dsAll.TXmlSto(0).xmlstoid
            Else
                Dim dlg As New dlgRptSelect
                dlg._XmlStoType = _XtraRptType
                dlg._dsXmlSto = _dsAll
                dlg._Action = Action
                If dlg.ShowDialog(_fParent) = DialogResult.Cancel Then Return False
                _xmlstoid = dlg._xmlstoid
            End If
        Else
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = _XtraRptType
            dlg._dsXmlSto = _dsAll
            dlg._Action = Action
            If dlg.ShowDialog(_fParent) = DialogResult.Cancel Then Return False
            _xmlstoid = dlg._xmlstoid
        End If
        Return True

    End Function

    Public Shared Function CreateDataSet( _
                                    dtSchema As DataTable, _
                                    szName As String, _
                                    Optional ByVal bIncludeCompanyInfo As Boolean = False, _
                                    Optional ByVal szReportName As String = "") As DataSet

        Dim ss As String
        Dim ds As DataSet

        ds = New DataSet(szName)
        If bIncludeCompanyInfo Then
            ' Quotes in the user and report names are doubled to keep them inside the SQL
            ' literals, and GETDATE adds the server time as Now.
            ss = "" & _
                " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon, '" & Replace(szReportName, "'", "''") & "' as ReportName from TCompany ; " & vbCrLf
            Call mdSQLFillData(ss, ds, False, Nothing)

            ' A copy is added because a DataTable can belong to only one DataSet; the code expects
            ' the company fill to leave one table at index 0, so indexes 0 and 1 are renamed
            ' TCompany and szName.
            ds.Tables.Add(dtSchema.Copy)
            ds.Tables(0).TableName = "TCompany"
            ds.Tables(1).TableName = szName
        Else
            ds.Tables.Add(dtSchema.Copy)
            ds.Tables(0).TableName = szName
        End If
        Return ds

    End Function

    ''' <summary>
    ''' Opens the end-user designer modally on the layout chosen by SelectReportid; any exception is
    ''' logged and swallowed, so callers get no error signal.
    ''' </summary>
    Public Sub Run(dsSchema As DataSet)

        Try

            _dsSchema = dsSchema

            ' Create the standard report designer.
            Dim designForm As New XRDesignForm()

            mdiController = designForm.DesignMdiController
            ' The handler is wired before OpenReport so that the panel it loads receives the save
            ' handler.
            AddHandler mdiController.DesignPanelLoaded, AddressOf mdiController_DesignPanelLoaded

            ' Display the report in the End-User Report Designer.
            mdiController.OpenReport(LoadRpt)

            ' Hides a fixed set of designer commands by their numeric ReportCommand values.
            designForm.ActiveDesignPanel.SetCommandVisibility(CType(3, ReportCommand), CommandVisibility.None)
            designForm.ActiveDesignPanel.SetCommandVisibility(CType(244, ReportCommand), CommandVisibility.None)
            designForm.ActiveDesignPanel.SetCommandVisibility(CType(4, ReportCommand), CommandVisibility.None)
            designForm.ActiveDesignPanel.SetCommandVisibility(CType(2, ReportCommand), CommandVisibility.None)


            designForm.ActiveDesignPanel.SetCommandVisibility(CType(7, ReportCommand), CommandVisibility.None)

            designForm.ActiveDesignPanel.SetCommandVisibility(CType(26, ReportCommand), CommandVisibility.None)

            designForm.ShowDialog()
            If mdiController.ActiveDesignPanel IsNot Nothing Then
                mdiController.ActiveDesignPanel.CloseReport()
            End If

        Catch ex As Exception
            clsCommon.LogException("clsRptDesigner.Run.Error : ", ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the report to design or print: a stored layout when _xmlstoid is positive, otherwise
    ''' a blank XtraReport, with the schema from Run attached in either case when it is present.
    ''' </summary>
    Public Function LoadRpt() As XtraReport
        Dim ds As dsXmlSto = New dsXmlSto
        Dim rpt As Global.DevExpress.XtraReports.UI.XtraReport

        If _xmlstoid > 0 Then
            ' The id is an Integer, so it adds only digits to the SQL, and the code expects the
            ' row to exist.
            Call mdSQLFillData(" Select * from TXmlSto where xmlstoid=" & _xmlstoid & "; ", ds, False, "TXmlSto")
            _xmlstoid = ds.Tables("TXmlSto").Rows(0).Item("xmlstoid")
            Dim szdata As String = clsXmlSto.HttpTrimStr(ds.Tables("TXmlSto").Rows(0).Item("xmlstoData"), False).ToString()
            Using StreamWriter As New StreamWriter(New MemoryStream())
                StreamWriter.Write(szdata)
                StreamWriter.Flush()
                ' Rewinding after the write lets FromStream read the layout from the start; the
                ' stream is disposed with the writer when the Using block ends.
                StreamWriter.BaseStream.Position = 0
                rpt = XtraReport.FromStream(StreamWriter.BaseStream, True)

            End Using
        Else
            rpt = New XtraReport
        End If
        If _dsSchema IsNot Nothing Then rpt.DataSourceSchema = _dsSchema.GetXmlSchema()
        Return rpt


    End Function

    Private Sub mdiController_DesignPanelLoaded(sender As Object, e As DesignerLoadedEventArgs)
        Dim panel As XRDesignPanel = DirectCast(sender, XRDesignPanel)
        ' Each loaded panel gets its own handler holding the id known at that moment, and the
        ' handler then tracks its own copy after saves.
        mdiController.AddCommandHandler(New SaveCommandHandler(_fParent, panel, _XtraRptType, _xmlstoid))
    End Sub

    ''' <summary>
    ''' Intercepts the designer's save-related commands so that layouts are stored through
    ''' clsXmlSto, and keeps the id of the record it writes.
    ''' </summary>
    Public Class SaveCommandHandler
        Implements ICommandHandler

        Private panel As XRDesignPanel
        Private _XtraRptType As clsXmlSto.enumXmlStoType
        Private _xmlstoid As Integer = 0
        Private _fParent As Form
        Public Sub New(fParent As Form, panel As XRDesignPanel, XtraRptType As clsXmlSto.enumXmlStoType, xmlstoid As Integer)
            Me.panel = panel
            _XtraRptType = XtraRptType
            _xmlstoid = xmlstoid
            _fParent = fParent
        End Sub

        Public Sub HandleCommand(command As ReportCommand, args() As Object) Implements ICommandHandler.HandleCommand
            ' Command 5 saves an existing layout over its record with no name; a new layout first
            ' asks for a name and stops if that dialog is cancelled.
            If command = CType(5, ReportCommand) Then
                Dim fName As String = ""
                If _xmlstoid = 0 Then
                    Dim fSerialNum As New dlgRptSaveAsName
                    If fSerialNum.ShowDialog(_fParent) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                    fName = fSerialNum.txtName.Text.Trim
                End If

                If Save(fName, False) = True Then
                    panel.ReportState = ReportState.Saved
                End If
            ElseIf command = CType(6, ReportCommand) Then
                ' Command 6 always asks for a name and saves the layout as a new record.
                Dim fSerialNum As New dlgRptSaveAsName
                If fSerialNum.ShowDialog(_fParent) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                If Save(fSerialNum.txtName.Text, True) = True Then
                    panel.ReportState = ReportState.Saved
                End If
            ElseIf command = CType(14, ReportCommand) AndAlso panel.ReportState = ReportState.Changed Then
                ' Command 14 is handled only while the report has unsaved changes; Cancel starts
                ' True, so closing stops unless a save succeeds or the answer is No.
                Dim Cancel As Boolean = True

                Dim ret As DialogResult = MsgBox(mdGetLangString("clsRptDesigner", "AreYouSureYouWantToSave", "Are you sure you want to save?"), MsgBoxStyle.Information + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore)
                ' A Yes saves to the existing record, or asks for a name and saves as new when
                ' there is no id yet; a cancelled name dialog or a failed save leaves Cancel set.
                If (ret = DialogResult.Yes) Then
                    If _xmlstoid > 0 Then
                        If Save("", False) = True Then
                            Cancel = False
                            panel.ReportState = ReportState.Saved
                        End If

                    Else
                        Dim fSerialNum As New dlgRptSaveAsName
                        If fSerialNum.ShowDialog(_fParent) = System.Windows.Forms.DialogResult.OK Then
                            If Save(fSerialNum.txtName.Text, True) = True Then
                                Cancel = False
                                panel.ReportState = ReportState.Saved
                            End If
                        End If
                    End If
                ElseIf (ret = DialogResult.Cancel) Then
                    ' do nothing
                ElseIf (ret = DialogResult.No) Then
                    ' No discards the changes: the state is marked Saved and closing goes on.
                    Cancel = False
                    panel.ReportState = ReportState.Saved
                End If

                If Cancel Then
                    ' Closing is stopped by setting Cancel on any FormClosingEventArgs passed in
                    ' the command arguments.
                    For Each obj In args
                        If TypeOf obj Is FormClosingEventArgs Then
                            DirectCast(obj, FormClosingEventArgs).Cancel = True
                        End If
                    Next obj
                End If
            End If

        End Sub


        ''' <summary>
        ''' Claims commands 5, 6 and 14 by clearing useNextHandler; every other command goes on to
        ''' the next handler.
        ''' </summary>
        Public Function CanHandleCommand(command As ReportCommand, ByRef useNextHandler As Boolean) As Boolean Implements ICommandHandler.CanHandleCommand
            useNextHandler = Not (command = CType(5, ReportCommand) OrElse command = CType(6, ReportCommand) OrElse command = CType(14, ReportCommand))
            Return Not useNextHandler
        End Function
        ''' <summary>
        ''' Serializes the current layout to text and stores it; an Integer result is the record id,
        ''' kept so that later saves update the same record, and any other result is shown as a
        ''' warning and counts as failure.
        ''' </summary>
        Private Function Save(szName As String, bSaveNew As Boolean) As Boolean
            Dim MemoryStream As New MemoryStream()
            Dim szData As String
            Dim ret

            panel.Report.SaveLayout(MemoryStream)
            MemoryStream.Position = 0
            Using StreamReader As New StreamReader(MemoryStream)
                szData = StreamReader.ReadToEnd()
            End Using

            ret = clsXmlSto.Save(szName, bSaveNew, _xmlstoid, _nVersion, _XtraRptType, szData, False)
            If TypeOf ret Is Integer Then
                _xmlstoid = ret
            Else
                MsgBox(ret, MsgBoxStyle.Exclamation)
                Return False
            End If
            Return True
        End Function
    End Class

End Class

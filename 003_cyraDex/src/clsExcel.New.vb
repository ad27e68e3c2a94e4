' Exports a DataGridView to Excel on a background thread so the owner form stays responsive. Run
' stores the owner form, grid and title in fields, repaints the owner, then starts the
' BackgroundWorker with the grid as its argument. DoWork passes that grid, a progress callback and
' the title to clsExcelCom.Generate. RunWorkerCompleted reports any exception from the export in a
' message box owned by the stored form.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports DevExpress.Export
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Model
Public Class clsExportExcel
  Private m_Owner As Form
  Private m_LV As DataGridView
  Private m_szExcelTitle As String
  Public WithEvents dgwrExportToExcel As New System.ComponentModel.BackgroundWorker
  Private Const _nPregressStepMod As Integer = 10
  Private lcszExcelTitle As String

  Public Sub CallBackPregressStep(ByVal StepVal As Object)
    ' Only steps that are multiples of 10 reach the body; for example, step 30 does and step 31
    ' does not.
    If (StepVal Mod _nPregressStepMod) = 0 Then
      Debug.Print("")
    End If
  End Sub
  Delegate Sub _CallBackPregressStep(ByVal StepVal As Object)
  Public Sub Run(Owner As Form, LV As DataGridView, szExcelTitle As String)
    m_Owner = Owner
    m_LV = LV
    m_szExcelTitle = szExcelTitle
    ' Flushes any pending repaint of the owner before the export starts.
    m_Owner.Update()

    ' RunWorkerAsync throws InvalidOperationException if a previous export is still running on
    ' this instance.
    dgwrExportToExcel.RunWorkerAsync(m_LV)
  End Sub
  Private Sub dgwrExportToExcel_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles dgwrExportToExcel.DoWork
    Dim LV As DataGridView = CType(e.Argument, DataGridView)
    Dim callbackPregressStep As New _CallBackPregressStep(AddressOf Me.CallBackPregressStep)
    Call clsExcelCom.Generate(m_Owner, LV, callbackPregressStep, m_szExcelTitle, False)
  End Sub
  Private Sub dgwrExportToExcel_RunWorkerCompleted(ByVal sender As Object, _
                                                   ByVal e As _
                                                   System.ComponentModel.RunWorkerCompletedEventArgs) _
                                              Handles dgwrExportToExcel.RunWorkerCompleted
    ' Exceptions thrown inside DoWork do not propagate; they arrive here through e.Error.
    If e.Error IsNot Nothing Then
      MessageBox.Show(m_Owner, e.Error.Message, m_szExcelTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If
  End Sub
End Class

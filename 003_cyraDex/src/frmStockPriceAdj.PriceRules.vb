' Handles the stock price adjustment form's list export, labels the five selling-price columns
' from a shared settings row, and keeps paired option combos and date pickers consistent. Export
' checks the backing table _dtList but writes what gcList holds, and picks the writer from
' cbExport's text. DisplayPricingGroupName reads one pipe-delimited string for the current gnBchid
' and fills the labels by position. Each sign combo handler locks its matching type combo at index
' 0 while the sign is at index 2, and ckDate turns both date pickers on or off.
Imports DevExpress.XtraPrinting
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class frmStockPriceAdj
    Inherits System.Windows.Forms.Form

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Nothing is exported and no dialog opens when the backing table is empty, even though the
        ' file content comes from gcList.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim mdlg As New SaveFileDialog()
        ' The format is matched on cbExport's exact text, so any value other than CSV, PDF, Text,
        ' XLS or XLSX falls through and does nothing.
        If cbExport.Text = "CSV" Then
            mdlg.RestoreDirectory = False
            mdlg.DefaultExt = "*.csv"
            mdlg.Filter = "CSV File|*.csv"
            ' The comparison groups left to right, as (ShowDialog result = Cancel) = False, so the
            ' export runs for any dialog result other than Cancel.
            If mdlg.ShowDialog(Me.Owner) = DialogResult.Cancel = False Then
                Dim mPath As String
                mPath = mdlg.FileName
                gcList.ExportToCsv(mPath)
            End If
        ElseIf cbExport.Text = "PDF" Then
            mdlg.RestoreDirectory = False
            mdlg.DefaultExt = "*.PDF"
            mdlg.Filter = "PDF File|*.PDF"
            If mdlg.ShowDialog(Me.Owner) = DialogResult.Cancel = False Then
                Dim mPath As String
                mPath = mdlg.FileName
                gcList.ExportToPdf(mPath)
            End If
        ElseIf cbExport.Text = "Text" Then
            mdlg.RestoreDirectory = False
            mdlg.DefaultExt = "*.TXT"
            mdlg.Filter = "TXT File|*.TXT"
            If mdlg.ShowDialog(Me.Owner) = DialogResult.Cancel = False Then
                Dim mPath As String
                mPath = mdlg.FileName
                gcList.ExportToText(mPath)
            End If
        ElseIf cbExport.Text = "XLS" Then
            mdlg.RestoreDirectory = False
            mdlg.DefaultExt = "*.XLS"
            mdlg.Filter = "XLS File|*.XLS"
            If mdlg.ShowDialog(Me.Owner) = DialogResult.Cancel = False Then
                Dim mPath As String
                mPath = mdlg.FileName
                gcList.ExportToXls(mPath)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            mdlg.RestoreDirectory = False
            mdlg.DefaultExt = "*.XLSX"
            mdlg.Filter = "XLSX File|*.XLSX"
            If mdlg.ShowDialog(Me.Owner) = DialogResult.Cancel = False Then
                Dim mPath As String
                mPath = mdlg.FileName
                gcList.ExportToXlsx(mPath)
            End If
        End If
    End Sub
    Private Sub DisplayPricingGroupName()
        Dim drcom As DataRow
        Dim dtcom As New DataSet
        Dim comStr As String
        Dim CompSplit() As String

        ' The row with comid 1 for the current branch holds the price group names as one
        ' pipe-separated string; if no row comes back, the labels keep their existing text.
        Call mdSqlComm.mdSQLFillData(" Select comString from TSyncCommon where bchid=" & gnBchid & " AND comid=" & 1, dtcom, False, Nothing)
        If dtcom.Tables(0).Rows.Count > 0 Then
            drcom = dtcom.Tables(0).Rows(0)
            comStr = drcom.Item(0).ToString
            ' Each label takes its name by position: with "A||C", label 0 shows "SP - A", label 1
            ' shows "SP - Non" because its part is blank, and label 2 shows "SP - C". Labels 3 and
            ' 4 fall back to their default captions, because indexing past the end of the array
            ' throws and the Catch handles it.
            CompSplit = comStr.Split("|"c)
            Try
                lbSellPrice.Text = "SP - " & If(CompSplit(0).Trim = "", "Non", CompSplit(0))
            Catch ex As Exception
                lbSellPrice.Text = "Selling Price"
            End Try
            Try
                lbSellPrice1.Text = "SP - " & If(CompSplit(1).Trim = "", "Non", CompSplit(1))
            Catch ex As Exception
                lbSellPrice1.Text = "Selling Price 1"
            End Try
            Try
                lbSellPrice2.Text = "SP - " & If(CompSplit(2).Trim = "", "Non", CompSplit(2))
            Catch ex As Exception
                lbSellPrice2.Text = "Selling Price 2"
            End Try
            Try
                lbSellPrice3.Text = "SP - " & If(CompSplit(3).Trim = "", "Non", CompSplit(3))
            Catch ex As Exception
                lbSellPrice3.Text = "Selling Price 3"
            End Try
            Try
                lbSellPrice4.Text = "SP - " & If(CompSplit(4).Trim = "", "Non", CompSplit(4))
            Catch ex As Exception
                lbSellPrice4.Text = "Selling Price 4"
            End Try
        End If
    End Sub
    Private Sub cbSignPrice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignPrice.SelectedIndexChanged
        ' Sign index 2 forces the type back to its first entry and locks it, so a type chosen
        ' earlier cannot stay in effect; any other sign re-enables the choice but does not restore
        ' the previous type.
        If cbSignPrice.SelectedIndex = 2 Then
            cbTypePrice.SelectedIndex = 0
            cbTypePrice.Enabled = False
        Else
            cbTypePrice.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This applies the same rule as cbSignPrice to the minimum price pair, and the handlers below
    ''' repeat it for their own combo pairs.
    ''' </summary>
    Private Sub cbSignMinPrice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignMinPrice.SelectedIndexChanged
        If cbSignMinPrice.SelectedIndex = 2 Then
            cbTypeMinPrice.SelectedIndex = 0
            cbTypeMinPrice.Enabled = False
        Else
            cbTypeMinPrice.Enabled = True
        End If
    End Sub

    Private Sub cbSignNorCom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignNorCom.SelectedIndexChanged
        If cbSignNorCom.SelectedIndex = 2 Then
            cbTypeNorCom.SelectedIndex = 0
            cbTypeNorCom.Enabled = False
        Else
            cbTypeNorCom.Enabled = True
        End If
    End Sub

    Private Sub cbSignPointPrice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignPointPrice.SelectedIndexChanged
        If cbSignPointPrice.SelectedIndex = 2 Then
            cbTypePointPrice.SelectedIndex = 0
            cbTypePointPrice.Enabled = False
        Else
            cbTypePointPrice.Enabled = True
        End If
    End Sub

    Private Sub cbSignPrice1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignPrice1.SelectedIndexChanged
        If cbSignPrice1.SelectedIndex = 2 Then
            cbTypePrice1.SelectedIndex = 0
            cbTypePrice1.Enabled = False
        Else
            cbTypePrice1.Enabled = True
        End If
    End Sub

    Private Sub cbSignPrice2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignPrice2.SelectedIndexChanged
        If cbSignPrice2.SelectedIndex = 2 Then
            cbTypePrice2.SelectedIndex = 0
            cbTypePrice2.Enabled = False
        Else
            cbTypePrice2.Enabled = True
        End If
    End Sub

    Private Sub cbSignPrice3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignPrice3.SelectedIndexChanged
        If cbSignPrice3.SelectedIndex = 2 Then
            cbTypePrice3.SelectedIndex = 0
            cbTypePrice3.Enabled = False
        Else
            cbTypePrice3.Enabled = True
        End If
    End Sub

    Private Sub cbSignPrice4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSignPrice4.SelectedIndexChanged
        If cbSignPrice4.SelectedIndex = 2 Then
            cbTypePrice4.SelectedIndex = 0
            cbTypePrice4.Enabled = False
        Else
            cbTypePrice4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The date range pickers can be used only while ckDate is checked; when they are disabled,
    ''' their values are left as they are.
    ''' </summary>
    Private Sub ckDate_CheckedChanged(sender As Object, e As EventArgs) Handles ckDate.CheckedChanged
        dpFrom.Enabled = ckDate.Checked
        dpTo.Enabled = ckDate.Checked
    End Sub


End Class

Imports System.Drawing.Printing
Imports QRCoder

''' <summary>
''' Table QR code for e-order. Add asks the e-order server for a new code for the table number
''' typed in txtTblNo; View shows the code of a table the caller filled in. Either way the code in
''' txtToken is drawn as a QR image and can be printed. PrintQRCode is also used by the front POS.
''' </summary>
Public Class dlgEOrder_TblQRCode

    Public Enum enumViewType
        Add
        View
    End Enum

    ''' <summary>
    ''' The caller sets this before showing the form. View hides the generate button and draws the
    ''' code already in txtToken when the form loads.
    ''' </summary>
    Public _nViewType As enumViewType = enumViewType.Add

    Private Sub dlgEOrder_TblQRCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Table QR Code"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgEOrder_TblQRCode))

        ' The token is never typed by the user. It comes from the server call or from the caller.
        txtToken.ReadOnly = True
        If _nViewType = enumViewType.View Then
            btGen.Visible = False
            ShowQR()
        Else
            ' In Add mode, printing stays off until a code has been generated.
            btPrint.Enabled = False
        End If
    End Sub

    Private Sub ShowQR()
        ' The previous bitmap is disposed before it is replaced, so repeated calls do not pile up
        ' images. An empty token leaves the picture box blank.
        If picQR.Image IsNot Nothing Then
            picQR.Image.Dispose()
            picQR.Image = Nothing
        End If
        If txtToken.Text.Trim = "" Then Exit Sub
        ' Each QR module is drawn 8 pixels wide on screen.
        picQR.Image = GetQRImage(txtToken.Text.Trim, 8)
    End Sub

    Private Sub btGen_Click(sender As Object, e As EventArgs) Handles btGen.Click
        If txtTblNo.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "TableNoCannotEmpty", "Table No cannot empty."), MsgBoxStyle.Exclamation)
            txtTblNo.Focus()
            Exit Sub
        End If
        Dim szToken As String = ""
        Try
            mdUtil.mdWait(True)
            ' A False result or an empty token leaves the form unchanged and shows no message. On
            ' success the table number and the generate button are locked, so each dialog makes
            ' one code.
            If clsApiSvc.GenTableQRCode(txtTblNo.Text.Trim, szToken) AndAlso szToken <> "" Then
                txtToken.Text = szToken
                txtTblNo.Enabled = False
                btGen.Enabled = False
                btPrint.Enabled = True
                ShowQR()
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_TblQRCode.Gen.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' Because this is in Finally, the wait state ends even when the server call throws.
            mdUtil.mdWait(False)
        End Try
    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        If txtToken.Text.Trim = "" Then Exit Sub
        Try
            PrintQRCode(Me, txtTblNo.Text.Trim, txtToken.Text.Trim, True)
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_TblQRCode.Print.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Add mode returns OK once a token exists, which tells the caller a new code was made.
        ' View mode always returns Cancel.
        Me.DialogResult = If(_nViewType = enumViewType.Add AndAlso txtToken.Text <> "", System.Windows.Forms.DialogResult.OK, System.Windows.Forms.DialogResult.Cancel)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The code uses error-correction level M. The generator objects are disposed here, and the
    ''' caller owns and must dispose the returned bitmap.
    ''' </summary>
    Private Shared Function GetQRImage(ByVal szData As String, ByVal nPixel As Integer) As Bitmap
        Using gen As New QRCodeGenerator()
            Using data As QRCodeData = gen.CreateQrCode(szData, QRCodeGenerator.ECCLevel.M)
                Using qr As New QRCode(data)
                    Return qr.GetGraphic(nPixel)
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Prints the table number and its QR code on the default printer; bShowCode also prints the
    ''' code as text under the image.
    ''' </summary>
    Public Shared Sub PrintQRCode(ByVal fParent As Form, ByVal szTableNo As String, ByVal szQRCode As String, ByVal bShowCode As Boolean)
        ' A module size of 6 is used for printing. DrawImage scales the bitmap to the drawn width
        ' in any case.
        Dim bmp As Bitmap = GetQRImage(szQRCode, 6)
        Using pd As New PrintDocument
            pd.DocumentName = "Table QR Code " & szTableNo
            AddHandler pd.PrintPage, Sub(s As Object, ev As PrintPageEventArgs)
                                         Dim nLeft As Single = ev.MarginBounds.Left
                                         Dim nTop As Single = ev.MarginBounds.Top
                                         ' The image is drawn square, at most 260 page units wide
                                         ' or the margin width, whichever is smaller.
                                         Dim nWidth As Single = Math.Min(ev.MarginBounds.Width, 260)
                                         Using fntTitle As New Font("Arial", 16, FontStyle.Bold), fntText As New Font("Arial", 8)
                                             ev.Graphics.DrawString(mdTools.mdGetLangString("Global", "Table", "Table") & " " & szTableNo, fntTitle, Brushes.Black, nLeft, nTop)
                                             ' Each block moves the top down by its height plus a
                                             ' gap of 6: the title, then the image, then the
                                             ' optional code text in a box 60 high that wraps long
                                             ' tokens.
                                             nTop += fntTitle.GetHeight(ev.Graphics) + 6
                                             ev.Graphics.DrawImage(bmp, nLeft, nTop, nWidth, nWidth)
                                             nTop += nWidth + 6
                                             If bShowCode Then
                                                 ev.Graphics.DrawString(szQRCode, fntText, Brushes.Black, New RectangleF(nLeft, nTop, ev.MarginBounds.Width, 60))
                                             End If
                                         End Using
                                         ' Everything fits on a single page.
                                         ev.HasMorePages = False
                                     End Sub
            pd.Print()
        End Using
        ' The bitmap is disposed only here, because the PrintPage handler reads it while Print
        ' runs.
        bmp.Dispose()
    End Sub

End Class

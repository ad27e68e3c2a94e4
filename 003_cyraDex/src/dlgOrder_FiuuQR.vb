' Takes a DuitNow QR payment. On load it reads this PC's printer name from TPntInfo. On show it
' asks clsFiuuQR.PreCreate for a QR for _decRoundAmt keyed by _szUniqueId, then starts a countdown
' timer that calls Inquiry every fifth tick. Success packs the payment details into _szCardNum and
' closes with OK; load or pre-create failures set _szErrorMsg and close with Cancel. The tick
' handler and the Cancel button share _responsePreCreate, _bIsCancel and _nTimeOut, and the caller
' must fill _szUniqueId and _decRoundAmt before the dialog is shown.
Imports System.IO
Imports System.Net

Public Class dlgOrder_FiuuQR
    Public _nCCType As MachineType = MachineType.Revenue
    Dim _cRevPay As clsRevPay = Nothing
    Public _szPrinterName As String = ""
    Public _szErrorMsg As String = ""
    Public _nPayType As clsRevPay.TransCode
    Public _decRoundAmt As Decimal = Decimal.Zero
    Public _szUniqueId As String = ""
    Public _szCardNum As String = ""

    ''' <summary>
    ''' Set by the Cancel button and checked by the tick handler, both on entry and after its
    ''' awaited Inquiry, so a tick already in flight does not restart polling.
    ''' </summary>
    Dim _bIsCancel As Boolean = False
    Dim _nCount As Integer = 0
    Dim _szPrevResponse As String = ""
    Dim _szResponse As String = ""
    Dim _nStatus As Integer = 0
    Dim _szDisplayMsg As String = ""
    Dim _szLogLoc As String = clsCommon.GetTmpFolder() & "LogRevPay.txt"
    ''' <summary>
    ''' Filled by the Shown handler; its referenceId is what each Inquiry polls. Cleared on success
    ''' or cancel.
    ''' </summary>
    Dim _responsePreCreate As clsFiuuQR.ResponsePreCreate = Nothing
    Dim _nTimeOut As Integer = 0

    Private Sub dlgOrder_FiuuQR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub
    Private Sub dlgOrder_FiuuQR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ("DuitNow")
        mdTools.mdChgCulture(Me, GetType(dlgOrder_RevPay))
        mdUtil.mdEventLogging(Me, True)
        lbMsg.Text = "Retreveing DuitNow QRCode..."
        Try
            Dim szSQL As String = ""
            Dim rsData As New DataSet()
            ' Picks the printer device row for this PC; the machine name goes through mdSQLMkStr
            ' and an N'' literal so Unicode names match.
            szSQL += " SELECT piDevName FROM TPntInfo WHERE piType=" & PntType.Printer & " AND piPCName=N'" & mdDBUtil.mdSQLMkStr(Environment.MachineName) & "' ; "
            mdSqlComm.mdSQLFillData(szSQL, rsData, False, Nothing)
            If (rsData.Tables(0).Rows.Count = 0) Then
                _szErrorMsg = "Printer not found."
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            ' A row with a null or empty device name counts as unset, so the dialog cancels rather
            ' than keeping a blank printer.
            If (rsData.Tables(0).Rows(0).Item("piDevName") Is DBNull.Value OrElse rsData.Tables(0).Rows(0).Item("piDevName") = "") Then
                _szErrorMsg = "Printer value no set."
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            _szPrinterName = rsData.Tables(0).Rows(0).Item("piDevName").ToString().Trim()
        Catch ex As Exception
            _szErrorMsg = ex.Message
            clsCommon.LogException("dlgOrder_RevPay.Load.Error : ", ex, "")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Downloads the image at imageUrl and re-encodes it into the given stream in the chosen
    ''' format. The stream is left positioned at its end, so the caller must rewind it before
    ''' reading.
    ''' </summary>
    Private Sub SaveImage(ByVal imageUrl As String, ByVal filename As MemoryStream, ByVal format As System.Drawing.Imaging.ImageFormat)
        Using wc As New WebClient()
            Using reading As Stream = wc.OpenRead(imageUrl)
                Using bmp As New Bitmap(reading)
                    If Not (bmp Is Nothing) Then
                        bmp.Save(filename, format)
                    End If
                End Using
                reading.Flush()
                reading.Close()
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Stops the query timer so no tick fires against a closed form.
    ''' </summary>
    Private Sub dlgOrder_FiuuQR_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (tmQuery IsNot Nothing AndAlso tmQuery.Enabled = True) Then
                tmQuery.Stop()
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_RevPay.FormClosing.Error : ", ex, "")
        End Try
    End Sub
    Private Async Sub btCancel_ClickButtonArea(Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        Try
            _bIsCancel = True
            ' Polling only runs once a pre-create result exists, so the timer is stopped only in
            ' that case.
            If (_responsePreCreate Is Nothing = False) Then
                _responsePreCreate = Nothing
                tmQuery.Stop()
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_RevPay.btCancel.Error : ", ex, "")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try

    End Sub

    Private Async Sub dlgOrder_FiuuQR_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' The amount is sent with two decimals, e.g. 12.5 becomes "12.50", in MYR.
            _responsePreCreate = Await clsFiuuQR.PreCreate(_szUniqueId, _decRoundAmt.ToString("0.00"), "MYR", "24")
        Catch ex As Exception
            _szErrorMsg = ex.Message
            clsCommon.LogException("dlgOrder_RevPay.Shown.Error : ", ex, "")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try

        Dim ms As New System.IO.MemoryStream()
        SaveImage(_responsePreCreate.ImageUrl, ms, System.Drawing.Imaging.ImageFormat.Bmp)
        ' Rewinds the stream that SaveImage filled so FromStream reads from the start.
        ms.Position = 0
        Dim newOutImage As System.Drawing.Bitmap = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(ms))
        ' The countdown starts at 60, and each tick lowers it by one.
        _nTimeOut = 60
        lbMsg.Text = "Timeout: " & _nTimeOut.ToString() + " second"
        tmQuery.Start()
    End Sub

    Private Async Sub tmQuery_Tick(sender As Object, e As EventArgs) Handles tmQuery.Tick

        ' The timer is stopped first so a slow awaited Inquiry cannot overlap the next tick; every
        ' path that continues polling restarts it.
        tmQuery.Stop()
        If (_bIsCancel = True) Then
            Return
        End If
        _nTimeOut -= 1
        lbMsg.Text = "Timeout: " & _nTimeOut.ToString() + " second"
        ' Inquiry runs only when the count is a multiple of five. From 60 that is at 55, 50 and so
        ' on down to 0, so the last query happens on the tick that reaches zero.
        If ((_nTimeOut Mod 5) = 0) Then
            Dim resultInquiry As clsFiuuQR.ResponseInquiry = Await clsFiuuQR.Inquiry(_responsePreCreate.referenceId)
            ' A statusCode of 0 means the payment was found.
            If (resultInquiry.statusCode = 0) Then
                _responsePreCreate = Nothing
                Dim jo As Newtonsoft.Json.Linq.JObject
                ' extraInfo is JSON; any of the three keys that is missing reads as Nothing and is
                ' left out of the result.
                jo = Newtonsoft.Json.JsonConvert.DeserializeObject(resultInquiry.extraInfo)
                Dim szIssuer As String = jo.Value(Of String)("bank_issuer")
                Dim szQRDInd As String = jo.Value(Of String)("duitnowqr_indicator")
                Dim szTxnType As String = jo.Value(Of String)("TxnType")
                Dim stringBuilder As New System.Text.StringBuilder
                stringBuilder.Append("ref=" & resultInquiry.referenceId)
                stringBuilder.Append(",TransId=" & resultInquiry.molTransactionId)
                If (szIssuer Is Nothing = False) Then
                    ' The issuer name is cut to 25 characters.
                    If (szIssuer.Length > 25) Then
                        szIssuer = szIssuer.Substring(0, 25)
                    End If
                    stringBuilder.Append(",bank_issuer=" & szIssuer)
                End If
                If (szTxnType Is Nothing = False) Then
                    stringBuilder.Append(",TxnType=" & szTxnType)
                End If
                ' The result looks like "ref=R,TransId=T,bank_issuer=B,TxnType=X", and the caller
                ' reads it after an OK result.
                _szCardNum = stringBuilder.ToString()
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
                Return
            End If
            ' Status 99, or the countdown reaching zero, does not restart the timer, so polling ends
            ' and the dialog stays open until Cancel is pressed.
            If (resultInquiry.statusCode = 99 OrElse _nTimeOut <= 0) Then
                lbMsg.Text = "ERROR : TIME OUT"
                _nTimeOut = 0
                lbMsg.Text = "--Timeout--"
            Else
                ' Cancel may have been pressed while Inquiry was awaited, so the timer is not
                ' restarted then.
                If (_bIsCancel = True) Then
                    Return
                End If
                tmQuery.Start()
            End If
        Else
            ' Ticks between queries only update the countdown and rearm the timer.
            tmQuery.Start()
        End If

    End Sub

End Class

''' <summary>
''' Registers fingerprint templates into ten slots, one for each button bt01 to bt10, and returns
''' them to the caller through _RegResult after OK. Load starts the reader chosen by the global
''' setting: either clsFingerPntZ, which raises OnScan, or clsFingerPnt, which is driven through
''' WndProc and CallBackScan_Run. Both paths follow the same two-stage flow held in _bFingerScan1OK
''' and _bFingerScan2OK. Clicking a slot clears both flags. The first scan is shown in PictureBox1
''' and the second in PictureBox2. A match score of 70 or more stores a template in slot _nIndex,
''' and the slot buttons stay locked between the two scans.
''' </summary>
Public Class dlgUserFingerPnt

    ''' <summary>
    ''' Holds one template per slot, and Nothing marks an empty slot. Only indexes 0 to 9 are
    ''' reached through the slot buttons, and RefreshButton colours a button LightBlue when its slot
    ''' holds data.
    ''' </summary>
    Public _RegResult(10)() As Byte
    ''' <summary>
    ''' When False, Load hides the delete button.
    ''' </summary>
    Public _bEdit As Boolean = False
    Private _FingerPnt As clsFingerPnt
    Private _FingerPntZ As clsFingerPntZ

#Region "SPN 03"
    'SPN 03 Start
    Private m_LedOn As Boolean
    Private m_ImageWidth As Integer
    Private m_ImageHeight As Integer
    Private m_DeviceType As Integer

#End Region


#Region "Button"
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing a slot counts as a change, so OK is enabled even though no new scan was made.
    ''' </summary>
    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        _RegResult(_nIndex) = Nothing
        OK_Button.Enabled = True

        RefreshButton()
    End Sub

#End Region


    ''' <summary>
    ''' Stops whichever reader Load created. Each is checked for Nothing because only one exists, or
    ''' none if setup failed.
    ''' </summary>
    Private Sub dlgUserFingerPnt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If _FingerPnt IsNot Nothing Then
            _FingerPnt.EndRun()
        End If
        If _FingerPntZ IsNot Nothing Then
            _FingerPntZ.EndRun()
        End If


    End Sub

    Private Sub dlgUserFingerPnt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bResult As Boolean
        Me.Text = "User Finger Print Info"

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgUserFingerPnt))

        ' If setup throws, bResult keeps its default of False, so the error message below is shown
        ' and the dialog closes.
        If mdConst.gnFingetPnt = mdConst.FingerPntDev.ZKT Then
            Try
                Call mdUtil.mdWait(True)

                _FingerPntZ = New clsFingerPntZ
                AddHandler _FingerPntZ.OnScan, AddressOf OnScan
                bResult = _FingerPntZ.Run

                m_ImageWidth = _FingerPntZ.mfpWidth
                m_ImageHeight = _FingerPntZ.mfpHeight

                ' Two 2048-byte buffers hold the first and second template. OnScan copies size
                ' bytes into them, so a template must not exceed 2048 bytes.
                ReDim RegTmps(1)
                For i As Integer = 0 To 1
                    RegTmps(i) = New Byte(2047) {}
                Next i

            Catch ex As Exception
                clsCommon.LogException("dlgUserFingerPnt.Load.clsFingerPntZ : ", ex, "")
            Finally
                Call mdUtil.mdWait(False)
            End Try

        ElseIf mdConst.gnFingetPnt = mdConst.FingerPntDev.SecuGen Then
            Try

                Call mdUtil.mdWait(True)

                _FingerPnt = New clsFingerPnt
                bResult = _FingerPnt.Run(Me)
                m_ImageWidth = _FingerPnt.m_ImageWidth
                m_ImageHeight = _FingerPnt.m_ImageHeight

            Catch ex As Exception
                clsCommon.LogException("dlgUserFingerPnt.Load.clsFingerPnt : ", ex, "")
            Finally
                Call mdUtil.mdWait(False)
            End Try
        Else
            bResult = False
        End If

        If bResult = False Then
            Call MsgBox(mdTools.mdGetLangString("Global", "ErrorOnFinglePrintDevice", ""), MsgBoxStyle.Information)
            Me.Close()
            Exit Sub
        End If

        ' Both flags start True so that no scan is accepted until a slot button is clicked, which
        ' resets them to False.
        _bFingerScan1OK = True
        _bFingerScan2OK = True

        ' OK stays disabled until a registration succeeds or a slot is deleted.
        OK_Button.Enabled = False
        txtStatusBar.Text = "Ready"
        txtStatusBar.ForeColor = Color.Black

        If _bEdit = False Then
            btDel.Visible = False
        End If
        RefreshButton()

        Dim sKey As String = clsKeyCode.GetKeyCode
        ' When the key code equals this fixed value, only bt05 and bt06 remain visible.
        If sKey = "pKhG54" Then
            'license code
            bt01.Visible = False
            bt02.Visible = False
            bt03.Visible = False
            bt04.Visible = False
            bt07.Visible = False
            bt08.Visible = False
            bt09.Visible = False
            bt10.Visible = False
        End If
    End Sub

#Region "Zkt"
    Dim _bFingerScan1OK As Boolean = False
    Dim _bFingerScan2OK As Boolean = False
    Dim RegTmps As Byte()()

    ''' <summary>
    ''' Only message 1030 is handled. The flags decide the stage: the first scan stores its template
    ''' in RegTmps(0), and the second scan is matched against it. UI work is queued with BeginInvoke
    ''' so it runs on the form's thread.
    ''' </summary>
    Private Sub OnScan(message As Integer, DBHandle As IntPtr, imgBuffer As Byte(), templete As Byte(), size As Integer)
        If (message = 1030) Then
            If _bFingerScan1OK = False Then
                _bFingerScan1OK = True
                Array.Copy(templete, RegTmps(0), size)

                Me.BeginInvoke(New Action(
                Sub()
                    LockButton(True)

                    DrawImage(imgBuffer, PictureBox1)

                    txtStatusBar.Text = "Please put fingle print again."
                    txtStatusBar.ForeColor = Color.Blue
                    OK_Button.Enabled = False

                End Sub))

            ElseIf _bFingerScan2OK = False Then
                Dim ret As Integer = libzkfpcsharp.zkfp.ZKFP_ERR_OK
                Dim score As Integer = libzkfpcsharp.zkfp2.DBMatch(DBHandle, templete, RegTmps(0))
                'You should notice the score, and decide the threshold of yours.
                If (score >= 70) Then
                    _bFingerScan2OK = True
                    Array.Copy(templete, RegTmps(1), size)
                    Me.BeginInvoke(New Action(
                    Sub()
                        LockButton(False)

                        DrawImage(imgBuffer, PictureBox2)
                        txtStatusBar.Text = "Match. Finger register successful."
                        txtStatusBar.ForeColor = Color.Green
                        OK_Button.Enabled = True

                        ' The second scan's template, not the first, is saved into the selected
                        ' slot.
                        _RegResult(_nIndex) = DirectCast(templete.Clone(), Byte())

                        RefreshButton()
                    End Sub))

                Else
                    _bFingerScan1OK = False
                    _bFingerScan2OK = False

                    For iCount As Integer = 0 To 1
                        RegTmps(iCount) = New Byte(2047) {}
                    Next iCount

                    Me.BeginInvoke(New Action(
                   Sub()
                       txtStatusBar.Text = "Not Match. Please Put fingle to scan again."
                       txtStatusBar.ForeColor = Color.Red
                       If PictureBox1.Image IsNot Nothing Then
                           PictureBox1.Image.Dispose()
                           PictureBox1.Image = Nothing
                       End If
                       If PictureBox2.Image IsNot Nothing Then
                           PictureBox2.Image.Dispose()
                           PictureBox2.Image = Nothing
                       End If
                   End Sub))
                End If
            End If
        End If
    End Sub

    Private Sub RefreshButton()

        For iCount As Integer = 0 To 9
            ' Buttons are found by name: iCount 0 gives "bt01" and iCount 9 gives "bt10".
            Dim _bt As Button = DirectCast(Me.Controls("bt" & (iCount + 1).ToString("00")), Button)

            If _RegResult(iCount) Is Nothing Then
                _bt.BackColor = Me.BackColor
            Else
                _bt.BackColor = Color.LightBlue
            End If
        Next

    End Sub

    ''' <summary>
    ''' Locking disables every slot button and delete so that _nIndex cannot change between scans.
    ''' Unlocking enables delete only when the current slot is filled.
    ''' </summary>
    Private Sub LockButton(bLock As Boolean)

        Dim _bt As Button

        If bLock = True Then
            For iCount As Integer = 0 To 9
                _bt = DirectCast(Me.Controls("bt" & (iCount + 1).ToString("00")), Button)
                _bt.Enabled = False
            Next
            btDel.Enabled = False
        Else
            For iCount As Integer = 0 To 9
                _bt = DirectCast(Me.Controls("bt" & (iCount + 1).ToString("00")), Button)
                _bt.Enabled = True
            Next
            If _RegResult(_nIndex) IsNot Nothing Then
                btDel.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' While a scan is pending, every window message is passed to the reader with the stage number:
    ''' 1 before the first scan and 2 before the second. Once both flags are True nothing is
    ''' forwarded, and the base handler always runs.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef msg As Message)
        If _FingerPnt IsNot Nothing Then
            If _bFingerScan1OK = False Then
                _FingerPnt.WndProc(msg, 1)
            ElseIf _bFingerScan2OK = False Then
                _FingerPnt.WndProc(msg, 2)
            End If
        End If

        MyBase.WndProc(msg)
    End Sub

#End Region


    ''' <summary>
    ''' Stage 1 draws the first image and locks the slots. Stage 2 draws the second image and runs
    ''' RegisterFinger, which compares the two.
    ''' </summary>
    Public Sub CallBackScan_Run(nNum As Integer, ByRef bExit As Boolean)
        If nNum = 1 Then
            LockButton(True)

            DrawImage(_FingerPnt.fp_image, PictureBox1)
            _bFingerScan1OK = True
            txtStatusBar.Text = "Please put fingle print again."
            txtStatusBar.ForeColor = Color.Blue
            OK_Button.Enabled = False

        ElseIf nNum = 2 Then
            DrawImage(_FingerPnt.fp_image, PictureBox2)
            _bFingerScan2OK = True

            RegisterFinger()

        End If
    End Sub


    ''' <summary>
    ''' Treats imgData as one grey byte per pixel in row-major order. For example, with a width of
    ''' 300, column 5 of row 2 reads index 2 * 300 + 5 = 605, and that byte is used for R, G and B
    ''' alike.
    ''' </summary>
    Private Sub DrawImage(imgData() As Byte, picBox As PictureBox)


        Dim nValue As Integer
        Dim nX, nY As Integer


        Dim b As New Bitmap(m_ImageWidth, m_ImageHeight)
        picBox.Image = b


        For nY = 0 To b.Width - 1
            For nX = 0 To b.Height - 1
                nValue = imgData(nX * m_ImageWidth + nY)

                b.SetPixel(nY, nX, Color.FromArgb(nValue, nValue, nValue))
            Next
        Next

    End Sub


#Region "zkFinger"

    Private Sub RegisterFinger()

        Dim nRet As Integer = _FingerPnt.BtnRegister_Click()
        ' Any result below 70, including -1, rejects the pair and resets both flags, so the next
        ' scan is treated as a first scan.
        If nRet = -1 Or nRet < 70 Then
            txtStatusBar.Text = "Not Match. Please Put fingle to scan again."
            txtStatusBar.ForeColor = Color.Red

            _bFingerScan1OK = False
            _bFingerScan2OK = False

            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
            PictureBox2.Image.Dispose()
            PictureBox2.Image = Nothing

        Else
            txtStatusBar.Text = "Match. Finger register successful."
            txtStatusBar.ForeColor = Color.Green
            OK_Button.Enabled = True

            ' The reader's m_RegMin2 is copied into the selected slot.
            _RegResult(_nIndex) = DirectCast(_FingerPnt.m_RegMin2.Clone(), Byte())
            RefreshButton()
        End If
        ' Runs on success and failure alike, so the slot buttons are released after every second
        ' scan.
        LockButton(False)
    End Sub

#End Region

    ''' <summary>
    ''' Selected slot from 0 to 9. It is set by bt01_Click and used by every store, delete and lock
    ''' check.
    ''' </summary>
    Private _nIndex As Integer = 0

#Region "Button"
    Private Sub bt01_Click(sender As Object, e As EventArgs) Handles bt01.Click, bt02.Click, bt03.Click, bt04.Click, bt05.Click, bt06.Click, bt07.Click, bt08.Click, bt09.Click, bt10.Click

        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If
        If PictureBox2.Image IsNot Nothing Then
            PictureBox2.Image.Dispose()
            PictureBox2.Image = Nothing
        End If
        ' Clearing both flags readies the reader for a new first scan into the chosen slot.
        _bFingerScan1OK = False
        _bFingerScan2OK = False
        ' The number mdVal takes from the button name, minus one, becomes the slot index.
        _nIndex = CInt(mdUtil.mdVal(sender.Name) - 1)
        txtStatusBar.Text = "Ready"
        txtStatusBar.ForeColor = Color.Black

        If _RegResult(_nIndex) IsNot Nothing Then
            btDel.Enabled = True
        Else
            btDel.Enabled = False
        End If
    End Sub
#End Region

End Class

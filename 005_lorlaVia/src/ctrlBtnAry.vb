' A user control that lays out a grid of touch buttons in the panel pnlItm, one for each entry in
' the item list held by _cParentBtItm, as either category buttons or menu-item buttons. ArrangeBtn
' creates each button, sizes, colours and wires it, then stores it back on its item. ResizeBtn
' later repositions those stored buttons, so ArrangeBtn must already have run on the same list.
' Clear disposes the buttons and empties the list. _nScrollBarWidth keeps its measured value
' across calls once a scroll bar has been seen.
Option Explicit On
Imports System.Data.OleDb
Public Class ctrlBtnAry
    ''' <summary>
    ''' Must be set before ArrangeBtn runs; its runtime type name decides which click handlers each
    ''' button gets.
    ''' </summary>
    Public _objParent As Form
    Public Event MnItmClick(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Holds the item list; each entry carries its text, type, colours, bit flags, optional image
    ''' and, after ArrangeBtn, its button.
    ''' </summary>
    Public _cParentBtItm As New clsParentBtItm
    ''' <summary>
    ''' Width reserved for a scroll bar when rows overflow; starts at 3 and is replaced in
    ''' ArrangeBtn by the width the scroll bar actually took plus 3.
    ''' </summary>
    Private _nScrollBarWidth As Integer = 3
    ''' <summary>
    ''' Client width of the panel before any button is added, used to measure how much a scroll bar
    ''' removes.
    ''' </summary>
    Private _nPreWidth As Integer = 0
    ''' <summary>
    ''' Limits ArrangeBtn to a single rebuild per call after a scroll bar appears.
    ''' </summary>
    Private _bHasRearrange As Boolean = False
    Public _nPriceType As Integer = 0


    Public Sub Clear()
        ' Walks backwards because disposing a control also removes it from the Controls
        ' collection, which would shift forward indices.
        For ii As Integer = pnlItm.Controls.Count - 1 To 0 Step -1
            pnlItm.Controls(ii).Dispose()
        Next
        _cParentBtItm.Clear()
    End Sub

    Public Property ctlBackColor() As Color
        Get
            Return Me.BackColor
        End Get
        Set(ByVal value As Color)
            Me.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' nType 1 looks in the "cat" folder and 2 in "sml"; any other value leaves the button
    ''' untouched. A .png named after the button text is tried before a .jpg.
    ''' </summary>
    Private Sub LoadImage(ByVal bt As Button, ByVal nType As Integer)
        Dim szTopPath As String
        szTopPath = clsShare.GetCommonAppDataPath()
        Dim szPath As String
        Dim bHasImg As Boolean = False
        If nType = 1 Then
            szPath = "cat"
        ElseIf nType = 2 Then
            szPath = "sml"
        Else
            Exit Sub
        End If

        Dim szImgPath As String
        ' Kept so the replaced image can be disposed once the new one is in place.
        Dim imgOld As Image = bt.BackgroundImage
        szImgPath = szTopPath & "\" & szPath & "\" & bt.Text & ".png"
        If System.IO.File.Exists(szImgPath) Then
            bt.BackgroundImage = Image.FromFile(szImgPath)
            bHasImg = True
        Else
            szImgPath = szTopPath & "\" & szPath & "\" & bt.Text & ".jpg"
            If System.IO.File.Exists(szImgPath) Then
                bHasImg = True
                bt.BackgroundImage = Image.FromFile(szImgPath)
            End If
        End If

        ' Only when a file was found does the button switch to Zoom and drop its text, so the
        ' picture stands alone.
        If bHasImg Then
            If imgOld IsNot Nothing AndAlso imgOld IsNot bt.BackgroundImage Then
                imgOld.Dispose()
            End If
            bt.BackgroundImageLayout = ImageLayout.Zoom
            bt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Scales to height nHeight with the aspect ratio kept, e.g. a 400x200 file with nHeight 100
    ''' gives fRate 0.5 and a 200x100 result. Returns Nothing if the file is missing.
    ''' </summary>
    Private Function ResizeImage(ByVal fileName As String, ByVal nHeight As Integer) As Bitmap
        If Not System.IO.File.Exists(fileName) Then
            Return Nothing
        End If
        Dim bmp As New System.Drawing.Bitmap(fileName)

        Dim fRate As Double
        fRate = (bmp.Height - nHeight) / bmp.Height

        Dim ww As Integer = bmp.Width - (bmp.Width * fRate)
        Dim hh As Integer = bmp.Height - (bmp.Height * fRate)
        Dim bmpOut As New Bitmap(ww, hh)
        Dim g As Graphics = Graphics.FromImage(bmpOut)
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(bmp, New Rectangle(0, 0, ww, hh), _
                    New Rectangle(0, 0, bmp.Width, bmp.Height), _
                    GraphicsUnit.Pixel)
        g.Dispose()
        bmp.Dispose()
        Return bmpOut
    End Function

    ''' <summary>
    ''' Builds one new button per item. It assumes the panel is empty, since it adds buttons without
    ''' removing any.
    ''' </summary>
    Public Sub ArrangeBtn(ByVal nBtnType As enumBtnType, Optional ByVal bResize As Boolean = False)
        With _cParentBtItm
            ' An empty list returns before any layout, so the row count below is never zero.
            If ._lstBtItm.Count = 0 Then
                Exit Sub
            End If

            _bHasRearrange = False
            _nPreWidth = pnlItm.ClientSize.Width
' Target of the single rebuild jump. Each Dim with an initializer below runs again when reached,
' so the layout restarts at (3, 1).
RESIZE:
            Dim nFontSize As Integer = mdConst.gnMenuFontSize
            Dim i As Integer
            Dim nColNum As Integer = 0
            Dim nHeight As Integer = 0
            Dim nWidth As Integer = 0
            Dim dtTitle As New DataTable
            Dim nPnlWidth As Integer
            nPnlWidth = pnlItm.Width
            Dim nX As Integer = 3
            Dim nY As Decimal = 1
            ' Upper bound on button height, taken from the MnCatBtnMaxHeight setting with 120
            ' passed as the fallback.
            Dim nMaxHeight As Integer = CInt(mdUtil.mdVal(mdRegistry.mdRegGetLocalMachineString("MnCatBtnMaxHeight", 120)))

            If nBtnType = enumBtnType.Cat Then
                nColNum = mdConst.gnMenuCatColNum
            Else
                nColNum = mdConst.gnMenuMnColNum
            End If

            Dim bShift As Boolean = False

            ' Row count is a ceiling division, e.g. 14 items in 4 columns gives remainder 2, 12 /
            ' 4 = 3 and one more row, 4. nColNum must not be zero.
            Dim nRemainder As Integer = ._lstBtItm.Count Mod nColNum
            Dim nRow As Integer = (._lstBtItm.Count - nRemainder) / nColNum
            If nRemainder > 0 Then
                nRow = nRow + 1
            End If

            ' Row height is clamped to the range from gnMenuMnRowHeight to nMaxHeight. The maximum
            ' is applied second, so it wins if the two overlap. For example, a 500-high panel with
            ' 4 rows gives 125, which is cut to 120.
            nHeight = CInt(Math.Floor(pnlItm.Height / nRow))
            If nHeight < mdConst.gnMenuMnRowHeight Then
                nHeight = mdConst.gnMenuMnRowHeight
            End If
            If nHeight > nMaxHeight Then
                nHeight = nMaxHeight
            End If

            ' If the clamped rows need more than the panel height, for instance 4 rows of 90 on a
            ' 300-high panel, the panel will scroll, so the scroll-bar width is kept out of the
            ' column width.
            If nHeight * nRow > pnlItm.Height Then
                bShift = True
                nWidth = CInt(Math.Floor((nPnlWidth - _nScrollBarWidth) / nColNum))
            Else
                ' For example, an 803-wide panel with 4 columns and no overflow gives floor(800 /
                ' 4) = 200.
                nWidth = CInt(Math.Floor((nPnlWidth - 3) / nColNum))
            End If

            For i = 0 To ._lstBtItm.Count - 1

                Dim bt As New Button

                bt.Top = nY
                bt.Left = nX
                ' Subtracting 2 leaves a gap between neighbouring buttons.
                bt.Width = nWidth - 2
                bt.Height = nHeight - 2
                bt.FlatStyle = System.Windows.Forms.FlatStyle.Standard
                bt.Font = New Font(mdConst.gszFontName, nFontSize, FontStyle.Bold)
                bt.Text = ._lstBtItm(i)._szText
                bt.Tag = ._lstBtItm(i)
                bt.BackgroundImageLayout = ImageLayout.Stretch
                ' Stored on the item so ResizeBtn can reposition this same button later.
                ._lstBtItm(i)._btBtn = bt

                If ._lstBtItm(i)._nType = enumBtnType.Cat Then

                    ' A colour value of zero means no stored colour and selects the default, so an
                    ' ARGB value of 0 cannot be chosen.
                    If ._lstBtItm(i)._nForeColor <> 0 Then
                        bt.ForeColor = Color.FromArgb(._lstBtItm(i)._nForeColor)
                    Else
                        bt.ForeColor = Color.White
                    End If
                    If ._lstBtItm(i)._nBackColor <> 0 Then
                        bt.BackColor = Color.FromArgb(._lstBtItm(i)._nBackColor)
                    Else
                        bt.BackColor = Color.DarkSlateGray
                    End If

                    ' For categories, only these two form types get a click handler besides
                    ' logging.
                    Select Case _objParent.GetType.ToString
                        Case "lorlaVia.frmOrder_Main_1"
                            AddHandler bt.Click, AddressOf CType(_objParent, frmOrder_Main_1).MnCatClick
                        Case "lorlaVia.frmMainRetailTouch"
                            AddHandler bt.Click, AddressOf CType(_objParent, frmMainRetailTouch).MnCatClick
                    End Select
                    AddHandler bt.Click, AddressOf ButtonEx.LogButtonClick
                Else

                    If ._lstBtItm(i)._nForeColor <> 0 Then
                        bt.ForeColor = Color.FromArgb(._lstBtItm(i)._nForeColor)
                    Else
                        bt.ForeColor = Color.White
                    End If

                    ' Back and skip buttons are always SlateBlue, whatever colour the item stores.
                    If ._lstBtItm(i)._nBtnBit And enumBtnBit.BitBack Then
                        bt.BackColor = Color.SlateBlue
                    Else
                        If ._lstBtItm(i)._nBtnBit And enumBtnBit.BitSkip Then
                            bt.BackColor = Color.SlateBlue
                        Else
                            If ._lstBtItm(i)._nBackColor <> 0 Then
                                bt.BackColor = Color.FromArgb(._lstBtItm(i)._nBackColor)
                            Else
                                bt.BackColor = Color.SeaGreen
                            End If
                        End If
                    End If
                    Select Case _objParent.GetType.ToString
                        Case "lorlaVia.frmOrder_Main_1"
                            AddHandler bt.Click, AddressOf CType(_objParent, frmOrder_Main_1).MnItmClick
                        Case "lorlaVia.frmMainRetailTouch"
                            AddHandler bt.Click, AddressOf CType(_objParent, frmMainRetailTouch).MnItmClick
                        ' Any other parent must be a dlgOrder_Prop, since CType throws otherwise.
                        Case Else
                            AddHandler bt.Click, AddressOf CType(_objParent, dlgOrder_Prop).MnItmClick
                    End Select
                    AddHandler bt.Click, AddressOf ButtonEx.LogButtonClick
                End If

                pnlItm.Controls.Add(bt)

                ' Wraps when the next button would not fit. With width 200 on an 803 panel, the
                ' fourth button sits at 603, then nX becomes 803, 1003 > 803, and a new row
                ' starts.
                nX = nX + nWidth
                If nX + nWidth > nPnlWidth Then
                    nX = 3
                    nY = nY + nHeight
                End If
                ' Once overflow is expected and the panel's horizontal scroll bar shows, the lost
                ' client width is measured. All buttons are disposed and the layout is redone once
                ' with that width.
                If bShift Then
                    If _bHasRearrange = False Then
                        If pnlItm.HorizontalScroll.Visible Then
                            _bHasRearrange = True
                            _nScrollBarWidth = _nPreWidth - pnlItm.ClientSize.Width + 3
                            For ii As Integer = pnlItm.Controls.Count - 1 To 0 Step -1
                                pnlItm.Controls(ii).Dispose()
                            Next
                            GoTo RESIZE
                        End If
                    End If
                End If

                ' The item's own image wins. Otherwise a file is looked up. This runs after the
                ' rebuild check, so no image is loaded onto a button that is about to be disposed.
                If ._lstBtItm(i)._nType = enumBtnType.Cat Then

                    If ._lstBtItm(i)._imgButton IsNot Nothing Then
                        bt.BackgroundImage = ._lstBtItm(i)._imgButton
                        bt.BackgroundImageLayout = ImageLayout.Zoom
                        bt.Text = ""

                    Else
                        LoadImage(bt, 1)
                    End If
                Else
                    If ._lstBtItm(i)._imgButton IsNot Nothing Then
                        bt.BackgroundImage = ._lstBtItm(i)._imgButton
                        bt.BackgroundImageLayout = ImageLayout.Zoom
                        bt.Text = ""

                    Else
                        LoadImage(bt, 2)
                    End If

                End If

            Next
        End With

    End Sub

    ''' <summary>
    ''' Repositions the buttons that ArrangeBtn stored on each item, so an item without a button
    ''' would throw here. No click handlers are added, so those from ArrangeBtn remain.
    ''' </summary>
    Public Sub ResizeBtn(ByVal nBtnType As enumBtnType)
        With _cParentBtItm
            Dim nFontSize As Integer = mdRegistry.mdRegGetLocalMachineString("FontSizeMnCat", 12)
            Dim i As Integer
            Dim nColNum As Integer
            Dim nWidth As Integer = 0
            Dim dtTitle As New DataTable
            Dim nPnlWidth As Integer
            Dim nX As Integer = 3
            Dim nY As Decimal = 1
            Dim nHeight As Decimal


            If ._lstBtItm.Count = 0 Then
                Exit Sub
            End If

            If nBtnType = enumBtnType.Cat Then
                nColNum = mdConst.gnMenuCatColNum
            Else
                nColNum = mdConst.gnMenuMnColNum
            End If

            ' Width comes from the control rather than the panel, with no scroll-bar reserve. For
            ' example, 810 / 4 - 2 = 200.5, which CInt rounds to the even 200.
            nWidth = CInt(Me.Width / nColNum - 2)
            nPnlWidth = pnlItm.Width


            Dim nRemainder As Integer = ._lstBtItm.Count Mod nColNum
            ' nRow ends up holding the row height, the panel height divided by the ceiling row
            ' count. It is capped at 120 and has no lower limit.
            Dim nRow As Decimal = (._lstBtItm.Count - nRemainder) / nColNum
            If nRemainder > 0 Then
                nRow = pnlItm.Height / (nRow + 1)
            Else
                nRow = pnlItm.Height / (nRow)
            End If
            nHeight = nRow
            If nHeight > 120 Then
                nHeight = 120
            End If
            With _cParentBtItm
                For i = 0 To ._lstBtItm.Count - 1
                    Dim bt As Button
                    bt = ._lstBtItm(i)._btBtn
                    bt.Top = nY
                    ' Buttons sit one pixel further right than in ArrangeBtn.
                    bt.Left = nX + 1
                    bt.Width = nWidth - 2
                    bt.Height = nHeight - 2
                    bt.FlatStyle = System.Windows.Forms.FlatStyle.Standard
                    ' Both branches give gnMenuFontSize, so the FontSizeMnCat value read above is
                    ' replaced for every button.
                    If ._lstBtItm(i)._nType = enumBtnType.Cat Then
                        nFontSize = mdConst.gnMenuFontSize
                    Else
                        nFontSize = mdConst.gnMenuFontSize
                    End If
                    bt.Font = New Font(mdConst.gszFontName, nFontSize, FontStyle.Bold)
                    ._lstBtItm(i)._btBtn = bt
                    bt.Text = ._lstBtItm(i)._szText
                    bt.Tag = ._lstBtItm(i)
                    bt.BackgroundImageLayout = ImageLayout.Stretch
                    If ._lstBtItm(i)._nType = enumBtnType.Cat Then
                        If ._lstBtItm(i)._nForeColor <> 0 Then
                            bt.ForeColor = Color.FromArgb(._lstBtItm(i)._nForeColor)
                        Else
                            bt.ForeColor = Color.White
                        End If
                        If ._lstBtItm(i)._nBackColor <> 0 Then
                            bt.BackColor = Color.FromArgb(._lstBtItm(i)._nBackColor)
                        Else
                            bt.BackColor = Color.DarkSlateGray
                        End If
                    Else
                        If ._lstBtItm(i)._nForeColor <> 0 Then
                            bt.ForeColor = Color.FromArgb(._lstBtItm(i)._nForeColor)
                        Else
                            bt.ForeColor = Color.White
                        End If

                        If ._lstBtItm(i)._nBtnBit And enumBtnBit.BitBack Then
                            bt.BackColor = Color.SlateBlue
                        Else
                            If ._lstBtItm(i)._nBtnBit And enumBtnBit.BitSkip Then
                                bt.BackColor = Color.SlateBlue
                            Else
                                If ._lstBtItm(i)._nBackColor <> 0 Then
                                    bt.BackColor = Color.FromArgb(._lstBtItm(i)._nBackColor)
                                Else
                                    bt.BackColor = Color.SeaGreen
                                End If
                            End If
                        End If

                    End If

                    nX = nX + nWidth
                    ' After a wrap, the panel grows whenever the next row would run past its
                    ' bottom edge.
                    If nX + nWidth > nPnlWidth Then
                        nX = 3
                        nY = nY + nHeight
                        If pnlItm.Height < nY + nHeight Then
                            pnlItm.Height = nY + nHeight
                        End If
                    End If
                    If ._lstBtItm(i)._imgButton IsNot Nothing Then
                        bt.BackgroundImage = ._lstBtItm(i)._imgButton
                        bt.BackgroundImageLayout = ImageLayout.Zoom
                        bt.Text = ""
                    ElseIf ._lstBtItm(i)._nType = enumBtnType.Cat Then
                        LoadImage(bt, 1)
                    Else
                        LoadImage(bt, 2)
                    End If
                Next
            End With
        End With
    End Sub

    Public Sub LoadPropBtn(ByVal sender As System.Windows.Forms.Button, ByVal btCatUp As System.Windows.Forms.Button, ByVal nItmId As Integer, ByVal nCatId As Integer)
        Exit Sub
    End Sub
End Class

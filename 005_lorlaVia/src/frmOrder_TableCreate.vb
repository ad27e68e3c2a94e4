' Shows a branch's table plan as drawn tiles, either to lay out tables (when _bCreate is set) or
' to pick a table for an order, with the pick returned through public fields and DialogResult.
' DispDetail loads saved positions and display settings into the fixed _TblData slot array, and in
' picking mode appends a take-away tile and an other-table tile. DoTable then lays the open orders
' from clsTorvaBex.GetDirtyTable over those tiles, marking matches occupied and adding tiles for
' order numbers with no saved position. tmRefresh polls through GetIfTableDirty and repaints
' either everything or only the text rectangles OnPaint recorded in _rcRefrech. In layout mode the
' mouse and context-menu handlers edit the array, and Save rewrites the branch's positions in one
' SQL batch when Exit is clicked.
Imports System.ComponentModel

Public Class frmOrder_TableCreate
    ''' <summary>
    ''' Caller-set mode that decides which buttons show, whether tiles toggle for multi-selection
    ''' and how a click ends the form; members after TypeMove continue from 3, so no member has the
    ''' value 2.
    ''' </summary>
    Public Enum enumTableSelType
        TypeNon
        TypeOpenTble
        TypeMove = 3
        TypeJoin
        TypeMultiTableBill
        TypeMultiTableCash
        TypeSplitOrCopyItem
    End Enum
    ''' <summary>
    ''' Tile shape stored in tblposidType: round tiles draw the coloured icon as is, square and
    ''' rectangle tiles draw the outline icon rotated by the tile's angle, and ShapeNon draws only
    ''' the text.
    ''' </summary>
    Public Enum enumTableShape
        ShapeNon
        ShapeSquare
        ShapeRectangle
        ShapeRound
    End Enum
    ''' <summary>
    ''' One tile: the layout fields come from a saved position row, and the order, amount, reference
    ''' and minute fields are filled by DoTable from an open order. _nSel is 0 for a free tile, 1
    ''' for a tile with an order and 2 for a tile picked in a multi-table mode; _nOdrHdrid stays 0
    ''' until an order is attached.
    ''' </summary>
    Private Class clsTableData
        Public _nID As Integer
        Public _nTableGrpId As Integer
        ''' <summary>
        ''' Minutes value from the order row, compared with _nOdrhdrDuration to pick the icon and
        ''' printed as hh:mm or as minutes left.
        ''' </summary>
        Public _nMinutesDiff As Integer
        Public _szTableNum As String
        Public _nSel As Integer
        Public _nAngle As Single
        Public _nType As enumTableShape
        Public _rectPos As Rectangle
        Public _nOdrHdrid As Integer
        Public _nOdrhdrTblGrp As Integer
        Public _nOdrhdrDuration As Integer
        Public _nOdrhdrPntBill As Boolean
        Public _szTblRefNo As String
        Public _decTotalAmt As Decimal
        Public _nNoSendItem As Integer
        Public _szEdrRefNo As String
        Public Sub New(ID As Integer)
            _nID = ID
        End Sub
    End Class
    ''' <summary>
    ''' Text rectangles recorded during a full repaint, so that a minutes-only change can invalidate
    ''' just those; 451 entries, one per possible tile slot.
    ''' </summary>
    Private _rcRefrech(450) As Rectangle
    Private _bResetRect As Boolean = False
    ''' <summary>
    ''' Fixed array of 451 tile slots; a Nothing slot is free and is reused by GetDirtyArray and the
    ''' new-table menu, and the position ids written back are the slot index plus one.
    ''' </summary>
    Private _TblData(450) As clsTableData
    Private _ptCursor As Point
    ''' <summary>
    ''' _bCreate, _TableSelType, _szTableNum and _bPromptMsgOnExit are set by the caller before
    ''' showing; _szTableNum, _nID, the two lists and the _bIsLogout and _bIsEOrderList flags carry
    ''' the result back.
    ''' </summary>
    Public _bCreate As Boolean = False
    Public _TableSelType As enumTableSelType = enumTableSelType.TypeNon
    Public _szTableNum As String
    Public _nID As Integer = 0
    Public _lstSelhdrid As List(Of Integer) = Nothing
    Public _lstSelTblNo As List(Of String) = Nothing
    ''' <summary>
    ''' _xmlPrev holds the last order snapshot without the minutesDiff column and _xmlTimePrev the
    ''' one with it, so GetIfTableDirty can tell a structural change from a clock change.
    ''' </summary>
    Private _xmlPrev As String = ""
    Private _xmlTimePrev As String = ""
    ''' <summary>
    ''' Stays False until Load has built the tiles, so both paint overrides draw nothing before
    ''' then.
    ''' </summary>
    Private _Init As Boolean = False
    Public _bIsLogout As Boolean = False
    Public _bIsEOrderList As Boolean = False
    Public _bPromptMsgOnExit As Boolean = False

    ''' <summary>
    ''' Filled by DispDetail; _nDispLineCount counts the table-number line plus each enabled extra
    ''' line and sets the height of the tiles DoTable adds.
    ''' </summary>
    Private _nFontSize As Integer = 0
    Private _bShowEorderRef As Boolean = False
    Private _bShowTableRef As Boolean = False
    Private _bShowOrderTime As Boolean = False
    Private _bShowTotalAmount As Boolean = False
    Private _nDispLineCount As Integer = 1
    Private _Picture As Image = Nothing
    Private _szTempleteFolder As String = clsCommon.GetWorkFolder() & "\Table Plan"
    Private _bPaintBackground As Boolean = False
    Private _clrBkgn As Color = Color.Empty

    ''' <summary>
    ''' Size of the tile under the cursor when the context menu opened, so a new table copies it; 0
    ''' means the default size is used.
    ''' </summary>
    Private nNewH As Integer
    Private nNewW As Integer
    ''' <summary>
    ''' Drag state: bMouseDown is set only when a press hits a tile, and nDragPos is that tile's
    ''' slot or -1.
    ''' </summary>
    Private bMouseDown As Boolean = False
    Private nDragPos As Integer

    ''' <summary>
    ''' Set while message 10 with WParam 0 has paused the logout timer, so message 33 does not
    ''' restart the countdown until message 10 with WParam 1 arrives.
    ''' </summary>
    Private _bWinMsg_EnterMenuLoop As Boolean = False
    Private _bFirstLoad As Boolean = False

    ''' <summary>
    ''' Toggled by btGenQR; while True a table click prints a QR code instead of closing the form.
    ''' </summary>
    Private _bGenQRCodeClicked As Boolean = False

    ''' <summary>
    ''' Stops the refresh and logout timers so neither tick queries the database or presses Exit
    ''' while the form is closing.
    ''' </summary>
    Private Sub frmOrder_TableCreate_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        tmRefresh.Stop()
        tmLogout.Stop()
    End Sub
    Private Sub frmOrder_TableCreate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Order Table"
        Call mdTools.mdChgCulture(Me, GetType(frmOrder_TableCreate))
        Call mdUtil.mdEventLogging(Me, True)
        Try
            ' The template folder is created up front so the load and save dialogs can open in it;
            ' a failure here is ignored.
            If Not System.IO.Directory.Exists(_szTempleteFolder) Then
                System.IO.Directory.CreateDirectory(_szTempleteFolder)
            End If
        Catch ex As Exception
        End Try

        Me.pnlTemplete.Visible = False
        Me.pnlTemplete.BackColor = Color.Black
        btOK.Visible = False
        btTemplete.Visible = False
        btEOrderList.Visible = False
        btGenQR.Visible = False
        btNfcTag.Visible = False
        ' Only the buttons this mode needs are collected, then stacked upward from Exit with a 3
        ' px gap: with Exit at Top 600 and 50 px buttons the first lands at 547 and the next at
        ' 494.
        Dim lstButton = New List(Of CButtonLib.CButton)
        If _TableSelType = enumTableSelType.TypeMultiTableBill OrElse _TableSelType = enumTableSelType.TypeMultiTableCash Then
            lstButton.Add(btOK)
        End If
        If _bCreate Then
            lstButton.Add(btTemplete)
        End If
        ' The e-order list and QR buttons appear only when opening a table with a merchant code
        ' set and the form was not opened from the e-order list; the QR button also needs bit
        ' value 4 in glEorderSetting.
        If Not _bIsEOrderList AndAlso _TableSelType = enumTableSelType.TypeOpenTble AndAlso gszEOderMchtCode <> "" Then
            lstButton.Add(btEOrderList)
            If (glEorderSetting And 4L) <> 0 Then lstButton.Add(btGenQR)
        End If
        If Not _bCreate AndAlso gbUseTableRefNfc Then
            lstButton.Add(btNfcTag)
        End If

        Dim ctlPrev = Me.btExit
        For n As Integer = 0 To lstButton.Count - 1
            lstButton(n).Visible = True
            lstButton(n).Top = ctlPrev.Top - lstButton(n).Height - 3
            ctlPrev = lstButton(n)
        Next

        ' DispDetail runs in both modes and fills _TblData before any overlay, since DoTable needs
        ' the other-table tile that it adds.
        Call DispDetail()

        If Not _bCreate Then
            Dim Ds As New DataSet
            ' Any nonzero result means the order list was read and differs from the empty first
            ' snapshot, so the orders are laid over the tiles; _bResetRect makes the first paint
            ' record the text rectangles.
            If GetIfTableDirty(Ds) <> 0 Then
                _bResetRect = True
                Call DoTable(Ds)
            End If
            ' Polling is skipped in the multi-table modes, so the tables on offer stay fixed while
            ' the user picks; the e-order button colour is checked after 1 s and then every 5 s by
            ' tmEorder_Tick.
            If Not (_TableSelType = enumTableSelType.TypeMultiTableBill OrElse _TableSelType = enumTableSelType.TypeMultiTableCash) Then
                tmRefresh.Interval = 5000
                tmRefresh.Start()
                If gszEOderMchtCode <> "" Then
                    tmEorder.Interval = 1000
                    tmEorder.Start()
                End If
            End If

            ' gnAutoLogoutInterval is in seconds; zero or less leaves the timer off, and WndProc
            ' restarts it on activity.
            If gnAutoLogoutInterval > 0 Then
                tmLogout.Interval = gnAutoLogoutInterval * 1000
                tmLogout.Start()
            End If
        End If
        _Init = True
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Fetches the open-order list into ds and compares it with the previous call: 2 when anything
    ''' besides the SvcDate and minutesDiff columns changed, 1 when only minutesDiff changed, 0 when
    ''' nothing changed or the fetch returned an error string. Both snapshots are stored before
    ''' returning, so each change is reported once, and the caller's ds keeps every column because
    ''' the comparison works on a copy.
    ''' </summary>
    Private Function GetIfTableDirty(ds As DataSet) As Integer
        If clsTorvaBex.GetDirtyTable(ds).StartsWith("Error") Then
            Return 0
        End If
        Dim dsC As DataSet = ds.Copy
        ' SvcDate is dropped from both snapshots, so a change in it alone never counts.
        If dsC.Tables(0).Columns.Contains("SvcDate") Then dsC.Tables(0).Columns.Remove(dsC.Tables(0).Columns("SvcDate"))
        Dim szXml As String = dsC.GetXml
        ' szXmlTime keeps minutesDiff, while szXml, rebuilt after removing that column, does not.
        Dim szXmlTime As String = szXml
        If dsC.Tables(0).Columns.Contains("minutesDiff") Then dsC.Tables(0).Columns.Remove(dsC.Tables(0).Columns("minutesDiff"))
        szXml = dsC.GetXml
        If _xmlPrev <> szXml Then
            _xmlTimePrev = szXmlTime
            _xmlPrev = szXml
            Return 2
        ElseIf _xmlTimePrev <> szXmlTime Then
            _xmlTimePrev = szXmlTime
            Return 1
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Lays the rows of ds over the tiles from DispDetail: each comma-separated number in
    ''' odrhdrOrderNo either fills the tile with that number or, when no tile has it, becomes a new
    ''' tile stacked below the other-table tile. A number whose tile already carries an order is
    ''' skipped, so the first row naming a table wins. Returns True on every path that completes.
    ''' </summary>
    Private Function DoTable(ds As DataSet) As Boolean
        Dim cnt As Integer = 0
        Dim nP As Integer = 1
        Dim nID As Integer
        Dim nSpId As Integer
        ' Row height is the bold font measured on a sample string plus 2 px; tiles are two rows
        ' high when one or two lines are shown and three rows otherwise.
        Dim grpRect As Graphics = Me.CreateGraphics
        Dim fntMeasure As New Font(Me.Font.Name, _nFontSize, FontStyle.Bold)
        Dim sizef As SizeF = grpRect.MeasureString("Take Away", fntMeasure)
        fntMeasure.Dispose()
        Dim iH As Integer = sizef.Height + 2
        Dim bFound As Boolean
        grpRect.Dispose()

        ' The other-table tile anchors the column of added tiles; if it is absent GetSpTbl answers
        ' slot 1.
        nSpId = GetSpTbl()
        Dim y As Integer = _TblData(nSpId)._rectPos.Bottom + 3
        Dim x As Integer = _TblData(nSpId)._rectPos.X
        Dim lowX As Integer = _TblData(nSpId)._rectPos.X
        Dim nH As Integer
        If _nDispLineCount <= 2 Then nH = iH * 2 Else nH = iH * 3
        Dim nRefY As Integer = 0
        Dim nMaxH As Integer = 0
        Dim nLimit As Integer = 0
        Dim nSum As Integer = 0

        If btEOrderList.Visible Then
            nRefY = btEOrderList.Top
        Else
            nRefY = btExit.Top
        End If
        ' nMaxH reduces to nRefY - 3 - y, the room between the anchor and the lowest visible
        ' button. With y 97, nRefY 600 and nH 40, nMaxH is 500, 500 / 42 rounds to 12, and since
        ' 12 * 42 = 504 exceeds 500, nLimit drops to 11 rows.
        nMaxH = Me.Height - y - (Me.Height - nRefY - 3)
        nLimit = nMaxH / (nH + 2)
        If nLimit * (nH + 2) > nMaxH Then nLimit -= 1

        ' First pass counts the numbers with no tile at all, since each of them needs a new tile.
        For nTbl As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim ary As String() = CStr(ds.Tables(0).Rows(nTbl)("odrhdrOrderNo")).Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To ary.Length - 1
                bFound = False
                For n1 As Integer = 0 To _TblData.Length - 1
                    If _TblData(n1) IsNot Nothing AndAlso _TblData(n1)._szTableNum = ary(i).Trim Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    cnt += 1
                End If
            Next
        Next
        ' nSum is the column count, a ceiling of cnt / nLimit with a minimum of 1: 25 numbers over
        ' 11 rows gives 25 / 11 rounding to 2, raised to 3 because 22 < 25. Beyond two columns the
        ' block shifts left by half the anchor width per extra column, so 3 columns under a 130 px
        ' anchor start 65 px to its left.
        nSum = cnt / nLimit
        If nSum * nLimit < cnt Then nSum += 1
        If nSum = 0 Then nSum = 1
        If nSum - 2 > 0 Then
            lowX -= (nSum - 2) * _TblData(nSpId)._rectPos.Width / 2
        End If
        x = lowX
        For nTbl As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(nTbl)
            Dim ary As String() = CStr(dr("odrhdrOrderNo")).Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To ary.Length - 1
                bFound = False
                For n1 As Integer = 0 To _TblData.Length - 1
                    If _TblData(n1) IsNot Nothing AndAlso _TblData(n1)._szTableNum = ary(i).Trim Then
                        ' A tile that already holds an order is left as is, and no new tile is
                        ' made for this number.
                        If _TblData(n1)._nOdrHdrid <> 0 Then
                            bFound = True
                            Exit For
                        End If
                        _TblData(n1)._nSel = 1
                        _TblData(n1)._nMinutesDiff = dr("minutesDiff")
                        _TblData(n1)._nOdrHdrid = CInt(dr("odrhdrid"))
                        _TblData(n1)._nOdrhdrTblGrp = CInt(dr("odrhdrTblGrp"))
                        _TblData(n1)._nOdrhdrPntBill = CBool(dr("odrhdrPntBill"))
                        _TblData(n1)._nOdrhdrDuration = CInt(dr("odrhdrDuration"))
                        ' Null references become empty strings so that OnPaint's non-empty tests
                        ' can skip them.
                        _TblData(n1)._szTblRefNo = If(dr("odrhdrTblRefNo") Is DBNull.Value, "", dr("odrhdrTblRefNo"))
                        _TblData(n1)._szEdrRefNo = If(dr("odrhdrEodrRefNo") Is DBNull.Value, "", dr("odrhdrEodrRefNo"))
                        _TblData(n1)._decTotalAmt = clsCommon.GetRoundAmt(mdVal(dr("TotalAmt")))
                        _TblData(n1)._nNoSendItem = mdVal(dr("NoSendItem"))
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    ' New tiles take the first free slot and an id of 200002 plus the row index,
                    ' which keeps them apart from the two special ids and non-zero so that OnPaint
                    ' draws them.
                    nID = GetDirtyArray()
                    Dim drC As DataRow = ds.Tables(0).Rows(nTbl)
                    _TblData(nID) = New clsTableData(200002 + nTbl)
                    _TblData(nID)._nType = enumTableShape.ShapeRectangle
                    _TblData(nID)._szTableNum = ary(i).Trim
                    _TblData(nID)._nSel = 1
                    _TblData(nID)._nMinutesDiff = CInt(drC("minutesDiff"))
                    _TblData(nID)._nOdrHdrid = CInt(drC("odrhdrid"))
                    _TblData(nID)._nOdrhdrTblGrp = CInt(drC("odrhdrTblGrp"))
                    _TblData(nID)._nOdrhdrPntBill = CBool(drC("odrhdrPntBill"))
                    _TblData(nID)._nOdrhdrDuration = CInt(drC("odrhdrDuration"))
                    _TblData(nID)._szTblRefNo = If(drC("odrhdrTblRefNo") Is DBNull.Value, "", drC("odrhdrTblRefNo"))
                    _TblData(nID)._szEdrRefNo = If(drC("odrhdrEodrRefNo") Is DBNull.Value, "", drC("odrhdrEodrRefNo"))
                    _TblData(nID)._decTotalAmt = clsCommon.GetRoundAmt(mdVal(dr("TotalAmt")))
                    _TblData(nID)._nNoSendItem = mdVal(drC("NoSendItem"))
                    ' With one column, tiles take the anchor's full width and stack downward. With
                    ' more columns, tiles are half that width and fill each row left to right,
                    ' wrapping back to x and down by nH + 2 after nSum tiles.
                    If nSum = 1 Then
                        _TblData(nID)._rectPos = New Rectangle(x, y, _TblData(nSpId)._rectPos.Width, nH)
                        y = y + (nH + 2)
                    Else
                        _TblData(nID)._rectPos = New Rectangle(lowX, y, _TblData(nSpId)._rectPos.Width / 2, nH)
                        If nP = nSum Then
                            nP = 1
                            lowX = x
                            y = y + (nH + 2)
                        Else
                            lowX = lowX + _TblData(nSpId)._rectPos.Width / 2
                            nP = nP + 1
                        End If
                    End If
                End If
            Next
        Next
        ' In the multi-table modes the caller's current table starts out picked, and MouseClick
        ' will not let it be unpicked.
        If _TableSelType = enumTableSelType.TypeMultiTableBill Or _TableSelType = enumTableSelType.TypeMultiTableCash Then
            For n1 As Integer = 0 To _TblData.Length - 1
                If _TblData(n1) IsNot Nothing AndAlso _TblData(n1)._szTableNum = _szTableNum Then
                    _TblData(n1)._nSel = 2
                    Exit For
                End If
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns the first Nothing slot, or 1 when all 451 are in use, in which case the caller
    ''' overwrites slot 1.
    ''' </summary>
    Private Function GetDirtyArray() As Integer
        For n As Integer = 0 To _TblData.Length - 1
            If _TblData(n) Is Nothing Then
                Return n
            End If
        Next
        Return 1
    End Function
    ''' <summary>
    ''' Finds the take-away tile by its id 100000, falling back to slot 1 when it is absent.
    ''' </summary>
    Private Function GetTakeAwayTbl() As Integer
        For n As Integer = 0 To _TblData.Length - 1
            If _TblData(n) IsNot Nothing AndAlso _TblData(n)._nID = 100000 Then
                Return n
            End If
        Next
        Return 1
    End Function
    ''' <summary>
    ''' Finds the other-table tile (id 100001), which DoTable uses as its layout anchor and
    ''' MouseClick as the trigger for typing a number; slot 1 when absent, as in layout mode.
    ''' </summary>
    Private Function GetSpTbl() As Integer
        For n As Integer = 0 To _TblData.Length - 1
            If _TblData(n) IsNot Nothing AndAlso _TblData(n)._nID = 100001 Then
                Return n
            End If
        Next
        Return 1
    End Function
    ''' <summary>
    ''' Fills the clip area with the TableBkgnColor value, read as a hex ARGB string that defaults
    ''' to FF000000 (opaque black); the colour is read once and cached in _clrBkgn. The base class
    ''' is not called, so nothing else paints the background.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        If Not _Init Then Return
        ' In layout mode, or while _bPaintBackground is False, the fill always runs.
        If _bCreate OrElse Not _bPaintBackground Then
            If _clrBkgn.IsEmpty Then _clrBkgn = Color.FromArgb(Convert.ToInt32(mdRegGetLocalMachineString("TableBkgnColor", "FF000000"), 16))
            Using sb As New SolidBrush(_clrBkgn)
                e.Graphics.FillRectangle(sb, e.ClipRectangle)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Draws the plan picture, then each slot with a non-zero id: an icon chosen from its state,
    ''' drawn into _rectPos, and a label centred with a 1 px black shadow. Occupied tiles can get up
    ''' to two extra lines around the number, and on a full repaint their text rectangles are
    ''' recorded for minutes-only refreshes.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        If Not _Init Then Return
        Dim grp As Graphics = e.Graphics
        ' A structural change clears all recorded rectangles so this pass can record them again;
        ' _bResetRect is cleared at the end of the pass.
        If _bResetRect Then
            For i As Integer = 0 To _rcRefrech.Length - 1
                _rcRefrech(i) = Rectangle.Empty
            Next
        End If

        Dim fnt As New Font(Me.Font.Name, _nFontSize, FontStyle.Bold)

        ' In picking mode a TablePlan.jpg in the working folder is used when the settings row held
        ' no picture; the image is drawn at its own size from the form's top-left corner.
        If _Picture Is Nothing AndAlso Not _bCreate AndAlso System.IO.File.Exists("TablePlan.jpg") Then _Picture = Image.FromFile("TablePlan.jpg")
        If _Picture IsNot Nothing Then e.Graphics.DrawImage(_Picture, 0, 0, _Picture.Width, _Picture.Height)

        Dim icon As String
        Dim iconEmpty As String
        Dim m As Integer

        For nAry As Integer = 0 To _TblData.Length - 1
            If _TblData(nAry) IsNot Nothing AndAlso _TblData(nAry)._nID <> 0 Then
                ' Icon order for an occupied tile: unsent items come first, then a non-zero
                ' duration that the minutes value has passed (duration 90 with 100 minutes gives
                ' -10), then the bill-printed flag, which shares those icons, then the plain
                ' occupied icons.
                If _TblData(nAry)._nSel = 1 Then
                    If _TblData(nAry)._nNoSendItem > 0 Then
                        icon = "img_tbl_3_3"
                        iconEmpty = "img_tbl_1_3"
                    ElseIf _TblData(nAry)._nOdrhdrDuration > 0 And (_TblData(nAry)._nOdrhdrDuration - _TblData(nAry)._nMinutesDiff) < 0 Then
                        icon = "img_tbl_3_2"
                        iconEmpty = "img_tbl_1_2"
                    ElseIf _TblData(nAry)._nOdrhdrPntBill Then
                        icon = "img_tbl_3_2"
                        iconEmpty = "img_tbl_1_2"
                    Else
                        icon = "img_tbl_4"
                        iconEmpty = "img_tbl_2"
                    End If
                ElseIf _TblData(nAry)._nSel = 2 Then
                    icon = "img_tbl_3_1"
                    iconEmpty = "img_tbl_1_1"
                Else
                    icon = "img_tbl_3"
                    iconEmpty = "img_tbl_1"
                End If
                Dim sz As SizeF

                If _TblData(nAry)._nType = enumTableShape.ShapeRound Then
                    Dim bitmap As Image = My.Resources.ResourceManager.GetObject(icon)
                    grp.DrawImage(bitmap, _TblData(nAry)._rectPos)
                End If
                ' Square and rectangle tiles use the outline icon rotated by ImgRotate, and the
                ' returned bitmap is disposed after each draw.
                If _TblData(nAry)._nType = enumTableShape.ShapeSquare Or _TblData(nAry)._nType = enumTableShape.ShapeRectangle Then
                    Dim bitmap As Bitmap = ImgRotate(iconEmpty, _TblData(nAry)._nAngle)
                    grp.DrawImage(bitmap, _TblData(nAry)._rectPos)
                    bitmap.Dispose()
                End If
                Dim y As Integer = 0

                Dim szTab As String = _TblData(nAry)._szTableNum.ToString
                ' The two special tiles show localised labels instead of a number; other tiles
                ' append the order's table group in brackets when it is above 0, so table 5 in
                ' group 2 reads 5(2).
                If _TblData(nAry)._nID = 100000 Then
                    szTab = mdGetLangString("Global", "TakeAway", "")
                    sz = grp.MeasureString(szTab, fnt)
                    y = 0
                ElseIf _TblData(nAry)._nID = 100001 Then
                    If gStartUpType = enumStartUpType.POS_MSSG Then
                        szTab = mdGetLangString("Global", "OtherRoom", "")
                    Else
                        szTab = mdGetLangString("Global", "OtherTable", "")
                    End If
                    sz = grp.MeasureString(szTab, fnt)
                    y = 0
                Else
                    szTab = _TblData(nAry)._szTableNum
                    If _TblData(nAry)._nOdrhdrTblGrp > 0 Then szTab &= "(" & _TblData(nAry)._nOdrhdrTblGrp.ToString("0") & ")"
                    sz = grp.MeasureString(szTab, fnt)
                    y = 0
                End If

                If _TblData(nAry)._nSel = 1 Then
                    ' m becomes the first empty recording slot, so each occupied tile gets its own
                    ' entry during a full repaint.
                    If _bResetRect Then
                        For m = 0 To _rcRefrech.Length - 1
                            If _rcRefrech(m).IsEmpty Then
                                Exit For
                            End If
                        Next
                    End If
                    Dim clrB As Brush = Brushes.Yellow
                    Dim rcMid As Rectangle = Rectangle.Empty

                    ' Special tiles stay single-line even when they hold an order.
                    If _TblData(nAry)._nID = 100000 OrElse _TblData(nAry)._nID = 100001 Then
                        grp.DrawString(szTab, fnt, Brushes.Black, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1))
                        grp.DrawString(szTab, fnt, Brushes.White, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2))
                    Else
                        Dim szTab1 As String = szTab
                        Dim szTab2 As String = ""
                        Dim szTab3 As String = ""
                        Dim clrT1 As Brush = clrB
                        Dim clrT2 As Brush = clrB
                        ' Without a duration, the minutes print as hh:mm, so 135 gives 02:15 and
                        ' -30 gives -00:30; with a duration they print as minutes left, so 90 and
                        ' 100 give -10m.
                        If _bShowOrderTime Then
                            If _TblData(nAry)._nOdrhdrDuration = 0 Then
                                Dim nMin As Integer = _TblData(nAry)._nMinutesDiff Mod 60
                                Dim nH As Integer = _TblData(nAry)._nMinutesDiff \ 60
                                If nMin < 0 Then
                                    szTab = "-" & nH.ToString("00") & ":" & Math.Abs(nMin).ToString("00")
                                Else
                                    szTab = nH.ToString("00") & ":" & nMin.ToString("00")
                                End If
                            Else
                                szTab = (_TblData(nAry)._nOdrhdrDuration - _TblData(nAry)._nMinutesDiff).ToString("0") & "m"
                            End If
                            ' szTab2 is still empty at this point, so the time always takes the
                            ' first extra line in yellow.
                            If szTab2 = "" Then
                                clrT1 = Brushes.Yellow
                                szTab2 = szTab
                            Else
                                clrT2 = Brushes.Yellow
                                szTab3 = szTab
                            End If
                        End If
                        ' E-order references are cut to their first 10 characters.
                        If _bShowEorderRef AndAlso _TblData(nAry)._szEdrRefNo <> "" Then
                            Dim szTab4 As String = _TblData(nAry)._szEdrRefNo
                            If szTab4.Length > 10 Then szTab4 = szTab4.Substring(0, 10)
                            ' Each field takes the first extra line if it is free, otherwise the
                            ' second; when more than two fields are on, each later one overwrites
                            ' szTab3, so the last enabled field in this order is the one shown.
                            If szTab2 = "" Then
                                clrT1 = Brushes.DeepSkyBlue
                                szTab2 = szTab4
                            Else
                                clrT2 = Brushes.DeepSkyBlue
                                szTab3 = szTab4
                            End If
                        End If
                        If _bShowTableRef AndAlso _TblData(nAry)._szTblRefNo <> "" Then
                            If szTab2 = "" Then
                                clrT1 = Brushes.DeepSkyBlue
                                szTab2 = _TblData(nAry)._szTblRefNo
                            Else
                                clrT2 = Brushes.DeepSkyBlue
                                szTab3 = _TblData(nAry)._szTblRefNo
                            End If
                        End If
                        If _bShowTotalAmount Then
                            If szTab2 = "" Then
                                clrT1 = Brushes.Cyan
                                szTab2 = _TblData(nAry)._decTotalAmt.ToString(gszCurrencyFormat)
                            Else
                                clrT2 = Brushes.Cyan
                                szTab3 = _TblData(nAry)._decTotalAmt.ToString(gszCurrencyFormat)
                            End If
                        End If
                        ' y is the vertical offset between lines. With one extra line, the number
                        ' moves up and the extra line moves down by half a line height. With two,
                        ' the number moves up a full line, the middle line stays centred and the
                        ' third moves down a full line. For a 20 px line that is 10 or 20 px.
                        If szTab2 = "" Then
                            y = 0
                        ElseIf szTab3 = "" Then
                            y = sz.Height / 2
                        Else
                            y = sz.Height
                        End If
                        sz = grp.MeasureString(szTab1, fnt)
                        grp.DrawString(szTab1, fnt, Brushes.Black, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1 - y))
                        grp.DrawString(szTab1, fnt, Brushes.White, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 - y))
                        If szTab3 = "" Then
                            sz = grp.MeasureString(szTab2, fnt)
                            grp.DrawString(szTab2, fnt, Brushes.Black, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1 + y))
                            grp.DrawString(szTab2, fnt, clrT1, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + y))
                        Else
                            sz = grp.MeasureString(szTab2, fnt)
                            grp.DrawString(szTab2, fnt, Brushes.Black, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1))
                            grp.DrawString(szTab2, fnt, clrT1, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2))

                            ' rcMid keeps the middle line's box, so the recorded refresh rectangle
                            ' covers both extra lines.
                            rcMid = New Rectangle(New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1), Size.Add(sz.ToSize, New Size(1, 1)))
                            sz = grp.MeasureString(szTab3, fnt)
                            grp.DrawString(szTab3, fnt, Brushes.Black, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1 + y))
                            grp.DrawString(szTab3, fnt, clrT2, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + y))
                        End If
                    End If
                    ' Records the rectangle of the last text line drawn, joined with the middle
                    ' line when three lines are shown, grown by 1 px for the shadow. A time-only
                    ' refresh repaints just these rectangles.
                    If _bResetRect Then
                        _rcRefrech(m) = New Rectangle(New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1 + y), Size.Add(sz.ToSize, New Size(1, 1)))
                        If Not rcMid.IsEmpty Then _rcRefrech(m) = Rectangle.Union(_rcRefrech(m), rcMid)
                    End If
                Else
                    ' Free tiles show only their label, centred with the same shadow.
                    grp.DrawString(szTab, fnt, Brushes.Black, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2 + 1, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2 + 1))
                    grp.DrawString(szTab, fnt, Brushes.White, New Point(_TblData(nAry)._rectPos.X + (_TblData(nAry)._rectPos.Width - sz.Width) / 2, _TblData(nAry)._rectPos.Y + (_TblData(nAry)._rectPos.Height - sz.Height) / 2))
                End If
            End If
        Next
        fnt.Dispose()
        _bResetRect = False
    End Sub
    ''' <summary>
    ''' Returns the named resource image rotated by decAngle degrees about its centre, on a bitmap
    ''' sized to the rotated corners; at angle 0 the resource image itself is returned. The caller
    ''' owns the result. For a 100x50 image at 90 degrees, the centred corners (-50,-25) to (50,25)
    ''' rotate to span -25..25 by -50..50, giving a 50 by 100 bitmap.
    ''' </summary>
    Private Function ImgRotate(szImgName As String, decAngle As Single) As Bitmap
        Dim sImg As Image = My.Resources.ResourceManager.GetObject(szImgName)
        If decAngle = 0 Then
            Return sImg
        End If

        Dim x1, y1, x2, y2, xtmp As Single
        Dim p() As Point = {
        New Point(0, 0),
        New Point(0, 0),
        New Point(0, 0),
        New Point(0, 0)}
        Dim bm1 As New Bitmap(sImg)
        '-------取得图象上点的坐标值
        x1 = bm1.Width
        y1 = bm1.Height

        ' p(0) to p(3) are the top-left, top-right, bottom-left and bottom-right corners.
        p(3) = New Point(x1, y1)
        p(2) = New Point(0, y1)
        p(1) = New Point(x1, 0)

        '以图象中心为坐标原点
        Dim cx As Single = x1 / 2
        Dim cy As Single = y1 / 2
        For i As Long = 0 To 3
            p(i).X -= cx
            p(i).Y -= cy
        Next
        '--------旋转
        '角度变为弧度
        Dim angle As Single = Single.Parse(decAngle) * Math.PI / 180.0
        x1 = Math.Sin(angle)
        y1 = Math.Cos(angle)
        For i As Long = 0 To 3
            x2 = p(i).X
            y2 = p(i).Y
            ' Rotates each corner, with the sine held in x1 and the cosine in y1; the corners are
            ' integer Points, so the results are rounded to whole pixels.
            p(i).X = x2 * y1 + y2 * x1
            p(i).Y = -x2 * x1 + y2 * y1
        Next
        '----------转换后全部为正值
        x1 = p(0).X
        y1 = p(0).Y
        For i As Long = 1 To 3
            If x1 > p(i).X Then x1 = p(i).X
            If y1 > p(i).Y Then y1 = p(i).Y
        Next
        For i As Long = 0 To 3
            p(i).X -= x1
            p(i).Y -= y1
        Next
        '//新建一个和输出内容一样大小的Bitmap对象，必须这样，不然会出现内容的丢失
        Dim bm2 As New Bitmap(CInt(-2 * x1), CInt(-2 * y1))
        Dim g2 As Graphics = Graphics.FromImage(bm2)
        ' DrawImage with three points maps the source onto a parallelogram given by its
        ' upper-left, upper-right and lower-left corners, so the fourth corner is dropped.
        ReDim Preserve p(2)
        g2.DrawImage(bm1, p)
        g2.Dispose()
        bm1.Dispose()
        sImg.Dispose()

        Return bm2
    End Function
    ''' <summary>
    ''' Shared by the three new-table items: puts a tile of the chosen shape in the first free slot,
    ''' centred on the point saved when the menu opened, with id slot plus one and group 1. It
    ''' copies the size of the tile under the cursor if there was one, else uses 50x50 for round and
    ''' square and 100x50 for rectangle. Nothing happens when every slot is used.
    ''' </summary>
    Private Sub NewRoundTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewSqualTableToolStripMenuItem.Click, NewRectangleTableToolStripMenuItem.Click, NewRoundTableToolStripMenuItem.Click
        Dim nLen As Integer
        Dim nH As Integer

        For i As Integer = 0 To _TblData.Length - 1
            If _TblData(i) Is Nothing Then
                _TblData(i) = New clsTableData(i + 1)
                If sender.Equals(Me.NewRoundTableToolStripMenuItem) Then
                    _TblData(i)._nType = enumTableShape.ShapeRound
                    If nNewH > 0 Then
                        nH = nNewH
                        nLen = nNewW
                    Else
                        nLen = 50
                        nH = 50
                    End If
                ElseIf sender.Equals(Me.NewSqualTableToolStripMenuItem) Then
                    _TblData(i)._nType = enumTableShape.ShapeSquare
                    If nNewH > 0 Then
                        nH = nNewH
                        nLen = nNewW
                    Else
                        nLen = 50
                        nH = 50
                    End If
                ElseIf sender.Equals(Me.NewRectangleTableToolStripMenuItem) Then
                    _TblData(i)._nType = enumTableShape.ShapeRectangle
                    If nNewH > 0 Then
                        nH = nNewH
                        nLen = nNewW
                    Else
                        nLen = 100
                        nH = 50
                    End If
                End If

                Dim bFound As Boolean
                Dim nNewHdr As Integer = 0
                ' The number is the smallest positive integer not used by any tile: with tiles 1,
                ' 2 and 4 the new tile becomes 3.
                For o As Integer = 1 To _TblData.Length + 1
                    bFound = False
                    For n As Integer = 0 To _TblData.Length - 1
                        If _TblData(n) IsNot Nothing AndAlso _TblData(n)._szTableNum = o.ToString Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        nNewHdr = o
                        Exit For
                    End If
                Next
                _TblData(i)._szTableNum = nNewHdr.ToString
                _TblData(i)._rectPos = New Rectangle(_ptCursor.X - nLen / 2, _ptCursor.Y - nH / 2, nLen, nH)
                _TblData(i)._nTableGrpId = 1
                Me.Invalidate()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears the first tile that contains the saved point; any overlapping tiles in later slots
    ''' stay.
    ''' </summary>
    Private Sub DeleteTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteTableToolStripMenuItem.Click
        For i As Integer = 0 To _TblData.Length - 1
            If _TblData(i) IsNot Nothing AndAlso _TblData(i)._rectPos.Contains(_ptCursor) Then
                _TblData(i) = Nothing
                Me.Invalidate()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' The menu opens only in layout mode. It saves the cursor as the point the items act on,
    ''' shifting X by the form's left edge and leaving Y as is. It enables delete and numbering only
    ''' when a tile contains that point, and keeps that tile's size for the next new table.
    ''' </summary>
    Private Sub cmMain_Opening(sender As Object, e As CancelEventArgs) Handles cmMain.Opening
        If Not _bCreate Then
            e.Cancel = True
            Exit Sub
        End If
        _ptCursor = Cursor.Position
        _ptCursor.Offset(-Me.Left, 0)
        nNewH = 0
        nNewW = 0
        For i As Integer = 0 To _TblData.Length - 1
            If _TblData(i) IsNot Nothing Then
                If _TblData(i)._rectPos.Contains(_ptCursor) Then
                    Me.DeleteTableToolStripMenuItem.Enabled = True
                    Me.TableNumberToolStripMenuItem.Enabled = True
                    nNewH = _TblData(i)._rectPos.Height
                    nNewW = _TblData(i)._rectPos.Width
                    Exit Sub
                Else
                    Me.DeleteTableToolStripMenuItem.Enabled = False
                    Me.TableNumberToolStripMenuItem.Enabled = False
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Edits the tile under the saved point through dlgOrder_CreateTableNumber, placed at the
    ''' form's right edge. On OK the rectangle grows or shrinks by half the size difference on each
    ''' side so its centre stays put (width 50 to 80 moves X left by 15), and the number is trimmed
    ''' and upper-cased.
    ''' </summary>
    Private Sub TableNumberToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TableNumberToolStripMenuItem.Click
        Dim n As Integer
        Dim frmTab As New dlgOrder_CreateTableNumber

        For i As Integer = 0 To _TblData.Length - 1
            If _TblData(i) IsNot Nothing AndAlso _TblData(i)._rectPos.Contains(_ptCursor) Then
                frmTab._nLenX = _TblData(i)._rectPos.Width
                frmTab._nLenY = _TblData(i)._rectPos.Height
                frmTab._szTableNum = _TblData(i)._szTableNum
                frmTab._nAngle = _TblData(i)._nAngle
                frmTab._nTableGrpId = _TblData(i)._nTableGrpId
                n = i
                Exit For
            End If
        Next
        frmTab.StartPosition = FormStartPosition.Manual
        frmTab.Left = Me.Width - frmTab.Width
        If frmTab.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _TblData(n)._rectPos.Inflate((frmTab._nLenX - _TblData(n)._rectPos.Width) / 2, (frmTab._nLenY - _TblData(n)._rectPos.Height) / 2)
            _TblData(n)._szTableNum = frmTab._szTableNum.Trim.ToUpper
            _TblData(n)._nAngle = frmTab._nAngle
            _TblData(n)._nTableGrpId = frmTab._nTableGrpId
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Reads the branch's saved positions from VTblPos and its display settings from TCommon row
    ''' comid=187. It sets the display flags, font size and plan picture, then clears every slot and
    ''' refills _TblData from the position rows in query order. The settings row is read without a
    ''' check, so it must exist, and the positions plus the two special tiles must fit the 451
    ''' slots.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim dt As New DataTable()
        Dim szSql As String
        Dim dr As DataRow

        Dim ds As New DataSet
        szSql = " Select * from VTblPos WHERE bchid=" & gnBchid & "; "
        szSql &= " Select * from TCommon where comid=187 and bchid=" & gnBchid & " ; "
        Call mdSQLFillData(szSql, ds, False, Nothing)

        _nDispLineCount = 1
        ' An empty or null field list means the default layout: order time, plus total amount when
        ' comInt32 is 1. Otherwise comString lists field names separated by |, so
        ' OrderTime|TotalAmount gives three lines; unknown names are ignored.
        If ds.Tables(1).Rows(0)("comString") Is DBNull.Value OrElse ds.Tables(1).Rows(0)("comString") = "" Then
            _nDispLineCount += 1
            _bShowOrderTime = True
            If ds.Tables(1).Rows(0)("comInt32") = 1 Then
                _nDispLineCount += 1
                _bShowTotalAmount = True
            End If
        Else
            Dim aryField() As String = CStr(ds.Tables(1).Rows(0)("comString")).Split("|"c)
            For i As Integer = 0 To aryField.Length - 1
                Select Case aryField(i)
                    Case "eOrderRefNo"
                        _nDispLineCount += 1
                        _bShowEorderRef = True
                    Case "TableRefNo"
                        _nDispLineCount += 1
                        _bShowTableRef = True
                    Case "OrderTime"
                        _nDispLineCount += 1
                        _bShowOrderTime = True
                    Case "TotalAmount"
                        _nDispLineCount += 1
                        _bShowTotalAmount = True
                End Select
            Next
        End If

        ' Font size comes from comInt64, and is 11 when that value is null.
        If ds.Tables(1).Rows(0)("comInt64") Is DBNull.Value Then
            _nFontSize = 11
        Else
            _nFontSize = CInt(mdVal(ds.Tables(1).Rows(0)("comInt64")))
        End If
        ' The previous picture is disposed before it is replaced or cleared.
        If _Picture IsNot Nothing Then _Picture.Dispose()
        If ds.Tables(1).Columns.Contains("comImg") AndAlso ds.Tables(1).Rows(0)("comImg") IsNot DBNull.Value Then
            _Picture = clsCommon.Base64ToImage(ds.Tables(1).Rows(0)("comImg"))
        Else
            _Picture = Nothing
        End If
        dt = ds.Tables(0)
        ' Picking mode appends the take-away tile (id 100000) and the other-table tile (id 100001)
        ' as extra rows: 130x40 at the form's right edge, 11 and 54 px from the top. Layout mode
        ' leaves them out, although Save and btSave_Click skip those ids anyway.
        If Not _bCreate Then
            dr = dt.NewRow
            dr("tblposid") = 100000
            dr("tblposidType") = enumTableShape.ShapeRectangle
            dr("tblposNum") = ""
            dr("tblposidX") = Me.Width - 131
            dr("tblposidY") = 11
            dr("tblposidW") = 130
            dr("tblposidH") = 40
            dr("tblposAngle") = 0
            dr("tblgrpid") = 1
            dr("tblgrpActive") = 1
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("tblposid") = 100001
            dr("tblposidType") = enumTableShape.ShapeRectangle
            dr("tblposNum") = ""
            dr("tblposidX") = Me.Width - 131
            dr("tblposidY") = 54
            dr("tblposidW") = 130
            dr("tblposidH") = 40
            dr("tblposAngle") = 0
            dr("tblgrpid") = 1
            dr("tblgrpActive") = 1
            dt.Rows.Add(dr)
        End If

        For n As Integer = 0 To _TblData.Length - 1
            _TblData(n) = Nothing
        Next
        For n As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(n)
            _TblData(n) = New clsTableData(dr("tblposid"))
            _TblData(n)._nType = dr("tblposidType")
            _TblData(n)._szTableNum = dr("tblposNum")
            _TblData(n)._nAngle = dr("tblposAngle")
            _TblData(n)._nTableGrpId = dr("tblgrpid")
            _TblData(n)._nOdrHdrid = 0
            _TblData(n)._rectPos = New Rectangle(dr("tblposidX"), dr("tblposidY"), dr("tblposidW"), dr("tblposidH"))
        Next
        Return True
    End Function
    ''' <summary>
    ''' In layout mode, rejects duplicate table numbers, then deletes and reinserts the branch's
    ''' TTblPos rows and updates the plan picture in one batch; True means saved. Picking mode
    ''' returns True at once so Exit can close. A duplicate, or a non-Integer result (which is shown
    ''' as a message), returns False and keeps the form open.
    ''' </summary>
    Private Function Save() As Boolean
        If Not _bCreate Then Return True
        Save = False
        For n1 As Integer = 0 To _TblData.Length - 1
            If _TblData(n1) IsNot Nothing AndAlso _TblData(n1)._nID <> 100000 AndAlso _TblData(n1)._nID <> 100001 Then
                Dim nID As Integer = _TblData(n1)._nID
                Dim szTab As String = _TblData(n1)._szTableNum
                For n2 As Integer = 0 To _TblData.Length - 1
                    ' A second tile with the same number and a different id stops the save with a
                    ' message.
                    If _TblData(n2) IsNot Nothing AndAlso _TblData(n2)._nID <> 100000 AndAlso _TblData(n2)._nID <> 100001 AndAlso _TblData(n2)._szTableNum = szTab AndAlso _TblData(n2)._nID <> nID Then
                        MsgBox("Table No " & szTab & " duplicate.", MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                Next
            End If
        Next

        Dim szField As String = ""
        Dim szValue As String = ""
        Dim szSql As String = ""
        Dim szSqlTemp As String = ""

        mdWait(True)
        ' The statements are collected into one batch between begin transaction and COMMIT and
        ' sent together by mdSQLTransEndRet.
        szSqlTemp &= " begin transaction " & vbNewLine
        Call mdSQLTransDelete(szSqlTemp, "TTblPos", "bchid=" & gnBchid)
        For n As Integer = 0 To _TblData.Length - 1
            If _TblData(n) IsNot Nothing AndAlso _TblData(n)._nID <> 100000 AndAlso _TblData(n)._nID <> 100001 Then
                szField = ""
                szValue = ""
                ' Saved ids are renumbered to slot index plus one, so they follow slot order
                ' rather than the ids that were read in.
                Call mdDBInstString(szField, szValue, "tblposid", n + 1, szSql, True)
                Call mdDBInstString(szField, szValue, "tblposNum", _TblData(n)._szTableNum, szSql, False)
                Call mdDBInstString(szField, szValue, "tblposidX", _TblData(n)._rectPos.X, szSql, False)
                Call mdDBInstString(szField, szValue, "tblposidY", _TblData(n)._rectPos.Y, szSql, False)
                Call mdDBInstString(szField, szValue, "tblposidW", _TblData(n)._rectPos.Width, szSql, False)
                Call mdDBInstString(szField, szValue, "tblposidH", _TblData(n)._rectPos.Height, szSql, False)
                Call mdDBInstString(szField, szValue, "tblposidType", _TblData(n)._nType, szSql, False)
                Call mdDBInstString(szField, szValue, "tblposAngle", _TblData(n)._nAngle, szSql, False)
                Call mdDBInstString(szField, szValue, "tblgrpid", _TblData(n)._nTableGrpId, szSql, False)
                Call mdDBInstString(szField, szValue, "bchid", gnBchid, szSql, False)
                Call mdSQLTransInsert(szSqlTemp, "TTblPos", szField, szValue)
            End If
        Next
        szField = ""
        szValue = ""
        szSql = ""
        ' comImg on row 187 is set to NULL when there is no picture, otherwise to the picture as
        ' JPEG in Base64.
        If _Picture Is Nothing Then
            Call mdDBInstString(szField, szValue, "comImg", "NULL", szSql, True)
        Else
            Call mdDBInstString(szField, szValue, "comImg", clsCommon.ImageToBase64(_Picture, Imaging.ImageFormat.Jpeg), szSql, False)
        End If
        Call mdSQLTransSet(szSqlTemp, "TCommon", szSql, "comid=187 and bchid=" & gnBchid)
        ' Also stamps the current date on TCommon row 6 and increments comInt32 on row 45 for the
        ' branch.
        szSqlTemp &= " Update TCommon set comDateTime=GetDate() where comid=6 and bchid=" & gnBchid & vbNewLine
        szSqlTemp &= " Update TCommon set comInt32=comInt32+1 where comid=45 and bchid=" & gnBchid & vbNewLine
        szSqlTemp &= " COMMIT TRANSACTION " & vbNewLine
        ' The trailing Select 1 makes a successful batch return an Integer, which is how success
        ' is told apart from an error message.
        szSqlTemp &= " Select 1 " & vbNewLine
        Dim obj As Object = mdSQLTransEndRet(szSqlTemp, False)
        If TypeOf obj Is Integer Then
            Save = True
        Else
            MsgBox(obj, MsgBoxStyle.Exclamation)
        End If
        mdWait(False)
    End Function
    ''' <summary>
    ''' In picking mode, handles a click on the first tile containing the cursor. Multi-table modes
    ''' toggle the pick; the other-table tile asks for a typed number; in QR mode a tile prints its
    ''' code; otherwise the tile's order id and number become the result and the form closes with
    ''' OK. Each click is logged on a background task.
    ''' </summary>
    Private Sub frmOrder_TableCreate_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        _ptCursor = Cursor.Position
        _ptCursor.Offset(-Me.Left, 0)
        For nAry As Integer = 0 To _TblData.Length - 1
            If _TblData(nAry) IsNot Nothing AndAlso _TblData(nAry)._rectPos.Contains(_ptCursor) AndAlso Not _bCreate Then
                Dim szLogTableNum As String = _TblData(nAry)._szTableNum
                ' The number is copied to a local first, so the background log call captures a
                ' fixed value.
                Task.Run(Sub() clsDBExec.DoDBLog(enumDBLog.LogButtonClicked, $"Table {szLogTableNum}", 0D, "", "", ""))

                ' Only occupied tiles toggle between 1 and 2, and the caller's own table cannot go
                ' back to 1; free tiles ignore the click.
                If _TableSelType = enumTableSelType.TypeMultiTableBill Or _TableSelType = enumTableSelType.TypeMultiTableCash Then
                    If _TblData(nAry)._nSel = 1 Then
                        _TblData(nAry)._nSel = 2
                    ElseIf _TblData(nAry)._nSel = 2 AndAlso _TblData(nAry)._szTableNum <> _szTableNum Then
                        _TblData(nAry)._nSel = 1
                    End If
                    Me.Invalidate(_TblData(nAry)._rectPos)
                ElseIf nAry = GetSpTbl() Then
                    Dim dlg As New dlgOrder_SpTable
                    dlg.StartPosition = FormStartPosition.CenterParent
                    If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' The typed number is trimmed and upper-cased; this branch leaves _nID as
                        ' it was.
                        _szTableNum = dlg._szTblNum.Trim.ToUpper
                        If _bGenQRCodeClicked Then
                            ' QR printing skips an empty number or one starting with TA, and
                            ' refuses numbers containing a comma; the tile with that number
                            ' supplies its order id, or 0 when none matches.
                            If _szTableNum = "" OrElse _szTableNum.StartsWith("TA") Then
                                Exit Sub
                            ElseIf _szTableNum.Contains(",") Then
                                dlgMsgBox.ShowMsg(Me, "Contain Symbol Comma. Cannot Generate QR Code. ", MsgBoxStyle.OkOnly)
                                Return
                            End If
                            Dim nHdrID As Integer = 0
                            For n As Integer = 0 To _TblData.Length - 1
                                If _TblData(n) IsNot Nothing AndAlso _TblData(n)._szTableNum = _szTableNum Then
                                    nHdrID = _TblData(n)._nOdrHdrid
                                    Exit For
                                End If
                            Next

                            ' PerformClick switches QR mode off before printing, so each QR print
                            ' covers a single table.
                            btGenQR.PerformClick()
                            PrintQRCode(_szTableNum, nHdrID)

                        Else
                            If _TableSelType = enumTableSelType.TypeOpenTble Then
                                ' Opening several tables at once, typed as a comma list, is
                                ' refused if any of them already has an order; a single number is
                                ' not checked here.
                                Dim aryTbl As String() = _szTableNum.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                                If aryTbl.Length >= 2 Then
                                    For n As Integer = 0 To aryTbl.Length - 1
                                        For nn As Integer = 0 To _TblData.Length - 1
                                            If _TblData(nn) IsNot Nothing AndAlso _TblData(nn)._szTableNum = aryTbl(n) AndAlso _TblData(nn)._nOdrHdrid <> 0 Then
                                                dlgMsgBox.ShowMsg(Me, "Table already in-used.", MsgBoxStyle.OkOnly)
                                                Exit Sub
                                            End If
                                        Next
                                    Next
                                End If

                                ' With gbChkTableRefNo on, the typed text may be a table
                                ' reference, so unfinished orders matching it as order number or
                                ' reference are read. One match replaces the text with that
                                ' order's number. With several, the text is kept if one matches it
                                ' as an order number ignoring case; otherwise the first reference
                                ' match supplies the order number. No match keeps the text.
                                If gbChkTableRefNo Then
                                    Dim szSql As String = " SELECT odrhdrOrderNo,odrhdrTblRefNo FROM TOdrHdr WHERE odrhdrFinish=0 AND (odrhdrOrderNo='" _
                                        & mdSQLMkStr(_szTableNum) & "' OR odrhdrTblRefNo='" & mdSQLMkStr(_szTableNum) & "'); "
                                    Dim dt As New DataTable
                                    Call mdSQLFillData(szSql, dt, False, Nothing)

                                    If dt.Rows.Count <> 0 Then
                                        If dt.Rows.Count = 1 Then
                                            _szTableNum = dt.Rows(0)("odrhdrOrderNo")
                                        Else
                                            Dim bFound As Boolean = False
                                            For j As Integer = 0 To dt.Rows.Count - 1
                                                If dt.Rows(j)("odrhdrOrderNo").ToString.ToLower = _szTableNum.ToLower Then
                                                    bFound = True
                                                    Exit For
                                                End If
                                            Next
                                            If Not bFound Then
                                                For j As Integer = 0 To dt.Rows.Count - 1
                                                    If dt.Rows(j)("odrhdrTblRefNo").ToString.ToLower = _szTableNum.ToLower Then
                                                        _szTableNum = dt.Rows(j)("odrhdrOrderNo")
                                                        bFound = True
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' An empty number shows as Take Away in the confirmation; answering No
                            ' keeps the form open.
                            If _bPromptMsgOnExit Then
                                If dlgMsgBox.ShowMsg(Me, "Table No : " & If(_szTableNum = "", "Take Away", _szTableNum) & "." & vbNewLine & "Do you wish to continue? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                            End If
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    If _bGenQRCodeClicked Then
                        ' QR mode ignores the take-away tile, whose number is empty, and any
                        ' number starting with TA.
                        If _TblData(nAry)._szTableNum = "" OrElse _TblData(nAry)._szTableNum.StartsWith("TA") Then
                            Exit Sub
                        End If
                        btGenQR.PerformClick()
                        PrintQRCode(_TblData(nAry)._szTableNum, _TblData(nAry)._nOdrHdrid)
                    Else
                        ' A free tile returns an _nID of 0, so the caller gets the table number
                        ' with no order.
                        _nID = _TblData(nAry)._nOdrHdrid
                        _szTableNum = _TblData(nAry)._szTableNum
                        If _bPromptMsgOnExit Then
                            If dlgMsgBox.ShowMsg(Me, "Table No : " & If(_szTableNum = "", "Take Away", _szTableNum) & "." & vbNewLine & "Do you wish to continue? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                        End If
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                    Exit Sub
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Records the slot of the tile under a left press in nDragPos, or -1 when the press misses;
    ''' bMouseDown is set only on a hit. This runs in both modes, but only layout mode moves tiles.
    ''' </summary>
    Private Sub frmOrder_TableCreate_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button <> MouseButtons.Left Then Exit Sub
        _ptCursor = Cursor.Position
        _ptCursor.Offset(-Me.Left, 0)
        nDragPos = -1
        For i As Integer = 0 To _TblData.Length - 1
            If _TblData(i) IsNot Nothing AndAlso _TblData(i)._rectPos.Contains(_ptCursor) Then
                nDragPos = i
                bMouseDown = True
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves the pressed tile by the cursor movement since the last event, and invalidates both its
    ''' old and new rectangles so that no trail is left.
    ''' </summary>
    Private Sub frmOrder_TableCreate_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If Not _bCreate OrElse Not bMouseDown OrElse nDragPos = -1 Then Exit Sub
        Dim ptCursor As Point = Cursor.Position
        ptCursor.Offset(-Me.Left, 0)
        Dim rect As Rectangle = _TblData(nDragPos)._rectPos
        _TblData(nDragPos)._rectPos.Offset(ptCursor - _ptCursor)
        Dim rect1 As Rectangle = _TblData(nDragPos)._rectPos
        _ptCursor = ptCursor
        Me.Invalidate(rect)
        Me.Invalidate(rect1)
    End Sub
    ''' <summary>
    ''' Layout mode snaps the dropped tile's top-left corner to a multiple of 10 toward zero: X 137
    ''' becomes 130, and since Mod keeps the sign, -13 becomes -10. In the single-pick modes,
    ''' releasing over the pressed tile returns before bMouseDown is cleared.
    ''' </summary>
    Private Sub frmOrder_TableCreate_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        If _bCreate Then
            If bMouseDown Then
                Dim rect As Rectangle = _TblData(nDragPos)._rectPos
                _TblData(nDragPos)._rectPos.X = _TblData(nDragPos)._rectPos.X - _TblData(nDragPos)._rectPos.X Mod 10
                _TblData(nDragPos)._rectPos.Y = _TblData(nDragPos)._rectPos.Y - _TblData(nDragPos)._rectPos.Y Mod 10
                Dim rect1 As Rectangle = _TblData(nDragPos)._rectPos
                Me.Invalidate(rect)
                Me.Invalidate(rect1)
            End If
        ElseIf Not (_TableSelType = enumTableSelType.TypeMultiTableBill Or _TableSelType = enumTableSelType.TypeMultiTableCash) Then
            For nAry As Integer = 0 To _TblData.Length - 1
                If _TblData(nAry) IsNot Nothing AndAlso _TblData(nAry)._rectPos.Contains(_ptCursor) AndAlso nDragPos = nAry Then
                    Exit Sub
                End If
            Next
        End If
        bMouseDown = False
    End Sub
    ''' <summary>
    ''' Polls the order list. The timer is stopped during the query and restarted at 3 s afterwards,
    ''' so the first poll comes 5 s after Load and each later one 3 s after the previous finishes.
    ''' </summary>
    Private Sub tmRefresh_Tick(sender As Object, e As EventArgs) Handles tmRefresh.Tick
        Dim ds As New DataSet
        tmRefresh.Stop()
        Select Case GetIfTableDirty(ds)
            ' A structural change rebuilds the tiles and repaints everything, recording the text
            ' rectangles again.
            Case 2
                _bResetRect = True
                Call DispDetail()
                Call DoTable(ds)
                Me.Invalidate()
            ' A minutes-only change rebuilds the tiles the same way but repaints only the
            ' rectangles recorded at the last full paint, since only the time text changed.
            Case 1
                Call DispDetail()
                Call DoTable(ds)
                For n As Integer = 0 To _rcRefrech.Length - 1
                    If Not _rcRefrech(n).IsEmpty Then
                        Me.Invalidate(_rcRefrech(n))
                    End If
                Next
        End Select
        tmRefresh.Interval = 3000
        tmRefresh.Start()
    End Sub
    ''' <summary>
    ''' Sets _bIsLogout and then presses Exit, which runs Save before closing; in layout mode a
    ''' failed save leaves the form open with this timer stopped.
    ''' </summary>
    Private Sub tmLogout_Tick(sender As Object, e As EventArgs) Handles tmLogout.Tick
        tmLogout.Stop()
        _bIsLogout = True
        btExit.PerformClick()
    End Sub
    Private Sub btExit_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btExit.ClickButtonArea
        If Save() Then Me.Close()
    End Sub
    ''' <summary>
    ''' In the multi-table modes, returns every picked tile, including the caller's own table, as
    ''' parallel lists of order ids and table numbers; other modes just close with OK.
    ''' </summary>
    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        If _TableSelType = enumTableSelType.TypeMultiTableBill Or _TableSelType = enumTableSelType.TypeMultiTableCash Then
            _lstSelhdrid = New List(Of Integer)
            _lstSelTblNo = New List(Of String)
            For nAry As Integer = 0 To _TblData.Length - 1
                If _TblData(nAry) IsNot Nothing AndAlso _TblData(nAry)._nSel = 2 Then
                    _lstSelhdrid.Add(_TblData(nAry)._nOdrHdrid)
                    _lstSelTblNo.Add(_TblData(nAry)._szTableNum)
                End If
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only when auto logout is on: message 10 with WParam 0 pauses the logout timer and sets
    ''' _bWinMsg_EnterMenuLoop, and WParam 1 clears that flag and restarts the timer. While not
    ''' paused, each message 33 restarts the countdown. Every message still reaches the base class.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If gnAutoLogoutInterval > 0 Then
            If m.Msg = 10 AndAlso m.WParam = 0 Then
                _bWinMsg_EnterMenuLoop = True
                tmLogout.Stop()
            End If
            If m.Msg = 10 AndAlso m.WParam = 1 Then
                _bWinMsg_EnterMenuLoop = False
                tmLogout.Start()
            End If

            If Not _bWinMsg_EnterMenuLoop Then
                If m.Msg = 33 Then
                    tmLogout.Stop()
                    tmLogout.Start()
                End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Tells the caller through _bIsEOrderList to show the e-order list instead of using a table.
    ''' </summary>
    Private Sub btEOrderList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btEOrderList.ClickButtonArea
        _bIsEOrderList = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads a layout template from XML, accepting only a DataSet named TablePlan. A non-empty
    ''' Image row replaces the picture. A Position table with rows replaces all slots in file order;
    ''' otherwise the tiles stay. Read and format errors are logged and shown.
    ''' </summary>
    Private Sub btLoad_Click(sender As Object, e As EventArgs) Handles btLoad.Click
        Me.pnlTemplete.Visible = False
        Dim openDlg As New OpenFileDialog
        openDlg.Filter = "XML file| *.xml"
        openDlg.Multiselect = False
        openDlg.InitialDirectory = _szTempleteFolder
        If openDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim dsDeserial As DataSet = New DataSet()
                dsDeserial.ReadXml(openDlg.FileName)
                If dsDeserial.DataSetName <> "TablePlan" Then
                    MsgBox("Data Format Incorrect.", MsgBoxStyle.Exclamation)
                    Return
                End If
                If dsDeserial.Tables.Contains("Image") AndAlso dsDeserial.Tables("Image").Rows.Count > 0 AndAlso dsDeserial.Tables("Image").Rows(0)("comImg") <> "" Then
                    _Picture = clsCommon.Base64ToImage(dsDeserial.Tables("Image").Rows(0)("comImg"))
                End If
                If dsDeserial.Tables.Contains("Position") AndAlso dsDeserial.Tables("Position").Rows.Count > 0 Then
                    Dim dtPos = dsDeserial.Tables("Position")
                    For n As Integer = 0 To _TblData.Length - 1
                        _TblData(n) = Nothing
                    Next
                    Dim dr As DataRow
                    For n As Integer = 0 To dtPos.Rows.Count - 1
                        dr = dtPos.Rows(n)
                        _TblData(n) = New clsTableData(dr("tblposid"))
                        _TblData(n)._nType = dr("tblposidType")
                        _TblData(n)._szTableNum = dr("tblposNum")
                        _TblData(n)._nAngle = dr("tblposAngle")
                        _TblData(n)._nTableGrpId = dr("tblgrpid")
                        _TblData(n)._nOdrHdrid = 0
                        _TblData(n)._rectPos = New Rectangle(dr("tblposidX"), dr("tblposidY"), dr("tblposidW"), dr("tblposidH"))
                    Next
                End If
                Me.Invalidate()
            Catch ex As Exception
                clsCommon.LogException("LoadTablePlan.Error : ", ex, "")
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the current layout as a TablePlan DataSet: one Image row holding the picture as
    ''' Base64 JPEG, or empty when there is none, and a Position row per tile other than the two
    ''' special ones. The column names match those read by btLoad_Click and DispDetail, and ids are
    ''' slot index plus one, as in Save.
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Me.pnlTemplete.Visible = False
        Dim saveDlg As New SaveFileDialog
        saveDlg.Filter = "XML file| *.xml"
        saveDlg.InitialDirectory = _szTempleteFolder
        If saveDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim dsSer As DataSet = New DataSet With {.DataSetName = "TablePlan"}
            Dim dtImage As DataTable = New DataTable With {.TableName = "Image"}
            dtImage.Columns.Add("comImg", System.Type.GetType("System.String"))
            Dim drImg As DataRow = dtImage.NewRow()
            If _Picture Is Nothing Then
                drImg("comImg") = ""
            Else
                drImg("comImg") = clsCommon.ImageToBase64(_Picture, Imaging.ImageFormat.Jpeg)
            End If
            dtImage.Rows.Add(drImg)
            dtImage.AcceptChanges()

            Dim dtPos As DataTable = New DataTable With {.TableName = "Position"}
            dtPos.Columns.Add("tblposid", System.Type.GetType("System.Int32"))
            dtPos.Columns.Add("tblposidX", System.Type.GetType("System.Int32"))
            dtPos.Columns.Add("tblposidY", System.Type.GetType("System.Int32"))
            dtPos.Columns.Add("tblposidW", System.Type.GetType("System.Int32"))
            dtPos.Columns.Add("tblposidH", System.Type.GetType("System.Int32"))
            dtPos.Columns.Add("tblposidType", System.Type.GetType("System.Int32"))
            dtPos.Columns.Add("tblposAngle", System.Type.GetType("System.Int32"))
            dtPos.Columns.Add("tblposNum", System.Type.GetType("System.String"))
            dtPos.Columns.Add("tblgrpid", System.Type.GetType("System.Int32"))

            For n As Integer = 0 To _TblData.Length - 1
                If _TblData(n) IsNot Nothing AndAlso _TblData(n)._nID <> 100000 AndAlso _TblData(n)._nID <> 100001 Then
                    Dim drPos As DataRow = dtPos.NewRow()
                    drPos("tblposid") = n + 1
                    drPos("tblposidX") = _TblData(n)._rectPos.X
                    drPos("tblposidY") = _TblData(n)._rectPos.Y
                    drPos("tblposidW") = _TblData(n)._rectPos.Width
                    drPos("tblposidH") = _TblData(n)._rectPos.Height
                    drPos("tblposidType") = _TblData(n)._nType
                    drPos("tblposAngle") = _TblData(n)._nAngle
                    drPos("tblposNum") = _TblData(n)._szTableNum
                    drPos("tblgrpid") = _TblData(n)._nTableGrpId
                    dtPos.Rows.Add(drPos)
                End If
            Next
            dtPos.AcceptChanges()

            dsSer.Tables.Add(dtImage)
            dsSer.Tables.Add(dtPos)
            dsSer.WriteXml(saveDlg.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the plan picture in memory only; it reaches the database when Save writes comImg.
    ''' </summary>
    Private Sub btPlanImage_Click(sender As Object, e As EventArgs) Handles btPlanImage.Click
        Me.pnlTemplete.Visible = False
        Dim openDlg As New OpenFileDialog
        openDlg.Filter = "Image files (*.jpg, *.jpeg, *.png, *.jfif) | *.jpg; *.jpeg; *.png; *.jfif"
        openDlg.Multiselect = False
        If openDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _Picture = Image.FromFile(openDlg.FileName)
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Drops the picture, so a later Save stores NULL in comImg.
    ''' </summary>
    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        Me.pnlTemplete.Visible = False
        _Picture = Nothing
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Opens or closes the template panel just above the button, with their right edges aligned.
    ''' </summary>
    Private Sub btTemplete_ClickButtonArea(sender As Object, e As EventArgs) Handles btTemplete.ClickButtonArea
        Me.pnlTemplete.Top = Me.btTemplete.Top - Me.pnlTemplete.Height - 5
        Me.pnlTemplete.Left = Me.btTemplete.Left - (Me.pnlTemplete.Width - Me.btTemplete.Width)
        Me.pnlTemplete.Visible = Not Me.pnlTemplete.Visible
    End Sub

    ''' <summary>
    ''' Checks for pending e-orders and paints the list button crimson when PendingOrderStatus is
    ''' True and green otherwise, then polls again every 5 s; with no merchant code the timer stays
    ''' stopped.
    ''' </summary>
    Private Sub tmEorder_Tick(sender As Object, e As EventArgs) Handles tmEorder.Tick
        tmEorder.Stop()
        If gszEOderMchtCode <> "" Then
            Dim iBlend As New CButtonLib.cBlendItems
            If clsApiSvc.PendingOrderStatus() Then
                iBlend.iColor = New Color() {Color.Crimson, Color.Crimson, Color.Crimson}
                iBlend.iPoint = New Single() {0.0F, 0.5F, 1.0F}
            Else
                iBlend.iColor = New Color() {Color.FromArgb(0, 128, 0), Color.FromArgb(100, 255, 100)}
                iBlend.iPoint = New Single() {0.0F, 1.0F}
            End If
            btEOrderList.ColorFillBlend = iBlend
            tmEorder.Interval = 5000
            tmEorder.Start()

        End If

    End Sub

    ''' <summary>
    ''' Toggles QR mode and shows it in the button's fill: blue while on, green while off.
    ''' </summary>
    Private Sub btGenQR_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btGenQR.ClickButtonArea
        _bGenQRCodeClicked = Not _bGenQRCodeClicked
        Dim iBlend As New CButtonLib.cBlendItems
        If _bGenQRCodeClicked Then
            iBlend.iColor = New Color() {Color.FromArgb(0, 0, 192), Color.FromArgb(0, 191, 255), Color.Navy}
            iBlend.iPoint = New Single() {0.0F, 0.00308642F, 1.0F}
        Else
            iBlend.iColor = New Color() {Color.FromArgb(0, 128, 0), Color.FromArgb(100, 255, 100)}
            iBlend.iPoint = New Single() {0.0F, 1.0F}
        End If
        btGenQR.ColorFillBlend = iBlend
    End Sub

    ''' <summary>
    ''' Removes # from the number, then asks the API to generate a new code when the table has no
    ''' order (OdrHdrID 0) or to fetch the existing one otherwise. It prints only when that call
    ''' succeeds, passing whether bit value 8 is set in glEorderSetting. Exceptions are logged and
    ''' shown.
    ''' </summary>
    Private Sub PrintQRCode(TableNo As String, OdrHdrID As Integer)
        Try
            Dim bRes As Boolean = False
            Dim szQrcode As String = ""
            TableNo = TableNo.Replace("#", "")
            If OdrHdrID = 0 Then
                bRes = clsApiSvc.GenTableQRCode(TableNo, szQrcode)
            Else
                bRes = clsApiSvc.GetTableQRCode(TableNo, szQrcode)
            End If
            If bRes Then
                dlgEOrder_TblQRCode.PrintQRCode(Me, TableNo, szQrcode, (glEorderSetting And 8L) <> 0)
            End If

        Catch ex As Exception
            clsCommon.LogException("PrintQRCode.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user identify a table by NFC tag; on any result but Cancel, the dialog's order id
    ''' and table number become the result and the form closes with OK.
    ''' </summary>
    Private Sub btNfcTag_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btNfcTag.ClickButtonArea
        Try
            Dim _dlg = New dlgOrder_NfcTag() With {.StartPosition = FormStartPosition.CenterScreen, ._formType = dlgOrder_NfcTag.enumFormType.CheckTable}
            If _dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            _nID = _dlg._nOdrHdrId
            _szTableNum = _dlg._szTableNo
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            clsCommon.LogException("btNfcTag_ClickButtonArea.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class

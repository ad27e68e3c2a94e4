''' <summary>
''' Drives a second, customer-facing screen for a sales order, showing the current item, the order
''' lines, the totals and a rotating set of pictures, with overlays that cover the screen for change
''' due, a split payment or an image-based payment prompt. Load reads its font offset, title,
''' picture folder and slide time from registry values, then sizes the form and every panel from the
''' _Scn2 rectangle, so _Scn2 must be set before the form is shown. The calling code then pushes
''' content through the public Display, Show and Hide methods. When _bIsClone is set, Load copies
''' the order table and labels from the form held in _gfDualScreen, and this form's scrolling and
''' row selection are pushed back to that form's grid.
''' </summary>
Public Class frmDualScreen
    Public _bIsClone As Boolean = False
    Public _bInitGrid As Boolean = False
    ''' <summary>
    ''' Screen area the form fills. Load sets the form bounds to it and derives the item panel, the
    ''' picture box and both rounded overlays from its width and height.
    ''' </summary>
    Public _Scn2 As Rectangle = New Rectangle
    ''' <summary>
    ''' In clone mode Load replaces this with a copy of _gfDualScreen's table, which is bound to
    ''' dgOrder through the columns odrdtlQty, odrdtlDisp and odrdtlLineAmt.
    ''' </summary>
    Public _dtOdrDtl As DataTable = New DataTable("OdrDtl")
    Dim _szPicFolder As String = ""
    ''' <summary>
    ''' Paths of every file in the picture folder, in the order Directory.GetFiles returns them. It
    ''' stays Nothing when no folder is configured, which is why DoPicture tests the folder before
    ''' the array.
    ''' </summary>
    Dim _aszFile() As String
    Dim _nIndex As Integer = 0
    ''' <summary>
    ''' Panel2 height captured at Load, before DisplayItem resizes it. DisplayItem never makes the
    ''' item strip shorter than this.
    ''' </summary>
    Dim _nItemHeight As Integer = 0

    ''' <summary>
    ''' The offset is added to the control's current size, so each call on the same control grows it
    ''' further rather than setting an absolute size. The new font is always measured in points.
    ''' </summary>
    Private Sub SetFont(ctlControl As Control, nFontPoint As Single, Optional style As FontStyle = FontStyle.Regular)
        ctlControl.Font = New Font("Microsoft Sans Serif", ctlControl.Font.Size + nFontPoint, style, GraphicsUnit.Point, CByte(1))
    End Sub
    ''' <summary>
    ''' Same additive sizing as the Control overload, applied to a grid cell style so it reaches
    ''' every cell that inherits the style.
    ''' </summary>
    Private Sub SetFont(ctlControl As DataGridViewCellStyle, nFontPoint As Single, Optional style As FontStyle = FontStyle.Regular)
        ctlControl.Font = New Font("Microsoft Sans Serif", ctlControl.Font.Size + nFontPoint, style, GraphicsUnit.Point, CByte(1))
    End Sub
    Private Sub frmDualScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' DualScnFontPoint is a shared offset added on top of each control's own increment. For
        ' example, a value of 2 turns the +10 title offset into +12.
        Dim dFontSize As Single = CInt(mdRegistry.mdRegGetLocalMachineString("DualScnFontPoint", "0"))

        btClose.Visible = False
        SetFont(Me, dFontSize, FontStyle.Regular)
        SetFont(lbTitle, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbTotalPrice, 24 + 3 + dFontSize, FontStyle.Regular)
        SetFont(lbTotalPrice, 2 + 3 + dFontSize, FontStyle.Regular)
        SetFont(lbHdrTaxFee, 2 + dFontSize, FontStyle.Regular)
        SetFont(dgOrder.DefaultCellStyle, 2 + dFontSize, FontStyle.Regular)
        SetFont(lbItemName, 10 + 6 + dFontSize, FontStyle.Bold)
        SetFont(lbItemPrice, 10 + 6 + dFontSize, FontStyle.Bold)

        SetFont(lbPymChgTender, 20 + 10 + dFontSize, FontStyle.Bold)
        SetFont(lbPymChgAmount, 20 + 10 + dFontSize, FontStyle.Bold)
        SetFont(lbPymChgChange, 20 + 10 + dFontSize, FontStyle.Bold)
        SetFont(lbPym, 20 + 10 + dFontSize, FontStyle.Bold)
        SetFont(lbAmt, 20 + 10 + dFontSize, FontStyle.Bold)
        SetFont(lbChg, 20 + 10 + dFontSize, FontStyle.Bold)
        SetFont(lbMember, 0 + dFontSize, FontStyle.Bold)

        SetFont(lbTotalAmt, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbTotal, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbPymType1, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbPymAmt1, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbPymType2, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbPymAmt2, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbPymType3, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbPymAmt3, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbPymType4, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbBalText, 10 + dFontSize, FontStyle.Regular)
        SetFont(lbBalAmt, 10 + dFontSize, FontStyle.Regular)
        SetFont(pnlMultiPym, 10 + dFontSize, FontStyle.Regular)

        SetFont(lbDuitNowText, 0 + dFontSize, FontStyle.Regular)
        SetFont(lbDuitNowAmount, 20 + 10 + dFontSize, FontStyle.Regular)

        dgOrder.ReadOnly = True
        ' Width and height are taken as Right minus Left and Bottom minus Top, so the form covers
        ' _Scn2 exactly.
        Me.SetBounds(_Scn2.Left, _Scn2.Top, _Scn2.Right - _Scn2.Left, _Scn2.Bottom - _Scn2.Top)

        lbTitle.Text = mdRegistry.mdRegGetLocalMachineString("DualScnTitle", "")
        lbTitle.Top = 5
        ' Centres the title horizontally. With a 1920-pixel form and a 400-pixel title, Left
        ' becomes 760.
        lbTitle.Left = (Me.Width - lbTitle.Width) / 2

        lbMember.Text = ""
        lbMember.Top = 5
        lbMember.Left = 10

        _szPicFolder = mdRegistry.mdRegGetLocalMachineString("DualScnPictureFolder", "")
        ' With no picture folder, the item panel spans the full screen width and the picture box
        ' is hidden behind it.
        If _szPicFolder.Length = 0 Then
            pnlItem.SetBounds(pnlItem.Left, lbTitle.Bottom, _Scn2.Right - _Scn2.Left, Me.Height - lbTitle.Bottom)
            picFly.Visible = False
            picFly.SendToBack()
        Else
            ' Every file in the folder is taken, with no filter on type, and each one is later
            ' assigned to picFly.ImageLocation in turn.
            _aszFile = System.IO.Directory.GetFiles(_szPicFolder)
            ' Splits the width two thirds to the order panel and one third to the pictures. On a
            ' 1920-pixel screen that is 1280 and 640, with picFly starting at pnlItem.Right.
            pnlItem.SetBounds(pnlItem.Left, lbTitle.Bottom, (_Scn2.Right - _Scn2.Left) / 3 * 2, Me.Height - lbTitle.Bottom)
            picFly.SetBounds(pnlItem.Right, lbTitle.Bottom, (_Scn2.Right - _Scn2.Left) / 3, Me.Height - lbTitle.Bottom)
            picFly.Visible = True
            picFly.BringToFront()
        End If

        ' Margins are a tenth of each dimension. On 1920×1080 they are 192 and 108, giving a
        ' 1536×864 rounded overlay and a 1496×824 inner panel inset 20 pixels on every side.
        Dim xMargin As Single = (_Scn2.Right - _Scn2.Left) / 10
        Dim yMargin As Single = (_Scn2.Bottom - _Scn2.Top) / 10

        ctrlRoundPnlPymChg.Visible = False
        ctrlRoundPnlPymChg.SetBounds(xMargin, yMargin, _Scn2.Right - _Scn2.Left - xMargin - xMargin, _Scn2.Bottom - _Scn2.Top - yMargin - yMargin)
        pnlPymChg.SetBounds(20, 20, _Scn2.Right - _Scn2.Left - xMargin - xMargin - 40, _Scn2.Bottom - _Scn2.Top - yMargin - yMargin - 40)
        ' Reparenting places the inner panel inside the rounded one. Hiding ctrlRoundPnlPymChg
        ' therefore also hides its contents, which HidePymChg relies on.
        pnlPymChg.Parent = ctrlRoundPnlPymChg
        ctrlRoundPnlPymChg.BackColorPanel = pnlPymChg.BackColor
        ctrlRoundPnlPymChg.RoundRadius = 80

        ctrlRoundPnlDuitNow.Visible = False
        pnlDuitNow.Parent = ctrlRoundPnlDuitNow
        ctrlRoundPnlDuitNow.SetBounds(xMargin, yMargin, _Scn2.Right - _Scn2.Left - xMargin - xMargin, _Scn2.Bottom - _Scn2.Top - yMargin - yMargin)
        pnlDuitNow.SetBounds(20, 20, _Scn2.Right - _Scn2.Left - xMargin - xMargin - 40, _Scn2.Bottom - _Scn2.Top - yMargin - yMargin - 40)
        ctrlRoundPnlDuitNow.RoundRadius = 80
        ctrlRoundPnlDuitNow.BackColorPanel = pnlDuitNow.BackColor

        '
        '   picFly
        '
        If _szPicFolder <> "" Then tmPicture.Start()
        picFly.SizeMode = PictureBoxSizeMode.Zoom
        ' The default of "3" gives 3000 ms per picture; a zero, blank or non-numeric setting takes
        ' that default, since the timer rejects Interval 0.
        Dim nInterval = 1000 * mdVal(mdRegistry.mdRegGetLocalMachineString("DualScnPictureTime", "3"))
        tmPicture.Interval = If(nInterval < 1, 3000, nInterval)
        ' Shows the first picture immediately rather than waiting one full interval.
        DoPicture()

        ' Must run after the fonts are applied and before any DisplayItem call, because
        ' DisplayItem compares the label height against this value.
        _nItemHeight = Panel2.Height

        lbItemName.Text = ""
        lbItemPrice.Text = ""
        lbHdrTaxFee.Text = ""
        lbTotalPrice.Text = ""

        ' Clone setup builds its own grid columns and copies the current state from _gfDualScreen.
        ' The result mirrors the other screen as it stood at Load.
        If _bIsClone Then
            Dim dNow As DateTime = Now
            btClose.Visible = True
            btClose.Top = 5
            btClose.Left = Me.Width - btClose.Width - 5
            btClose.BringToFront()

            ' DataTable.Copy duplicates the structure and rows, so lines added to the other form's
            ' table afterwards do not appear here.
            _dtOdrDtl = _gfDualScreen._dtOdrDtl.Copy
            InitListStyle_Order(dgOrder)
            dgOrder.ReadOnly = True
            ' With automatic generation off, only the three columns added below are shown,
            ' whatever other columns the copied table holds.
            dgOrder.AutoGenerateColumns = False
            dgOrder.Columns.Add("odrdtlQty", "Qty")
            dgOrder.Columns.Add("odrdtlDisp", "Disp")
            dgOrder.Columns.Add("odrdtlLineAmt", "LineAmt")

            dgOrder.Columns("odrdtlQty").DataPropertyName = "odrdtlQty"
            dgOrder.Columns("odrdtlQty").MinimumWidth = 25
            dgOrder.Columns("odrdtlQty").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Quantities show up to four decimals with no trailing zeros. For example, 2.5 shows
            ' as 2.5 and 3 as 3.
            dgOrder.Columns("odrdtlQty").DefaultCellStyle.Format = "##0.####"
            dgOrder.Columns("odrdtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            dgOrder.Columns("odrdtlDisp").DataPropertyName = "odrdtlDisp"
            dgOrder.Columns("odrdtlDisp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            dgOrder.Columns("odrdtlLineAmt").DataPropertyName = "odrdtlLineAmt"
            dgOrder.Columns("odrdtlLineAmt").MinimumWidth = 50
            dgOrder.Columns("odrdtlLineAmt").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Line amounts always show two decimals with grouping. For example, 1234.5 shows as
            ' 1,234.50 and a negative amount takes a leading minus.
            dgOrder.Columns("odrdtlLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
            dgOrder.Columns("odrdtlLineAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            dgOrder.DataSource = _dtOdrDtl

            ' The price is parsed back from the other form's label text through mdVal. A blank
            ' label therefore reaches DisplayItem as 0 and stays blank.
            DisplayItem(_gfDualScreen.lbItemName.Text, mdVal(_gfDualScreen.lbItemPrice.Text))
            DisplayTotal(_gfDualScreen.lbTotalPrice.Text, _gfDualScreen.lbHdrTaxFee.Text, _gfDualScreen.lbMember.Text)
        End If
    End Sub
    ''' <summary>
    ''' Applies the shared order-list look: read-only, single full-row selection, no row or column
    ''' headers, wrapped text, and rows auto-sized from a 50-pixel minimum.
    ''' </summary>
    Private Sub InitListStyle_Order(dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True

        dgLV.RowTemplate.MinimumHeight = 50

        ' disable column header
        dgLV.ColumnHeadersVisible = False
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        ' The two retail start-up types get an order-list font five points larger than
        ' gnOrderListFontSize. Every other type uses the size as configured.
        If gStartUpType = enumStartUpType.POS_RetailBarcode OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory Then
            dgLV.Font = New Font(gszFontName, (gnOrderListFontSize + 5), FontStyle.Regular, GraphicsUnit.Point)
        Else
            dgLV.Font = New Font(gszFontName, gnOrderListFontSize, FontStyle.Regular, GraphicsUnit.Point)
        End If
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.Single
    End Sub

    ''' <summary>
    ''' Stopping the timer before loading the next picture and restarting it afterwards makes each
    ''' interval count from the moment a picture was set.
    ''' </summary>
    Private Sub tmPicture_Tick(sender As Object, e As EventArgs) Handles tmPicture.Tick
        tmPicture.Stop()
        DoPicture()
        tmPicture.Start()
    End Sub
    ''' <summary>
    ''' Advances the slideshow by one file and wraps the index. With three files the order is 0, 1,
    ''' 2, 0 and so on.
    ''' </summary>
    Private Sub DoPicture()
        If _szPicFolder = "" Then Exit Sub
        If _aszFile.Length = 0 Then Exit Sub
        picFly.ImageLocation = _aszFile(_nIndex)
        _nIndex += 1
        If _nIndex >= _aszFile.Length Then _nIndex = 0
    End Sub

    ''' <summary>
    ''' Any change-due overlay is hidden first, so showing a new item always returns the screen to
    ''' the order view. A price of zero leaves the price label blank.
    ''' </summary>
    Public Sub DisplayItem(ItemName As String, ItemPrice As Decimal)
        HidePymChg()
        If ItemPrice = 0 Then
            lbItemPrice.Text = ""
        Else
            lbItemPrice.Text = ItemPrice.ToString(gszCurrencyFormat)
        End If
        lbItemName.Text = ItemName
        ' The strip height is the larger of the Load height and the name label height plus 6. With
        ' a Load height of 80 and a 90-pixel label, it becomes 96.
        If _nItemHeight > lbItemName.Height + 6 Then
            Panel2.Height = _nItemHeight
        Else
            Panel2.Height = lbItemName.Height + 6
        End If

        ' The grid fills the space between the item strip and Panel1, with a 6-pixel gap above and
        ' 3 below. It is recomputed here because the strip height can change.
        dgOrder.Top = Panel2.Bottom + 6
        dgOrder.Height = Panel1.Top - dgOrder.Top - 3

        lbItemPrice.Top = (Panel2.Height - lbItemPrice.Height) / 2
        ' The price is right-aligned in the strip and brought to the front, so a long item name
        ' runs underneath it instead of covering it.
        lbItemPrice.Left = Panel2.Width - lbItemPrice.Width
        lbItemPrice.BringToFront()

        lbItemName.Top = (Panel2.Height - lbItemName.Height) / 2
        lbItemName.Left = 0
        Me.Refresh()
    End Sub

    Public Sub ClearItem()
        lbItemName.Text = ""
        lbItemPrice.Text = ""
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Right-aligns the total in Panel1, places lbTotalRM 10 pixels to its left, and then limits
    ''' the tax-and-fee label to the space left of lbTotalRM.
    ''' </summary>
    Public Sub DisplayTotal(TotalPrice As String, HdrTaxFee As String, CustName As String)
        lbTotalPrice.Text = TotalPrice
        lbTotalPrice.Left = Panel1.Width - lbTotalPrice.Width
        lbTotalPrice.Top = (Panel1.Height - lbTotalPrice.Height) / 2
        lbTotalRM.Left = lbTotalPrice.Left - lbTotalRM.Width - 10
        lbTotalRM.Top = lbTotalPrice.Top

        lbHdrTaxFee.Text = HdrTaxFee
        ' This works out to lbTotalRM.Left minus 15. If lbTotalRM starts at 600, the tax label is
        ' 585 pixels wide.
        lbHdrTaxFee.Width = Panel1.Width - (Panel1.Width - lbTotalRM.Left + 15)

        ' A customer named "cash" in any letter case, with surrounding spaces ignored, is treated
        ' as having no member, so no member line is shown.
        If CustName.ToLower.Trim = "cash" Then CustName = ""

        lbMember.Text = CustName
        ' Without a member line the item panel starts right under the title. With one, the member
        ' label sits under the title and the item panel moves below it, taking the remaining
        ' height.
        If CustName = "" Then
            lbMember.Top = 0
            pnlItem.Top = lbTitle.Bottom
            pnlItem.Height = Me.Height - lbTitle.Bottom
        Else
            lbMember.Top = lbTitle.Bottom
            pnlItem.Top = lbMember.Bottom
            pnlItem.Height = Me.Height - lbMember.Bottom
        End If

        dgOrder.AutoResizeColumns()
        Me.Refresh()
    End Sub
    Public Sub ClearTotal()
        lbHdrTaxFee.Text = ""
        lbTotalPrice.Text = ""
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The three amounts are spaced using a seventh of the free height as a margin. On an 824-pixel
    ''' panel with 100-pixel labels the margin is 75, giving tops of 150, 325 and 575, with the
    ''' divider at 500.
    ''' </summary>
    Public Sub ShowPymChg(decTenderAmt As Decimal, decTotalAmt As Decimal, decChangeAmt As Decimal)
        pnlMultiPym.Visible = False
        pnlMultiPym.SendToBack()

        lbPym.Text = decTenderAmt.ToString(gszCurrencyFormat)
        lbAmt.Text = decTotalAmt.ToString(gszCurrencyFormat)
        lbChg.Text = decChangeAmt.ToString(gszCurrencyFormat)

        Dim yMargin As Integer = (pnlPymChg.Height - lbPym.Height * 3) / 7
        lbPym.Location = New System.Drawing.Point(pnlPymChg.Width - 30 - lbPym.Width, yMargin * 2)
        lbAmt.Location = New System.Drawing.Point(pnlPymChg.Width - 30 - lbAmt.Width, lbPym.Height + lbPym.Top + yMargin)
        linePymChg.StartPoint = New System.Drawing.Point(10, lbAmt.Height + lbAmt.Top + yMargin)
        linePymChg.EndPoint = New System.Drawing.Point(pnlPymChg.Width - 10, lbAmt.Height + lbAmt.Top + yMargin)
        lbChg.Location = New System.Drawing.Point(pnlPymChg.Width - 30 - lbChg.Width, lbAmt.Height + lbAmt.Top + yMargin * 2)

        Dim nWidth As Integer = lbPym.Left - 30
        ' This simplifies to lbPymChgTender.Width plus 30, so all three captions share the right
        ' edge set by the tender caption. For a 200-pixel caption that edge is at 230.
        Dim nLeftBegin As Integer = nWidth - (nWidth - lbPymChgTender.Width) + 30
        lbPymChgTender.Location = New System.Drawing.Point(nLeftBegin - lbPymChgTender.Width, lbPym.Top)
        lbPymChgAmount.Location = New System.Drawing.Point(nLeftBegin - lbPymChgAmount.Width, lbAmt.Top)
        lbPymChgChange.Location = New System.Drawing.Point(nLeftBegin - lbPymChgChange.Width, lbChg.Top)

        ctrlRoundPnlPymChg.Visible = True
        pnlPymChg.Visible = True
        ctrlRoundPnlPymChg.BringToFront()
        pnlPymChg.BringToFront()
    End Sub
    ''' <summary>
    ''' Acts only while pnlPymChg is showing. It also clears the item labels and hides the
    ''' split-payment panel, resetting the screen after a sale.
    ''' </summary>
    Public Sub HidePymChg()
        If pnlPymChg.Visible Then
            ClearItem()
            lbPym.Text = ""
            lbAmt.Text = ""
            lbChg.Text = ""
            pnlMultiPym.Visible = False
            pnlMultiPym.SendToBack()
            ctrlRoundPnlPymChg.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows the payment image with the company name and amount, and blanks any countdown text left
    ''' from an earlier prompt. ShowTimeOut then updates that text.
    ''' </summary>
    Public Sub ShowDuitNow(decTotalAmt As Decimal, image As Image)
        picDuitNow.Image = image
        ctrlRoundPnlDuitNow.Visible = True
        pnlDuitNow.Visible = True
        ctrlRoundPnlDuitNow.BringToFront()
        pnlDuitNow.BringToFront()

        lbDuitNowText.Text = clsCommon.GetCompName()
        lbDuitNowAmount.Text = decTotalAmt.ToString(gszCurrencyFormat)
        lbTimeOut.Text = ""
    End Sub
    Public Sub HideDuitNow()
        ctrlRoundPnlDuitNow.Visible = False
        ' Only the reference is dropped here. The Image object itself stays with the caller.
        picDuitNow.Image = Nothing
    End Sub

    Public Sub ShowTimeOut(szTimeOut As String)
        lbTimeOut.Visible = True
        lbTimeOut.Text = szTimeOut
    End Sub

    ''' <summary>
    ''' There are only four payment rows. Rows one to three each get their own label pair, and the
    ''' fourth slot shows the fourth row alone, or "Others:" with the sum of row four onward. Both
    ''' trnpymAmt and TypeString columns must be present.
    ''' </summary>
    Public Sub ShowMultiPayment(decTotalAmt As Decimal, dtPym As DataTable)
        If dtPym Is Nothing Then
            HideMultiPym()
            Exit Sub
        End If

        If dtPym.Rows.Count = 0 Then
            HideMultiPym()
            Exit Sub
        End If

        ctrlRoundPnlPymChg.Visible = False

        lbPymType1.Visible = False
        lbPymType2.Visible = False
        lbPymType3.Visible = False
        lbPymType4.Visible = False

        lbPymAmt1.Visible = False
        lbPymAmt2.Visible = False
        lbPymAmt3.Visible = False
        lbPymAmt4.Visible = False

        lbTotalAmt.Text = decTotalAmt.ToString(gszCurrencyFormat)

        Dim nCount As Integer = 0
        Dim decTotalTender As Decimal = 0
        For nRow As Integer = 0 To dtPym.Rows.Count - 1
            If nRow = 0 Then
                nCount += 1
                decTotalTender += dtPym.Rows(nRow)("trnpymAmt")

                lbPymType1.Visible = True
                lbPymType1.Text = dtPym.Rows(nRow)("TypeString") & ":"

                lbPymAmt1.Visible = True
                lbPymAmt1.Text = CDec(dtPym.Rows(nRow)("trnpymAmt")).ToString(gszCurrencyFormat)
            ElseIf nRow = 1 Then
                nCount += 1
                decTotalTender += dtPym.Rows(nRow)("trnpymAmt")

                lbPymType2.Visible = True
                lbPymType2.Text = dtPym.Rows(nRow)("TypeString") & ":"

                lbPymAmt2.Visible = True
                lbPymAmt2.Text = CDec(dtPym.Rows(nRow)("trnpymAmt")).ToString(gszCurrencyFormat)
            ElseIf nRow = 2 Then
                nCount += 1
                decTotalTender += dtPym.Rows(nRow)("trnpymAmt")

                lbPymType3.Visible = True
                lbPymType3.Text = dtPym.Rows(nRow)("TypeString") & ":"

                lbPymAmt3.Visible = True
                lbPymAmt3.Text = CDec(dtPym.Rows(nRow)("trnpymAmt")).ToString(gszCurrencyFormat)
            Else
                ' A single count is added for the fourth slot, because that branch either ends the
                ' loop on the last row or folds the rest together and exits.
                nCount += 1
                If nRow = dtPym.Rows.Count - 1 Then
                    decTotalTender += dtPym.Rows(nRow)("trnpymAmt")

                    lbPymType4.Visible = True
                    lbPymType4.Text = dtPym.Rows(nRow)("TypeString") & ":"

                    lbPymAmt4.Visible = True
                    lbPymAmt4.Text = CDec(dtPym.Rows(nRow)("trnpymAmt")).ToString(gszCurrencyFormat)
                Else
                    ' For example, payments of 10, 20, 30, 5 and 5 fill three slots, then show
                    ' "Others:" with 10 in the fourth. That gives nCount 4 and a total tender of
                    ' 70.
                    Dim decAmt As Decimal = 0
                    For nSub As Integer = nRow To dtPym.Rows.Count - 1
                        decAmt += dtPym.Rows(nSub)("trnpymAmt")
                    Next

                    decTotalTender += decAmt

                    lbPymType4.Visible = True
                    lbPymType4.Text = "Others:"

                    lbPymAmt4.Visible = True
                    lbPymAmt4.Text = decAmt.ToString(gszCurrencyFormat)
                    Exit For
                End If
            End If
        Next
        ' The balance is the total minus everything tendered, including the folded rows. With a
        ' total of 100 and tender of 70 it shows 30, and overpayment gives a negative figure.
        lbBalAmt.Text = (decTotalAmt - decTotalTender).ToString(gszCurrencyFormat)

        ' The panel is half the form's width and is centred. Its height allows one row each for
        ' the total, the payments and the balance, plus padding. With 40-pixel labels and two
        ' payments it is 60 × 4 + 60 = 300.
        Dim nHeight As Integer = (lbTotal.Height + 20) * (nCount + 2) + 60
        Dim nWidth As Integer = Me.Width / 2
        pnlMultiPym.Height = nHeight
        pnlMultiPym.Width = nWidth
        pnlMultiPym.Top = (Me.Height - nHeight) / 2
        pnlMultiPym.Left = (Me.Width - nWidth) / 2

        Dim yMargin As Integer = (pnlMultiPym.Height - lbTotal.Height * (nCount + 2)) / 7
        Dim nRowTop As Integer = 30
        Dim nRowLeft As Integer = 30

        lbTotal.Location = New System.Drawing.Point(nRowLeft, nRowTop)
        lbTotalAmt.Location = New System.Drawing.Point(pnlMultiPym.Width - 30 - lbTotalAmt.Width, nRowTop)
        ' Each row moves down by its label height plus 10 pixels. The payment loop below repeats
        ' this for exactly nCount rows, matching the slots filled above.
        nRowTop = nRowTop + (lbTotal.Height + 10)
        For nRow As Integer = 1 To nCount
            If nRow = 1 Then
                lbPymType1.Location = New System.Drawing.Point(nRowLeft, nRowTop)
                lbPymAmt1.Location = New System.Drawing.Point(pnlMultiPym.Width - 30 - lbPymAmt1.Width, nRowTop)
                nRowTop = nRowTop + (lbPymType1.Height + 10)
            ElseIf nRow = 2 Then
                lbPymType2.Location = New System.Drawing.Point(nRowLeft, nRowTop)
                lbPymAmt2.Location = New System.Drawing.Point(pnlMultiPym.Width - 30 - lbPymAmt2.Width, nRowTop)
                nRowTop = nRowTop + (lbPymType2.Height + 10)
            ElseIf nRow = 3 Then
                lbPymType3.Location = New System.Drawing.Point(nRowLeft, nRowTop)
                lbPymAmt3.Location = New System.Drawing.Point(pnlMultiPym.Width - 30 - lbPymAmt3.Width, nRowTop)
                nRowTop = nRowTop + (lbPymType3.Height + 10)
            Else
                lbPymType4.Location = New System.Drawing.Point(nRowLeft, nRowTop)
                lbPymAmt4.Location = New System.Drawing.Point(pnlMultiPym.Width - 30 - lbPymAmt4.Width, nRowTop)
                nRowTop = nRowTop + (lbPymType4.Height + 10)
            End If
        Next
        ' The divider is drawn under the last payment row, and the balance is placed 20 pixels
        ' below it.
        lineMultiPym.StartPoint = New System.Drawing.Point(10, nRowTop)
        lineMultiPym.EndPoint = New System.Drawing.Point(pnlMultiPym.Width - 10, nRowTop)
        nRowTop = nRowTop + 20

        lbBalText.Location = New System.Drawing.Point(nRowLeft, nRowTop)
        lbBalAmt.Location = New System.Drawing.Point(pnlMultiPym.Width - 30 - lbBalAmt.Width, nRowTop)
        nRowTop = nRowTop + (lbBalText.Height + 10)

        pnlMultiPym.Visible = True
        pnlMultiPym.BringToFront()
    End Sub
    ''' <summary>
    ''' Also hides the change-due inner panel, so a single call clears both payment overlays. It
    ''' does nothing when the split-payment panel is already hidden.
    ''' </summary>
    Public Sub HideMultiPym()
        If pnlMultiPym.Visible Then
            pnlMultiPym.Visible = False
            pnlMultiPym.SendToBack()
            pnlPymChg.Visible = False
            pnlPymChg.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Each time rows are added, the grid scrolls to the newest line and selects it, so the latest
    ''' order line stays in view.
    ''' </summary>
    Private Sub dgOrder_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgOrder.RowsAdded
        If dgOrder.RowCount = 0 Then Exit Sub
        dgOrder.FirstDisplayedScrollingRowIndex = dgOrder.RowCount - 1
        dgOrder.Rows(dgOrder.RowCount - 1).Selected = True
        dgOrder.Refresh()
    End Sub

    Private Sub dgOrder_Scroll(sender As Object, e As ScrollEventArgs) Handles dgOrder.Scroll
        ' Only a clone pushes its scroll position to the other form's grid. The original form does
        ' not mirror anything back.
        If Not _bIsClone Then Exit Sub
        _gfDualScreen.dgOrder.FirstDisplayedScrollingRowIndex = dgOrder.FirstDisplayedScrollingRowIndex
    End Sub

    ''' <summary>
    ''' The same row index is selected in the main form's grid, when that row exists there.
    ''' </summary>
    Private Sub dgOrder_SelectionChanged(sender As Object, e As EventArgs) Handles dgOrder.SelectionChanged
        If Not _bIsClone Then Exit Sub
        If dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If dgOrder.SelectedRows.Item(0).Index >= _gfDualScreen.dgOrder.RowCount Then Exit Sub
        _gfDualScreen.dgOrder.Rows(dgOrder.SelectedRows.Item(0).Index).Selected = True
    End Sub

    ''' <summary>
    ''' The close button is shown only in clone mode.
    ''' </summary>
    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.Close()
    End Sub
End Class

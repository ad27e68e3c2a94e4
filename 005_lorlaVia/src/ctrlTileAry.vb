'20231013

Imports DevExpress.Utils
Imports DevExpress.XtraEditors

''' <summary>
''' Shows the button records held in _cParentBtItm as a grid of DevExpress tiles, and for the
''' category strip also resizes the parent form's category and item tile controls. ArrangeBtn works
''' out the tile size from the panel width and the configured column count, then rebuilds every tile
''' from the records: it sets colours and an image and wires the click to the parent form's handler.
''' Bitmaps read from disk are kept in _lstLoadedImg, so that Clear and the next rebuild can dispose
''' them. _objParent must be set before ArrangeBtn runs, because both the layout and the click
''' wiring depend on its type. ResizeBtn runs only the sizing part.
''' </summary>
Public Class ctrlTileAry
    Public _objParent As Windows.Forms.Form  '20241129
    Public _cParentBtItm As New clsParentBtItm
    Public _nPriceType As Integer = 0

    Dim _nScrollBarWidth As Integer = 3
    Dim _bHasRearrange As Boolean = False
    Dim _nPreWidth As Integer = 0
    ''' <summary>
    ''' Holds only the bitmaps that LoadImage creates. Images supplied through a record's _imgButton
    ''' are never added, so this control never disposes them.
    ''' </summary>
    Dim _lstLoadedImg As New List(Of Image)

    Public Property ctlBackColor() As Color
        Get
            Return Me.BackColor
        End Get
        Set(ByVal value As Color)
            Me.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the tile panel up once: no drag, drop, checking or arrival animation, vertical
    ''' orientation, top-left alignment and 3-pixel gaps between tiles.
    ''' </summary>
    Private Sub ctrlTileAry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pnlItem.AllowDrag = False
        pnlItem.AllowDrop = False
        pnlItem.ScrollMode = CType(3, TileControlScrollMode)
        pnlItem.IndentBetweenItems = 3
        pnlItem.ItemCheckMode = TileItemCheckMode.None
        pnlItem.AnimateArrival = False
        pnlItem.LayoutMode = TileControlLayoutMode.Default
        pnlItem.Orientation = Orientation.Vertical
        pnlItem.HorizontalContentAlignment = HorzAlignment.Near
        pnlItem.VerticalContentAlignment = VertAlignment.Top
        pnlItem.ColumnCount = 0
        pnlItem.ItemPadding = New Padding(8)
        pnlItem.Padding = New Padding(3)
    End Sub

    ''' <summary>
    ''' Tiles are removed before their bitmaps are disposed, so no tile is left showing a disposed
    ''' image. Emptying _cParentBtItm makes any later ArrangeBtn exit at once until records are
    ''' added again.
    ''' </summary>
    Public Sub Clear()
        tileItem.Items.Clear()
        DisposeLoadedImages()
        _cParentBtItm.Clear()
    End Sub

    Public Sub ArrangeBtn(ByVal nBtnType As enumBtnType, Optional ByVal bResize As Boolean = False)
        ' With no records, neither the sizes nor the existing tiles are changed.
        If _cParentBtItm._lstBtItm.Count = 0 Then Exit Sub         '20240110
        Try
            Dim cTgtParentBtItm As clsParentBtItm = _cParentBtItm
            Dim nItmFontSize As Integer = gnMenuFontSize
            Dim nColNum As Integer = 0
            Dim nRowNum As Integer = gnMenuCatRowNum
            Dim nBtnSize As Integer = 0

            If nBtnType = enumBtnType.Cat Then
                nColNum = gnMenuCatColNum
            Else
                nColNum = gnMenuMnColNum
            End If

            ' Example: a panel width of 606 with 4 columns and an indent of 3 gives (600 / 4) - 6
            ' = 144, so ItemSize becomes 72. A Wide tile spans two of these units, so a row holds
            ' nColNum tiles. The 6 subtracted matches the panel's 3-pixel padding on each side.
            nBtnSize = Int((pnlItem.Width - 6) / nColNum - (2 * pnlItem.IndentBetweenItems))
            pnlItem.ItemSize = Int(nBtnSize / 2)   '20240520

            ' The category strip is fitted to its rows only in UI mode 1, and only when categories
            ' are not swapped. The item tiles then take the rest of pnlTileCatMn below the strip.
            If Not gbCatItmSwap AndAlso nBtnType = enumBtnType.Cat AndAlso gnMenuUIMode = 1 Then
                Dim nPnlCatHeight As Integer
                ' With no fixed row count, the row count is the record count divided by the
                ' columns, rounded up. Example: 10 records in 4 columns leave a remainder of 2,
                ' (10 - 2) / 4 = 2, plus one row for the remainder gives 3, so the height is 3 ×
                ' ItemSize + 3 × 2 × indent.
                If nRowNum = 0 Then
                    Dim nRem As Integer = (cTgtParentBtItm._lstBtItm.Count Mod nColNum)
                    Dim nRowCnt As Integer = (cTgtParentBtItm._lstBtItm.Count - nRem) / nColNum
                    If nRem > 0 Then nRowCnt += 1
                    nPnlCatHeight = nRowCnt * pnlItem.ItemSize + nRowCnt * 2 * pnlItem.IndentBetweenItems   '20240531
                Else
                    ' A fixed row count also adds 6 pixels, matching the panel's top and bottom
                    ' padding.
                    nPnlCatHeight = nRowNum * pnlItem.ItemSize + 6 + nRowNum * 2 * pnlItem.IndentBetweenItems    '20241107
                End If

                ' The parent is identified by its full type name as a string. Any parent other
                ' than frmOrder_Main_1 is cast to frmMainRetailTouch here.
                If _objParent.GetType.ToString.Equals("lorlaVia.frmOrder_Main_1") = True Then
                    CType(_objParent, frmOrder_Main_1).ctlTileAryCat.Height = nPnlCatHeight   '20240507
                    CType(_objParent, frmOrder_Main_1).ctlTileAryItm.Top = CType(_objParent, frmOrder_Main_1).ctlTileAryCat.Bottom
                    CType(_objParent, frmOrder_Main_1).ctlTileAryItm.Height = CType(_objParent, frmOrder_Main_1).pnlTileCatMn.Height - CType(_objParent, frmOrder_Main_1).ctlTileAryItm.Top
                Else
                    CType(_objParent, frmMainRetailTouch).ctlTileAryCat.Height = nPnlCatHeight   '20240507
                    CType(_objParent, frmMainRetailTouch).ctlTileAryItm.Top = CType(_objParent, frmMainRetailTouch).ctlTileAryCat.Bottom
                    CType(_objParent, frmMainRetailTouch).ctlTileAryItm.Height = CType(_objParent, frmMainRetailTouch).pnlTileCatMn.Height - CType(_objParent, frmMainRetailTouch).ctlTileAryItm.Top
                End If
            End If

            '20240114
            If bResize Then
                ' A resize stops after sizing, so the existing tiles, their handlers and their
                ' loaded images stay as they are.
                Exit Sub
            End If
            ' The old bitmaps are disposed before the loop loads new ones, so _lstLoadedImg holds
            ' only this pass's images.
            tileItem.Items.Clear()
            DisposeLoadedImages()
            For nInx As Integer = 0 To cTgtParentBtItm._lstBtItm.Count - 1
                ' A stored "&&" is shown as a single "&". Each tile keeps its record in Tag.
                Dim aaa As New TileItem With {.Text = cTgtParentBtItm._lstBtItm(nInx)._szText.Replace("&&", "&"), .TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter, .ItemSize = TileItemSize.Wide, .Tag = cTgtParentBtItm._lstBtItm(nInx)}    '20240604

                aaa.AppearanceItem.Normal.Font = New Drawing.Font(gszFontName, CSng(nItmFontSize), FontStyle.Bold)   '20240123
                ' A stored colour of 0 counts as unset and gives white text; any other value is
                ' read as ARGB.
                If cTgtParentBtItm._lstBtItm(nInx)._nForeColor <> 0 Then
                    aaa.AppearanceItem.Normal.ForeColor = System.Drawing.Color.FromArgb(cTgtParentBtItm._lstBtItm(nInx)._nForeColor)
                Else
                    aaa.AppearanceItem.Normal.ForeColor = Color.White
                End If
                ' The flag bits are checked before _nBackColor, so back and skip buttons always
                ' get SlateBlue, whatever colour they have stored.
                If (cTgtParentBtItm._lstBtItm(nInx)._nBtnBit And enumBtnBit.BitBack) Then
                    aaa.AppearanceItem.Normal.BackColor = Color.SlateBlue
                ElseIf (cTgtParentBtItm._lstBtItm(nInx)._nBtnBit And enumBtnBit.BitSkip) Then
                    aaa.AppearanceItem.Normal.BackColor = Color.SlateBlue
                ElseIf cTgtParentBtItm._lstBtItm(nInx)._nBackColor <> 0 Then
                    aaa.AppearanceItem.Normal.BackColor = System.Drawing.Color.FromArgb(cTgtParentBtItm._lstBtItm(nInx)._nBackColor)
                Else
                    aaa.AppearanceItem.Normal.BackColor = Color.DarkSlateGray
                End If

                ' A supplied image is used as it is. Otherwise LoadImage looks for a file named
                ' after the tile text. Either way, a found image moves the caption to the bottom.
                If cTgtParentBtItm._lstBtItm(nInx)._imgButton IsNot Nothing Then
                    aaa.BackgroundImage = cTgtParentBtItm._lstBtItm(nInx)._imgButton
                    aaa.BackgroundImageScaleMode = CType(5, TileItemImageScaleMode)
                    aaa.BackgroundImageAlignment = TileItemContentAlignment.MiddleCenter
                    aaa.TextAlignment = TileItemContentAlignment.BottomCenter    '20240609
                Else
                    LoadImage(aaa, cTgtParentBtItm._lstBtItm(nInx)._nType)   '20240216
                End If

                ' Category tiles call the parent's MnCatClick and other tiles call MnItmClick. For
                ' a parent that is neither main form, item tiles are cast to dlgOrder_Prop, while
                ' category tiles get only the logging handler. Each tile gets
                ' ButtonEx.LogButtonClick after its parent handler.
                If cTgtParentBtItm._lstBtItm(nInx)._nType = enumBtnType.Cat Then
                    Select Case _objParent.GetType.ToString
                        Case "lorlaVia.frmOrder_Main_1"
                            AddHandler aaa.ItemClick, AddressOf CType(_objParent, frmOrder_Main_1).MnCatClick     '20231219
                        Case "lorlaVia.frmMainRetailTouch"
                            AddHandler aaa.ItemClick, AddressOf CType(_objParent, frmMainRetailTouch).MnCatClick    '20240119
                    End Select
                    AddHandler aaa.ItemClick, AddressOf ButtonEx.LogButtonClick
                Else

                    Select Case _objParent.GetType.ToString
                        Case "lorlaVia.frmOrder_Main_1"
                            AddHandler aaa.ItemClick, AddressOf CType(_objParent, frmOrder_Main_1).MnItmClick     '20231219
                        Case "lorlaVia.frmMainRetailTouch"
                            AddHandler aaa.ItemClick, AddressOf CType(_objParent, frmMainRetailTouch).MnItmClick    '20240119
                        Case Else
                            AddHandler aaa.ItemClick, AddressOf CType(_objParent, dlgOrder_Prop).MnItmClick    '20241206
                    End Select
                    AddHandler aaa.ItemClick, AddressOf ButtonEx.LogButtonClick
                End If

                ' The record keeps a reference to the tile built for it.
                cTgtParentBtItm._lstBtItm(nInx)._btBtn = aaa

                tileItem.Items.Add(aaa)
            Next

        Catch ex As Exception
            clsCommon.LogException("ctrlTileAry.ArrangeBtn.Error : ", ex, "")
            MsgBox("ctrlTileAry.ArrangeBtn.Error : " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the tile size and the category strip height after a width change, without
    ''' rebuilding the tiles.
    ''' </summary>
    Public Sub ResizeBtn(ByVal nBtnType As enumBtnType)
        ArrangeBtn(nBtnType, True)
    End Sub

    Private Sub DisposeLoadedImages()
        ' Tiles must already be cleared, since any tile still using one of these bitmaps would
        ' then show a disposed image.
        For Each img As Image In _lstLoadedImg
            img.Dispose()
        Next
        _lstLoadedImg.Clear()
    End Sub

    ''' <summary>
    ''' Looks under the common app-data path, in the "cat" folder for categories or the "sml" folder
    ''' for menu items. Any other button type gets no image. Errors are logged but not shown, so a
    ''' bad file only leaves that tile plain.
    ''' </summary>
    Private Sub LoadImage(ByVal bt As TileItem, ByVal nType As enumBtnType)
        Try
            Dim bExist As Boolean = False
            Dim szImgFolder As String = clsShare.GetCommonAppDataPath()
            Dim szPicPath As String = ""
            Dim szType As String
            If nType = enumBtnType.Cat Then
                szType = "cat"
            ElseIf nType = enumBtnType.MnItm Then
                szType = "sml"
            Else : Exit Sub
            End If

            ' The caption already has "&&" reduced to "&", so file names must match the displayed
            ' text. The .png file is preferred over the .jpg.
            szPicPath = szImgFolder + "\" + szType + "\" + bt.Text + ".png"
            If IO.File.Exists(szPicPath) Then
                bExist = True
            Else
                szPicPath = szImgFolder + "\" + szType + "\" + bt.Text + ".jpg"
                If IO.File.Exists(szPicPath) Then
                    bExist = True
                End If
            End If
            If bExist Then
                ' The picture is copied into memory so the file is not kept open.
                Using imgFile As Image = Image.FromFile(szPicPath)
                    bt.BackgroundImage = New Bitmap(imgFile)
                End Using
                ' The copy, not the file image, is tracked for later disposal.
                _lstLoadedImg.Add(bt.BackgroundImage)
                bt.BackgroundImageScaleMode = CType(5, TileItemImageScaleMode)
                bt.BackgroundImageAlignment = TileItemContentAlignment.MiddleCenter
                bt.TextAlignment = TileItemContentAlignment.BottomCenter    '20240609
            End If

        Catch ex As Exception
            clsCommon.LogException("ctrlTileAry.LoadImage.Error : ", ex, "")
        End Try
    End Sub

End Class

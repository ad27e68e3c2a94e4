' Stores border and indent settings for each row of a grid, draws them on screen and copies the
' grid into a new Excel worksheet through COM interop. Each row keeps its settings as an array of
' tagCellStyle records in a column named "_ExStyle". The array holds one record per named column,
' plus one record keyed by "_ExRowStyle" for the whole row. The Set methods write these records
' through the DataRow, and the Is/Get methods read them back through the DataGridViewRow, so the
' grid must also have an "_ExStyle" column for its rows to report any style. LVRowPostPaint turns
' the records into lines after each row is painted, and Generate writes headers, values, borders
' and indents for the visible columns into a sheet it leaves open to the user.
Imports Microsoft.Office.Interop

Public Class clsExcelCom
    ''' <summary>
    ''' One style record. szName is the key it is found by: a column name for a cell style, or
    ''' _szRowStyleColumnName for the row's own style. OnlyContainValue limits a row bottom line to
    ''' some cells, as decided in IsRowStyleBorderLineBottom.
    ''' </summary>
    Public Class tagCellStyle
        Public szName As String = ""
        Public BorderLineTop As Boolean = False
        Public BorderLineBottom As Boolean = False
        Public PaddingLeft As Integer = 0
        Public OnlyContainValue As Boolean
    End Class
    ''' <summary>
    ''' Name of the column whose value in each row is the style array; without this column every
    ''' lookup returns Nothing.
    ''' </summary>
    Public Const _szCellStyleColumnName As String = "_ExStyle"
    ''' <summary>
    ''' Not a real column: it is used only as the szName key of the row-wide record inside the same
    ''' array, so it must not match a real column name.
    ''' </summary>
    Public Const _szRowStyleColumnName As String = "_ExRowStyle"
    
    Public Shared ReadOnly Property CellStyleColumnName() As String
        Get
            Return _szCellStyleColumnName
        End Get
    End Property
    ''' <summary>
    ''' Finds the record keyed by szColName in the row's style array, and creates the array and the
    ''' record when bCreate is True. Returns Nothing when the table has no style column, or when
    ''' nothing is stored and bCreate is False. The Set methods dereference the result, so they need
    ''' the style column to exist.
    ''' </summary>
    Private Shared Function GetCreateCellStyle(ByVal dr As DataRow, _
            ByVal szColName As String, ByVal bCreate As Boolean) As tagCellStyle
        Dim ary As Array = Nothing
        Dim ique As Integer

        If dr.Table.Columns.Contains(_szCellStyleColumnName) = False Then
            Return Nothing
        End If
        If dr.Item(_szCellStyleColumnName) Is DBNull.Value Then
            If bCreate = False Then
                Return Nothing
            End If
            ' A new array is sized to the row's column count. With 4 columns (3 data columns plus
            ' _ExStyle) it has 4 slots: one record per data column plus the row record.
            ary = Array.CreateInstance(GetType(tagCellStyle), dr.ItemArray.Length)
            ique = 0
            ary(ique) = New tagCellStyle
            ary(ique).szName = szColName
            dr.Item(_szCellStyleColumnName) = ary
        Else
            ' The row stores a reference to the array, so changes made through the returned record
            ' stay in the row without writing it back.
            ary = dr.Item(_szCellStyleColumnName)
            ique = CellStyleFindIndex(ary, szColName)
            If ique = -1 Then
                If bCreate = False Then
                    Return Nothing
                End If
                ' A new key takes the first empty slot. When every slot is used,
                ' CellStyleFindEmptyIndex gives -1 and the index access throws.
                ique = CellStyleFindEmptyIndex(ary)
                ary(ique) = New tagCellStyle
                ary(ique).szName = szColName
            End If
        End If

        Return ary(ique)
    End Function
    ''' <summary>
    ''' Same lookup through a grid row. The array lives in the value of the grid's _ExStyle cell,
    ''' which is the DataRow's array when that column is bound to the table's _ExStyle field. A new
    ''' array is sized to the grid row's cell count.
    ''' </summary>
    Private Shared Function GetCreateCellStyle(ByVal dgvr As DataGridViewRow, _
                ByVal szColName As String, ByVal bCreate As Boolean) As tagCellStyle
        Dim ary As Array = Nothing
        Dim ique As Integer

        If dgvr.DataGridView.Columns.Contains(_szCellStyleColumnName) = False Then
            Return Nothing
        End If
        If dgvr.Cells(_szCellStyleColumnName).Value Is DBNull.Value Then
            If bCreate = False Then
                Return Nothing
            End If
            ary = Array.CreateInstance(GetType(tagCellStyle), dgvr.Cells.Count)
            ique = 0
            ary(ique) = New tagCellStyle
            ary(ique).szName = szColName
            dgvr.Cells(_szCellStyleColumnName).Value = ary
        Else
            ary = dgvr.Cells(_szCellStyleColumnName).Value
            ique = CellStyleFindIndex(ary, szColName)
            If ique = -1 Then
                If bCreate = False Then
                    Return Nothing
                End If
                ique = CellStyleFindEmptyIndex(ary)
                ary(ique) = New tagCellStyle
                ary(ique).szName = szColName

            End If
        End If

        Return ary(ique)
    End Function
    ''' <summary>
    ''' All setters go through the DataRow with bCreate True, so the first call for a key creates a
    ''' record whose other flags are False and whose padding is 0.
    ''' </summary>
    Public Shared Sub SetCellStyleBorderLineTop(ByVal dr As DataRow, _
        ByVal szColName As String, ByVal bBorderLineTop As Boolean)

        GetCreateCellStyle(dr, szColName, True).BorderLineTop = bBorderLineTop

    End Sub
    Public Shared Sub SetCellStyleBorderLineBottom(ByVal dr As DataRow, _
        ByVal szColName As String, ByVal bBorderLineBottom As Boolean)

        GetCreateCellStyle(dr, szColName, True).BorderLineBottom = bBorderLineBottom

    End Sub
    ''' <summary>
    ''' Row-wide settings use the same array under the _szRowStyleColumnName key.
    ''' </summary>
    Public Shared Sub SetRowStyleBorderLineTop(ByVal dr As DataRow, _
     ByVal bBorderLineTop As Boolean)

        GetCreateCellStyle(dr, _szRowStyleColumnName, True).BorderLineTop = bBorderLineTop

    End Sub
    ''' <summary>
    ''' bOnlyContainValue is stored together with the bottom flag; IsRowStyleBorderLineBottom
    ''' combines the two for each column.
    ''' </summary>
    Public Shared Sub SetRowStyleBorderLineBottom(ByVal dr As DataRow, ByVal bBorderLineBottom As Boolean, ByVal bOnlyContainValue As Boolean)

        With GetCreateCellStyle(dr, _szRowStyleColumnName, True)
            .BorderLineBottom = bBorderLineBottom
            .OnlyContainValue = bOnlyContainValue
        End With

    End Sub
    Public Shared Sub SetRowStylePaddingLeft(ByVal dr As DataRow, _
       ByVal nPaddingLeft As Integer)

        GetCreateCellStyle(dr, _szRowStyleColumnName, True).PaddingLeft = nPaddingLeft

    End Sub
    Public Shared Sub SetCellStyleBorderLine(ByVal dr As DataRow, _
        ByVal szColName As String, _
        ByVal bBorderLineTop As Boolean, _
        ByVal bBorderLineBottom As Boolean)

        With GetCreateCellStyle(dr, szColName, True)
            .BorderLineTop = bBorderLineTop
            .BorderLineBottom = bBorderLineBottom
        End With

    End Sub
    Public Shared Sub SetCellStyleBorderLineTop(ByVal dgvr As DataGridViewRow, _
       ByVal szColName As String, ByVal bBorderLineTop As Boolean)

        GetCreateCellStyle(dgvr, szColName, True).BorderLineTop = bBorderLineTop

    End Sub
    ''' <summary>
    ''' Readers pass bCreate False so they never add records; a row with no record reads as having
    ''' no border.
    ''' </summary>
    Public Shared Function IsCellStyleBorderLineTop(ByVal dgvr As DataGridViewRow, _
        ByVal szColName As String) As Boolean

        Dim Style As clsExcelCom.tagCellStyle

        Style = GetCreateCellStyle(dgvr, szColName, False)
        If Style Is Nothing Then
            Return False
        End If

        Return Style.BorderLineTop

    End Function
    Public Shared Function IsRowStyleBorderLineTop(ByVal dgvr As DataGridViewRow) As Boolean

        Dim Style As clsExcelCom.tagCellStyle

        Style = GetCreateCellStyle(dgvr, _szRowStyleColumnName, False)
        If Style Is Nothing Then
            Return False
        End If

        Return Style.BorderLineTop

    End Function
    Public Shared Function IsRowStyleBorderLineTop(ByVal dr As DataRow) As Boolean

        Dim Style As clsExcelCom.tagCellStyle

        Style = GetCreateCellStyle(dr, _szRowStyleColumnName, False)
        If Style Is Nothing Then
            Return False
        End If

        Return Style.BorderLineTop

    End Function
    ''' <summary>
    ''' Returns 0 when no row record exists, unlike the grid overload below.
    ''' </summary>
    Public Shared Function GetRowStylePaddingLeft(ByVal dr As DataRow) As Integer

        Dim Style As clsExcelCom.tagCellStyle

        Style = GetCreateCellStyle(dr, _szRowStyleColumnName, False)
        If Style Is Nothing Then
            Return 0
        End If

        Return Style.PaddingLeft

    End Function
    ''' <summary>
    ''' Returns -1 rather than 0 when no row record exists, which lets Generate tell an unset
    ''' padding apart from a padding of 0.
    ''' </summary>
    Public Shared Function GetRowStylePaddingLeft(ByVal dgvr As DataGridViewRow) As Integer

        Dim Style As clsExcelCom.tagCellStyle

        Style = GetCreateCellStyle(dgvr, _szRowStyleColumnName, False)
        If Style Is Nothing Then
            Return -1
        End If
        Return Style.PaddingLeft

    End Function
    Public Shared Function IsCellStyleBorderLineBottom(ByVal dgvr As DataGridViewRow, _
        ByVal szColName As String) As Boolean

        Dim Style As clsExcelCom.tagCellStyle

        Style = GetCreateCellStyle(dgvr, szColName, False)
        If Style Is Nothing Then
            Return False
        End If

        Return Style.BorderLineBottom

    End Function
    ''' <summary>
    ''' Decides whether the row-wide bottom line applies to column szColName of this row.
    ''' </summary>
    Public Shared Function IsRowStyleBorderLineBottom(ByVal dgvr As DataGridViewRow, _
            ByVal szColName As String) As Boolean

        Dim Style As clsExcelCom.tagCellStyle

        Style = GetCreateCellStyle(dgvr, _szRowStyleColumnName, False)
        If Style Is Nothing Then Return False
        ' Without OnlyContainValue the line runs under every column.
        If Style.BorderLineBottom AndAlso Style.OnlyContainValue = False Then Return True
        If Style.BorderLineBottom Then
            ' With OnlyContainValue, the cell needs a formatted value that is neither null nor
            ' empty text, and its column must not be String-typed. For example, a Decimal cell
            ' shown as "1,200.00" gets the line, while a String cell never does.
            If IsDBNull(dgvr.Cells(szColName).FormattedValue) Then Return False
            If IsNothing(dgvr.Cells(szColName).FormattedValue) Then Return False
            If dgvr.Cells(szColName).ValueType.Equals(GetType(String)) Then
                Return False
            End If
            If CStr(dgvr.Cells(szColName).FormattedValue) = "" Then Return False
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Linear search for the first record whose szName equals szColName, skipping empty slots;
    ''' returns -1 when there is none. Member access on Array elements is late-bound, so every
    ''' non-empty slot must hold a tagCellStyle.
    ''' </summary>
    Public Shared Function CellStyleFindIndex(ByVal ary As Array, ByVal szColName As String) As Integer
        Dim ique As Integer

        For ique = 0 To ary.Length - 1
            If (ary(ique) Is Nothing) = False Then
                If ary(ique).szName = szColName Then
                    Return ique
                End If
            End If
        Next ique

        Return -1
    End Function
    ''' <summary>
    ''' Returns the first Nothing slot, or -1 when the array is full.
    ''' </summary>
    Public Shared Function CellStyleFindEmptyIndex(ByVal ary As Array) As Integer
        Dim ique As Integer

        For ique = 0 To ary.Length - 1
            If (ary(ique) Is Nothing) Then
                Return ique
            End If
        Next ique

        Return -1
    End Function
    ''' <summary>
    ''' RowPostPaint handler: draws the row's style lines with the event's Graphics, on top of what
    ''' the grid has already painted.
    ''' </summary>
    Public Shared Sub LVRowPostPaint(ByVal dgLV As DataGridView, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs)
        Dim rec As Rectangle
        Dim recContent As Rectangle
        Dim recLast As Rectangle
        Dim nStart As Integer = -1
        Dim nEnd As Integer
        Dim ique As Integer

        ' Skips rows that are not on screen.
        If dgLV.Rows(e.RowIndex).Displayed = False Then Return
        Dim drv As DataRowView = dgLV.Rows(e.RowIndex).DataBoundItem
        ' nStart becomes the first visible column. nEnd becomes the last visible column with a
        ' non-zero on-screen width, so a column scrolled out of view does not lengthen the line.
        For ique = 0 To dgLV.Columns.Count - 1
            If dgLV.Columns(ique).Visible Then
                If nStart = -1 Then nStart = ique
                If dgLV.GetCellDisplayRectangle(dgLV.Columns(ique).Index, e.RowIndex, True).Width > 0 Then
                    nEnd = ique
                End If
            End If
        Next ique

        ' The top line runs along the row's top edge. It starts at the first visible cell's
        ' content left edge, offset by the row's left bound, and ends at the right edge of the
        ' last displayed cell.
        If IsRowStyleBorderLineTop(dgLV.Rows(e.RowIndex)) Then
            rec = e.RowBounds
            recContent = dgLV.Rows(e.RowIndex).Cells(nStart).ContentBounds
            recLast = dgLV.GetCellDisplayRectangle(dgLV.Columns(nEnd).Index, e.RowIndex, True)
            e.Graphics.DrawLine(Pens.Black, rec.Left + recContent.Left, rec.Top, recLast.Right, rec.Top)
        End If

        ' Bottom lines are drawn for each visible column, one pixel above the full cell
        ' rectangle's bottom so they fall inside the cell. A cell bottom style and a row bottom
        ' style draw the same line.
        For ique = 0 To dgLV.Columns.Count - 1
            If dgLV.Columns(ique).Visible Then
                If IsCellStyleBorderLineBottom(dgLV.Rows(e.RowIndex), dgLV.Columns(ique).Name) Then
                    rec = dgLV.GetCellDisplayRectangle(dgLV.Columns(ique).Index, e.RowIndex, False)
                    e.Graphics.DrawLine(Pens.Black, rec.Left, rec.Bottom - 1, rec.Right, rec.Bottom - 1)
                End If
                If IsRowStyleBorderLineBottom(dgLV.Rows(e.RowIndex), dgLV.Columns(ique).Name) Then
                    rec = dgLV.GetCellDisplayRectangle(dgLV.Columns(ique).Index, e.RowIndex, False)
                    e.Graphics.DrawLine(Pens.Black, rec.Left, rec.Bottom - 1, rec.Right, rec.Bottom - 1)
                End If
            End If

        Next ique

    End Sub
    ''' <summary>
    ''' Maps a grid column width in pixels to an Excel column width: 11 px gives 1.0 and each
    ''' further 6 px adds 1, so 100 px gives (100 - 11) / 6 + 1 ≈ 15.83.
    ''' </summary>
    Private Shared Function subToExcelWidth(ByVal nPixelWidth As Integer) As Single
        Return (nPixelWidth - 11.0F) / 6.0F + 1.0F
    End Function
    ''' <summary>
    ''' Builds the export in a new Excel instance: the title goes in A1, the current date and time
    ''' in A3, column headers in row 5 and one sheet row per grid row from row 6. Only visible
    ''' columns are exported, packed to the left from column A. When CallBackAddress is not Nothing,
    ''' it is invoked on owner's thread with the row index before each row is written. The workbook
    ''' is left unsaved and visible, and the result is True whenever no exception occurs.
    ''' </summary>
    Public Shared Function Generate(ByVal owner As System.Windows.Forms.Form, ByVal dgLV As DataGridView, _
        ByVal CallBackAddress As Object, ByVal szTitle As String, ByVal bIndentAtFirstColumn As Boolean) As Boolean

        Dim sfdExcel As New SaveFileDialog
        Dim xls As Microsoft.Office.Interop.Excel.Application
        Dim xlsWS As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlsR As Microsoft.Office.Interop.Excel.Range
        Dim fFlag As Boolean = False
        Dim ique As Integer
        Dim nRetColIndex As Integer
        Dim nRowIndex As Integer
        Dim nRetDataColIndex As Integer
        Dim nFirstVisibleIndex As Integer
        Dim dgvcable As DataGridViewCell
        Dim f As Font
        Dim fBold As Font
        ' Header row. Data rows follow from nRowStart + 1, leaving rows 1 to 4 for the title
        ' block.
        Dim nRowStart As Integer = 5
        Dim itv As Integer
        Dim bAlignRight As Boolean

        xls = New Microsoft.Office.Interop.Excel.Application
        xls.Workbooks.Add()

        ' Writes into the first sheet of the newly added workbook.
        xlsWS = xls.Sheets.Item(1)

        '-------------------------------
        'ヘッダー作成
        '-------------------------------
        For ique = 0 To dgLV.Columns.Count - 1
            ' First visible column; it stays 0 when no column is visible. Its cell later decides
            ' whether each exported row is bold.
            If dgLV.Columns(ique).Visible Then
                nFirstVisibleIndex = ique
                Exit For
            End If
        Next ique
        ' Reads row 0, so the grid needs at least one row before export.
        dgvcable = dgLV.Rows(0).Cells(nFirstVisibleIndex)
        nRetColIndex = 0
        nRowIndex = nRowStart
        For ique = 0 To dgLV.Columns.Count - 1
            If dgLV.Columns(ique).Visible Then
                nRetDataColIndex = nRetColIndex + 1
                xlsR = xlsWS.Cells.Item(nRowIndex, nRetDataColIndex)
                If bIndentAtFirstColumn AndAlso nRetDataColIndex = 1 Then
                    xlsR.AddIndent = True
                    xlsR.IndentLevel = 6
                End If
                xlsR.ColumnWidth = subToExcelWidth(dgLV.Columns(ique).Width)

                ' The header font falls back from the header cell's own style to the grid's header
                ' default, then to the column's inherited style. Only its Bold flag and size are
                ' used; the font name comes from the header's inherited style.
                fBold = dgLV.Columns(ique).HeaderCell.Style.Font
                If fBold Is Nothing Then
                    fBold = dgLV.ColumnHeadersDefaultCellStyle.Font
                End If
                If fBold Is Nothing Then
                    fBold = dgLV.Columns(ique).InheritedStyle.Font
                End If
                xlsR.Value = dgLV.Columns(ique).HeaderText
                xlsR.Font.Bold = fBold.Bold
                xlsR.Font.Name = dgLV.Columns(ique).HeaderCell.InheritedStyle.Font.Name
                xlsR.Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                xlsR.Font.Size = fBold.SizeInPoints

                If nRetDataColIndex = 1 AndAlso bIndentAtFirstColumn Then
                    xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Else
                    ' Only MiddleRight and MiddleCenter header alignments carry over, and every
                    ' other alignment becomes left. With bIndentAtFirstColumn the first column is
                    ' always left-aligned so its indent of 6 shows.
                    If dgLV.Columns(ique).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    ElseIf dgLV.Columns(ique).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Else
                        xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    End If
                End If
                nRetColIndex += 1
            End If

        Next ique

        nRetColIndex = 0
        nRowIndex = nRowStart + 1
        For ique = 0 To dgLV.Columns.Count - 1
            If dgLV.Columns(ique).Visible Then
                nRetDataColIndex = nRetColIndex + 1

                ' Formats the column's whole data area at once, from row 6 to ten rows past the
                ' last data row; with 20 grid rows that is rows 6 to 35.
                xlsR = xlsWS.Cells.Range( _
                        xlsWS.Cells.Item(nRowIndex, nRetDataColIndex), _
                        xlsWS.Cells.Item(dgLV.RowCount + nRowStart + 10, nRetDataColIndex))
                If bIndentAtFirstColumn AndAlso nRetDataColIndex = 1 Then
                    xlsR.AddIndent = True
                    xlsR.IndentLevel = 6
                End If
                xlsR.ColumnWidth = subToExcelWidth(dgLV.Columns(ique).Width)

                ' The data font is the column's inherited font or, if it has none, the grid's
                ' font.
                f = If(dgLV.Columns(ique).InheritedStyle.Font, dgLV.Font)
                xlsR.Font.Name = f.Name
                xlsR.Font.Size = f.SizeInPoints
                If nRetDataColIndex = 1 AndAlso bIndentAtFirstColumn Then
                    xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Else
                    ' Data alignment follows the header cell's alignment, not the data cells'
                    ' style.
                    If dgLV.Columns(ique).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    ElseIf dgLV.Columns(ique).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Else
                        xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    End If
                End If
                '数値
                If dgLV.Columns(ique).DefaultCellStyle.Format <> "" Then
                    ' The loop copies the pattern character by character, so the replacement text
                    ' equals the search text and the column's format string reaches Excel
                    ' unchanged.
                    Dim szTemp As String = ""

                    For itv = 0 To "#,##0.00;-#,##0.00".Length - 1
                        szTemp &= "#,##0.00;-#,##0.00"(itv)
                    Next itv
                    xlsR.NumberFormat = dgLV.Columns(ique).DefaultCellStyle.Format.Replace("#,##0.00;-#,##0.00", szTemp)
                End If
                nRetColIndex += 1
            End If
        Next ique

        '一番上の罫線
        nRowIndex = nRowStart
        ' After the column loops, nRetColIndex holds the count of visible columns, which is also
        ' the last sheet column used.
        nRetDataColIndex = nRetColIndex
        ' The header row gets a medium outline across all exported columns and a fill chosen by
        ' palette index.
        xlsR = xlsWS.Range(xlsWS.Cells(nRowIndex, 1), xlsWS.Cells(nRowIndex, nRetDataColIndex))
        xlsR.BorderAround(Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous, _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium, _
                Microsoft.Office.Interop.Excel.XlColorIndex.xlColorIndexAutomatic)
        xlsR.Interior.ColorIndex = 15

        ' Rows 1 to 4 form the title block, set to a plain number format, no indent and left
        ' alignment across the exported width.
        xlsR = xlsWS.Range(xlsWS.Cells(1, 1), xlsWS.Cells(4, nRetDataColIndex))
        xlsR.NumberFormat = ""
        xlsR.AddIndent = False
        xlsR.IndentLevel = 0
        xlsR.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        xlsWS.Cells(1, 1).Font.Bold = True
        xlsWS.Cells(1, 1).value = szTitle
        xlsWS.Cells(1, 1).Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleSingle
        ' Timestamp in the current culture's long date and long time formats.
        xlsWS.Cells(3, 1).value = Now.ToLongDateString & " " & Now.ToLongTimeString

        '-------------------------------
        '本体設定
        '-------------------------------
        For ique = 0 To dgLV.Rows.Count - 1
            nRetColIndex = 0
            ' Grid row ique goes to sheet row ique + 6; for example, row 0 goes to row 6.
            nRowIndex = ique + 1 + nRowStart
            ' Control.Invoke runs the callback on owner's UI thread and waits for it to finish, so
            ' the callback must be a delegate that takes the row index.
            If CallBackAddress Is Nothing = False Then
                owner.Invoke(CallBackAddress, New Object() {ique})
            End If
            ' nRetDataColIndex equals the visible column count here, because both the header
            ' section and the end of each inner loop leave it at that value.
            xlsR = xlsWS.Range(xlsWS.Cells(nRowIndex, 1), xlsWS.Cells(nRowIndex, nRetDataColIndex))
            ' The first visible cell's inherited font decides whether the whole exported row is
            ' bold.
            f = dgLV.Rows(ique).Cells(nFirstVisibleIndex).InheritedStyle.Font
            If f.Bold = True Then
                xlsR.Font.Bold = True
            End If

            ' A row top style becomes a thin top border across the exported width.
            If IsRowStyleBorderLineTop(dgLV.Rows(ique)) Then
                xlsR.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                xlsR.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            End If
            itv = GetRowStylePaddingLeft(dgLV.Rows(ique))
            ' A padding of 6, or the -1 returned when no row style exists, leaves the first cell at
            ' whatever indent the column-wide setting gave it. Any other value is written
            ' to the first cell's IndentLevel.
            If itv <> 6 AndAlso itv >= 0 Then
                xlsWS.Cells(nRowIndex, nRetColIndex + 1).IndentLevel = itv
            End If
            ' From here itv is reused as the column index, since the padding value has already
            ' been applied.
            For itv = 0 To dgLV.Columns.Count - 1
                If dgLV.Columns(itv).Visible Then
                    dgvcable = dgLV.Rows(ique).Cells(itv)
                    nRetDataColIndex = nRetColIndex + 1
                    ' A cell bottom style becomes a thin bottom edge on that sheet cell.
                    If IsCellStyleBorderLineBottom(dgLV.Rows(ique), dgLV.Columns(itv).Name) = True Then
                        xlsWS.Cells(nRowIndex, nRetDataColIndex) _
                          .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle _
                          = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        xlsWS.Cells(nRowIndex, nRetDataColIndex) _
                          .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight _
                          = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End If
                    fFlag = False
                    ' DateTime and Decimal values are written raw, so Excel stores them as dates
                    ' and numbers and the column's NumberFormat applies. Other types are written
                    ' as the grid's display text, and cells holding DBNull are left empty.
                    If dgvcable.ValueType.Equals(GetType(System.DateTime)) Then
                        If dgvcable.Value Is DBNull.Value = False Then
                            xlsWS.Cells(nRowIndex, nRetDataColIndex).Value = dgvcable.Value
                            fFlag = True
                        End If
                    ElseIf dgvcable.ValueType.Equals(GetType(System.Decimal)) Then
                        If dgvcable.Value Is DBNull.Value = False Then
                            xlsWS.Cells(nRowIndex, nRetDataColIndex).Value = dgvcable.Value
                            fFlag = True
                        End If
                    Else
                        If dgvcable.Value Is DBNull.Value = False Then
                            xlsWS.Cells(nRowIndex, nRetDataColIndex).Value = dgvcable.FormattedValue
                            fFlag = True
                        End If
                    End If

                    nRetColIndex += 1
                End If
            Next itv

        Next ique

        ' The instance is shown to the user, who decides whether to save the workbook.
        xls.Visible = True
        Generate = True
    End Function
    ''' <summary>
    ''' Opens szFileName in a new Excel instance, sets number formats on cell D7 (the second
    ''' assignment replaces the first) and closes the workbooks. mdWait is called with True first
    ''' and with False at the end of the Finally block, whether or not the work succeeds.
    ''' </summary>
    Public Shared Sub OpenTest(ByVal owner As System.Windows.Forms.Form, ByVal szFileName As String)
        Dim xls As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim xlsWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlsWS As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlsR As Microsoft.Office.Interop.Excel.Range
        Dim sfdExcel As New SaveFileDialog

        mdWait(True)

        Try
            xls = New Microsoft.Office.Interop.Excel.Application
            ' Suppresses Excel prompts, such as one that Close could raise for unsaved changes.
            xls.DisplayAlerts = False

            ' The third argument is ReadOnly, so the file is opened read-only.
            xlsWB = xls.Workbooks.Open(szFileName, , True)
            xlsWS = xls.Sheets.Item(1)
            xlsR = xlsWS.Cells.Item(7, 4)
            xlsR.NumberFormat = "#,##0.00;-#,##0.00"
            xlsR.NumberFormat = "\R\M#,##0.00_);(\R\M#,##0.00)"
            xls.Workbooks.Close()
        Finally
            ' Collecting first lets COM wrappers that have no remaining references be finalized.
            ' The sheet, workbook and application are then released in child-to-parent order, and
            ' Quit runs before the application's final release.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            If xlsWS IsNot Nothing Then
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlsWS)
                xlsWS = Nothing
            End If
            If xlsWB IsNot Nothing Then
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlsWB)
                xlsWB = Nothing
            End If
            If xls IsNot Nothing Then
                xls.Quit()
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xls)
                xls = Nothing
            End If
            mdWait(False)
        End Try

    End Sub

    ''' <summary>
    ''' Asks the user for an .xlsx path. Returns False only when the dialog is cancelled, leaving
    ''' szRet untouched; otherwise szRet receives the chosen file name and the result is True.
    ''' </summary>
    Public Shared Function OpenSaveFileDialog(ByVal owner As System.Windows.Forms.Form, ByRef szRet As String) As Boolean
        Dim sfdDlg As New SaveFileDialog
        With sfdDlg
            .RestoreDirectory = True
            .DefaultExt = "*.xlsx"
            .Filter = "Office Excel 2007 (*.xlsx)|*.xlsx"
            If .ShowDialog(owner) = System.Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
            szRet = .FileName
        End With

        Return True
    End Function
End Class

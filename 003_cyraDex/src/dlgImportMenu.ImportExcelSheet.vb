' Reads and writes spreadsheet files through the DevExpress spreadsheet engine for the
' import/export dialog. GetAllWorkSheetName lists sheet names so one can be picked.
' ImportExcelSheet parses the chosen sheet into a header row and data rows of CItem values,
' appending them to the shared _lstRow; _lstEmptyCol, _nLastCol and _bStore record the header
' layout, and problems go to AddMsg_CallBack. GetCellValue turns each cell into a string for both
' parsers. DoExportItem goes the other way: DoExportMnItem and/or DoExportStoItem write temporary
' workbooks, which are merged or copied into _szFileName. Every SpreadsheetControl created here
' only supplies a workbook and is disposed before the method returns.
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Public Class dlgImportMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the worksheet names in workbook order; a workbook with no sheets gives an empty
    ''' array because the upper bound is -1. Load errors reach the caller after the Finally has
    ''' disposed the workbook and control.
    ''' </summary>
    Public Function GetAllWorkSheetName(ByVal szFileName As String) As String()
        Dim sOneSheet As String
        Dim spreadsheetControl As New SpreadsheetControl

        spreadsheetControl.AllowDrop = False

        'Get the Workbook of the DevExpress Spreadsheet control.
        Dim workbook As IWorkbook = spreadsheetControl.Document

        ' Load a spreadsheet file.
        Try
            workbook.LoadDocument(szFileName)
            Dim arrTab(workbook.Worksheets.Count - 1) As String
            For Ix As Integer = 0 To workbook.Worksheets.Count - 1
                sOneSheet = workbook.Worksheets(Ix).Name
                arrTab(Ix) = sOneSheet
            Next

            Return arrTab
        Finally
            workbook.Dispose()
            spreadsheetControl.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Format errors are reported through AddMsg_CallBack rather than thrown, while unexpected
    ''' exceptions are rethrown after cleanup. Rows are appended to _lstRow and blank columns to
    ''' _lstEmptyCol; neither list is cleared here.
    ''' </summary>
    Public Function ImportExcelSheet(ByVal szFileName As String, ByVal szSheet As String) As Boolean
        Dim bOK As Boolean = True
        Dim bValidateOK As Boolean = False
        'WookBook reader
        Dim spreadsheetControl As New SpreadsheetControl
        Dim sOneSheet As String

        'Get the Workbook of the DevExpress Spreadsheet control.
        spreadsheetControl.AllowDrop = False
        Dim workbook As IWorkbook = spreadsheetControl.Document

        ' Load a spreadsheet file.
        Try
        workbook.LoadDocument(szFileName)

        Dim wsheet As DevExpress.Spreadsheet.Worksheet = workbook.Worksheets.Item(szSheet)

        Dim Row As New CRowItem
        Dim nCol As Integer = 0



        Dim Itm As CItem

        Dim nPOSType As String
        ' Cell A1 holds the format marker, such as ##FNB## or ##STO##, that decides which parser
        ' branch runs.
        nPOSType = GetCellValue(wsheet.Cells(0, 0).Value)


        If nPOSType Is Nothing Then
            bOK = False
        Else

            ' With a sync merchant code configured, the marker must carry the merchant id after a
            ' dot. Example: "##FNB.M01##" loses its ## marks to give "FNB.M01", which splits into
            ' FNB and M01. If M01 matches the configured code, ignoring case and outer spaces, the
            ' marker is rewritten as "##FNB##" for the checks below.
            If Not String.IsNullOrEmpty(gszSyncMchtCode) Then
                Dim arrMember() As String = nPOSType.Replace("##", "").Split(".")
                If arrMember.Length <> 2 Then
                    AddMsg_CallBack("Invalid import format : cloud version must have merchant id. example ##FNB.MerchantID##")
                    bOK = False
                    GoTo exit_withsubfunc
                Else
                    If String.Equals(gszSyncMchtCode.Trim, arrMember(1).Trim, StringComparison.OrdinalIgnoreCase) Then
                        nPOSType = "##" & arrMember(0).Trim & "##"
                    Else
                        AddMsg_CallBack("Invalid import format : merchant id does not match. ")
                        bOK = False
                        GoTo exit_withsubfunc
                    End If
                End If
            End If

            ' And binds tighter than Or, so this is the item layout: ##FNB## for any import type
            ' except Stock, or a bare ## for a Catering import.
            If nPOSType.Trim = "##FNB##" And _ImportType <> enumImportType.Stock Or nPOSType.Trim = "##" And _ImportType = enumImportType.Catering Then 'Item 
                _bStore = False
                bValidateOK = True

                ' nCol counts the ## markers met so far, with A1 as the first. Column 0 is listed
                ' as empty so the data loop never reads it as a field.
                nCol += 1
                _lstEmptyCol.Add(0)

                ' Header scan of row 0, laid out as marker, item fields, ##, price columns, ##,
                ' property columns, ##. Example: A1 ##FNB##, B Name, C ##, D Normal, E ##, F Size,
                ' G ## stops at G with _nLastCol = 6, and C, E and G go into _lstEmptyCol.
                For Ix As Integer = 1 To 2000
                    nPOSType = GetCellValue(wsheet.Cells(0, Ix).Value).Trim

                    ' A blank header cell is recorded so the data loop skips its whole column.
                    If nPOSType Is Nothing OrElse nPOSType.Trim.Length = 0 Then
                        _lstEmptyCol.Add(Ix)
                        GoTo NextCell
                    ElseIf nPOSType = "##" Then
                        nCol += 1
                        _lstEmptyCol.Add(Ix)
                        ' Separator columns are also listed as empty; the fourth marker closes the
                        ' header.
                        If nCol <> 4 Then GoTo NextCell
                        _nLastCol = Ix 'last column No.
                        Exit For
                    End If

                    Itm = New CItem()
                    Itm.nCol = Ix
                    Itm.nRow = 1

                    ' The section between markers sets the type: the first holds plain fields
                    ' typed by their header text, the second price columns, the third property
                    ' columns.
                    If nCol = 1 Then
                        Itm.szType = nPOSType
                        Itm.szKey = nPOSType
                        Itm.szVal = nPOSType

                    ElseIf nCol = 2 Then
                        Itm.szType = "price"
                        Itm.szKey = nPOSType
                        Itm.szVal = nPOSType
                    ElseIf nCol = 3 Then

                        Itm.szType = "prop"
                        Itm.szKey = nPOSType
                        Itm.szVal = nPOSType

                        ' A property header that GetPropID cannot resolve aborts the whole import.
                        If GetPropID(nPOSType) = 0 Then
                            AddMsg_CallBack("IMPORT - STOP")
                            bOK = False
                            GoTo exit_withsubfunc
                        End If

                    End If
                    Row.lstItem.Add(Itm)
NextCell:

                Next
                ' Fewer than four markers within the first 2000 columns means the header was never
                ' closed.
                If nCol <> 4 Then
                    AddMsg_CallBack("Invalid import format : make sure have 3 ##")
                    bOK = False
                    GoTo exit_withsubfunc
                Else
                    ' The header row goes first into _lstRow and is kept as rowItm, the
                    ' column-to-type lookup for every data row.
                    _lstRow.Add(Row)
                    Dim rowItm As CRowItem = Row
                    Row = New CRowItem()
                    ' Data rows run from sheet row index 1 up to _nMaxRowImport, with a progress
                    ' message every 100 rows.
                    For Iy As Integer = 1 To _nMaxRowImport
                        If (Iy Mod 100 = 0) Then
                            AddMsg_CallBack("Row no: " & Iy)
                        End If


                        nPOSType = GetCellValue(wsheet.Cells(Iy, 0).Value).Trim
                        ' "rem" in column A marks a comment row that is skipped. Otherwise a blank
                        ' column B skips the row, and ## in column B ends the data.
                        If nPOSType Is Nothing OrElse nPOSType <> "rem" Then
                            nPOSType = GetCellValue(wsheet.Cells(Iy, 1).Value)
                            If (Not nPOSType Is Nothing) AndAlso nPOSType.Trim.Length <> 0 Then
                                If nPOSType = "##" Then
                                    Exit For
                                End If
                                ' Each column up to the closing marker that is not blank or a
                                ' separator becomes one CItem, typed through the header row.
                                For Ix As Integer = 0 To _nLastCol

                                    If Not _lstEmptyCol.Contains(Ix) Then

                                        nPOSType = GetCellValue(wsheet.Cells(Iy, Ix).Value).Trim
                                        If nPOSType Is Nothing Then
                                            nPOSType = ""
                                        End If
                                        Itm = New CItem()
                                        Dim szType As String = rowItm.GetTypeFromCol(Ix)
                                        Itm.nCol = Ix
                                        Itm.nRow = Iy

                                        ' Price and property cells skip the name checks.
                                        If szType = "price" OrElse szType = "prop" Then

                                        ElseIf (szType = "Receipt Name 2" Or szType = "Receipt Name" Or szType = "Name") AndAlso nPOSType <> "" Then
                                            ' Runs of spaces are shortened before the length
                                            ' check, so "A   B" and "A  B" both become "A B". An
                                            ' overlong name is only reported and does not fail the
                                            ' import.
                                            nPOSType = nPOSType.Replace("   ", " ")
                                            nPOSType = nPOSType.Replace("  ", " ")
                                            If nPOSType.Length > _nMaxRcpName Then
                                                ' Iy is a zero-based sheet index, so Iy + 1 is the
                                                ' row number the user sees in the spreadsheet.
                                                AddMsg_CallBack("ERROR LENGHT - " & nPOSType & " Row no: " & (Iy + 1))
                                            End If
                                        End If
                                        ' Kitchen names get the same cleanup but are measured
                                        ' against _nMaxKtnName.
                                        If szType = "Kitchen Name" And nPOSType <> "" Then
                                            nPOSType = nPOSType.Replace("   ", " ")
                                            nPOSType = nPOSType.Replace("  ", " ")
                                            If nPOSType.Length > _nMaxKtnName Then
                                                AddMsg_CallBack("ERROR LENGHT - " & nPOSType & " Row no: " & (Iy + 1))
                                            End If
                                        End If

                                        ' An empty Name or Receipt Name fails the import, but the
                                        ' scan goes on so that every bad row is reported in one
                                        ' pass.
                                        If (szType = "Receipt Name" Or szType = "Name") AndAlso nPOSType.Length = 0 Then
                                            AddMsg_CallBack("ERROR NAME - " & szType & " : Length = 0 Row no: " & (Iy + 1))
                                            bOK = False
                                        End If
                                        ' Price and prop items keep the column's header text as
                                        ' key, tying the value to its price column or property.
                                        ' All other items use the type itself as key.
                                        If szType = "price" Then
                                            Itm.szType = "price"
                                            Itm.szKey = rowItm.GetKeyFromCol(Ix)
                                            Itm.szVal = nPOSType
                                        ElseIf szType = "prop" Then
                                            Itm.szType = "prop"
                                            Itm.szKey = rowItm.GetKeyFromCol(Ix)
                                            Itm.szVal = nPOSType
                                        Else

                                            Itm.szType = szType
                                            Itm.szKey = szType
                                            Itm.szVal = nPOSType
                                        End If

                                        Row.lstItem.Add(Itm)


                                    End If


                                Next


                                ' Each accepted sheet row becomes one CRowItem in _lstRow after
                                ' the header.
                                _lstRow.Add(Row)
                                Row = New CRowItem()
                            End If
                        End If
                    Next
                End If

            ElseIf (nPOSType.Trim = "##STO##" And _ImportType <> enumImportType.Catering) Or (nPOSType.Trim = "##" And _ImportType = enumImportType.Stock) Then 'store
                ' Store layout, chosen for ##STO## on any import type except Catering, or for a
                ' bare ## on a Stock import. Its header is a single run of field names closed by
                ' one ##.
                _bStore = True
                bValidateOK = True
                Dim bStoEnd As Boolean = False
                For Ix As Integer = 1 To 2000
                    nPOSType = GetCellValue(wsheet.Cells(0, Ix).Value).Trim

                    If nPOSType Is Nothing OrElse nPOSType.Trim.Length = 0 Then
                        _lstEmptyCol.Add(Ix)
                        GoTo NextStoCell
                    ElseIf nPOSType = "##" Then
                        ' Here _nLastCol is the last field column, the one before the closing
                        ' marker.
                        _nLastCol = Ix - 1
                        bStoEnd = True
                        Exit For
                    End If

                    Itm = New CItem
                    Itm.nCol = Ix
                    Itm.nRow = 1
                    Itm.szType = nPOSType
                    Itm.szKey = nPOSType
                    Itm.szVal = nPOSType

                    Row.lstItem.Add(Itm)
NextStoCell:

                Next
                ' Reaching column 2000 without a closing ## rejects the sheet.
                If Not bStoEnd Then
                    AddMsg_CallBack("Invalid import format : make sure have ##")
                    bOK = False
                    GoTo exit_withsubfunc
                End If
                ' As in the item layout, the header row goes first into _lstRow and serves as the
                ' type lookup.
                _lstRow.Add(Row)
                Dim rowItm As CRowItem = Row
                Row = New CRowItem()
                For Iy As Integer = 1 To _nMaxRowImport

                    If (Iy Mod 100 = 0) Then
                        AddMsg_CallBack("Row no: " & Iy)
                    End If

                    ' Store rows have no rem check: a blank column B skips the row and ## ends the
                    ' data. Column 0 is never read because the column loop starts at 1.
                    nPOSType = GetCellValue(wsheet.Cells(Iy, 1).Value).Trim
                    If (Not nPOSType Is Nothing) AndAlso nPOSType.Trim.Length <> 0 Then
                        If nPOSType = "##" Then
                            Exit For
                        End If
                        For Ix As Integer = 1 To _nLastCol

                            If Not _lstEmptyCol.Contains(Ix) Then

                                nPOSType = GetCellValue(wsheet.Cells(Iy, Ix).Value).Trim
                                If nPOSType Is Nothing Then
                                    nPOSType = ""
                                End If
                                Itm = New CItem()
                                Dim szType As String = rowItm.GetTypeFromCol(Ix)
                                Itm.nCol = Ix
                                Itm.nRow = Iy
                                ' All four name types, Kitchen Name included, are checked against
                                ' _nMaxRcpName in this layout.
                                If (szType = "Receipt Name 2" Or szType = "Receipt Name" Or szType = "Name" Or szType = "Kitchen Name") AndAlso nPOSType <> "" Then
                                    nPOSType = nPOSType.Replace("   ", " ")
                                    nPOSType = nPOSType.Replace("  ", " ")
                                    If nPOSType.Length > _nMaxRcpName Then
                                        AddMsg_CallBack("ERROR LENGHT - " & nPOSType & " Row no: " & (Iy + 1))
                                    End If
                                End If

                                If (szType = "Receipt Name" Or szType = "Name") AndAlso nPOSType.Length = 0 Then
                                    AddMsg_CallBack("ERROR NAME - " & szType & " : Length = 0 Row no: " & (Iy + 1))
                                    bOK = False
                                End If
                                Itm.szType = szType
                                Itm.szKey = szType
                                Itm.szVal = nPOSType

                                Row.lstItem.Add(Itm)


                            End If


                        Next


                        _lstRow.Add(Row)
                        Row = New CRowItem()
                    End If
                Next
            Else
                ' A1 matched neither layout for the current import type.
                AddMsg_CallBack("Error: No ##Stock## or ##FNB## Header")
                bOK = False
            End If
        End If

        Catch
            ' On an unexpected error the workbook and control are released before rethrowing. The
            ' normal path and the GoTo jumps release them at exit_withsubfunc instead.
            workbook.Dispose()
            spreadsheetControl.Dispose()
            Throw
        End Try

' Reached by falling through after parsing and by every GoTo on a format error.
exit_withsubfunc:

        'WookBook reader
        workbook.Dispose()
        spreadsheetControl.Dispose()
        ' bOK stays False after any error. Otherwise success still needs a recognized header,
        ' which only the two layout branches set.
        If bOK Then
            bOK = bValidateOK
        End If

        Return bOK
    End Function

    ''' <summary>
    ''' Turns a cell into text. Text is returned as it is, and numbers and dates go through an
    ''' implicit string conversion. Booleans become "1" or "0", and any other kind, such as an empty
    ''' or error cell, becomes an empty string.
    ''' </summary>
    Private Function GetCellValue(ByVal CellValue As DevExpress.Spreadsheet.CellValue) As String
        If CellValue.IsText Then
            Return CellValue.TextValue
        ElseIf CellValue.IsNumeric Then
            Return CellValue.NumericValue
        ElseIf CellValue.IsBoolean Then
            Return If(CellValue.BooleanValue, "1", "0")
        ElseIf CellValue.IsDateTime Then
            Return CellValue.DateTimeValue
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Despite its name this handles clicks on bError. It disables the button and sets _bStop, a
    ''' flag this file only sets.
    ''' </summary>
    Private Sub btStop_Click(sender As Object, e As EventArgs) Handles bError.Click

        bError.Enabled = False
        _bStop = True
    End Sub

    Private Sub DoExportItem() 'Export Item file

        Try
            ' An existing target is deleted first because File.Copy below does not overwrite. If
            ' deletion fails, the export stops and nothing is produced.
            If System.IO.File.Exists(_szFileName) Then
                System.IO.File.Delete(_szFileName)
            End If
        Catch ex As Exception
            AddMsg_CallBack("DoExportItem.Error : Cannot delete existing file :" & _szFileName)
            AddMsg_CallBack("DoExportItem.Error : " & ex.Message)
            Exit Sub

        End Try

        ' Retail and eyewear start-up types produce only the stock item workbook. Every other type
        ' produces the menu item workbook and then the stock one.
        If gStartUpType = enumStartUpType.POS_RetailBarcode Or gStartUpType = enumStartUpType.POS_RetailNoInventory Or gStartUpType = enumStartUpType.POS_RetailTouchScreen Or gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Or gStartUpType = enumStartUpType.POS_Eyewear Then

            DoExportStoItem()

            'only generate Stock Item
        Else

            DoExportMnItem()

            DoExportStoItem()

        End If

        ' Merge step. With both temp files, the menu workbook becomes the output and gains a
        ' "Stock Item" sheet. With only one, that file is copied as it is; with neither, no file
        ' is written.
        Try
            If System.IO.File.Exists(clsCommon.GetTmpFolder & "\MnItm.xlsx") Then
                If System.IO.File.Exists(clsCommon.GetTmpFolder & "\StoItm.xlsx") Then
                    Dim spreadsheetControlTarget As New SpreadsheetControl
                    Dim spreadsheetControlFrom As New SpreadsheetControl
                    Try
                        spreadsheetControlTarget.AllowDrop = False
                        Dim workbookTarget As IWorkbook = spreadsheetControlTarget.Document
                        ' Exit Sub still runs both Finally blocks, so the controls are disposed
                        ' and the temp files deleted even when a load fails.
                        If (workbookTarget.LoadDocument(clsCommon.GetTmpFolder & "\MnItm.xlsx") = False) Then Exit Sub

                        spreadsheetControlFrom.AllowDrop = False
                        Dim workbookFrom As IWorkbook = spreadsheetControlFrom.Document
                        If (workbookFrom.LoadDocument(clsCommon.GetTmpFolder & "\StoItm.xlsx") = False) Then Exit Sub
                        workbookTarget.Worksheets.Add("Stock Item")

                        ' The first sheet of the stock workbook fills the new "Stock Item" sheet
                        ' before the combined workbook is saved as the target file.
                        workbookTarget.Worksheets("Stock Item").CopyFrom(workbookFrom.Worksheets(0))
                        workbookTarget.SaveDocument(_szFileName)
                        workbookTarget.Dispose()
                        workbookFrom.Dispose()
                    Finally
                        spreadsheetControlTarget.Dispose()
                        spreadsheetControlFrom.Dispose()
                    End Try

                Else
                    System.IO.File.Copy(clsCommon.GetTmpFolder & "\MnItm.xlsx", _szFileName)
                End If

            ElseIf System.IO.File.Exists(clsCommon.GetTmpFolder & "\StoItm.xlsx") Then
                System.IO.File.Copy(clsCommon.GetTmpFolder & "\StoItm.xlsx", _szFileName)
            End If
        Catch ex As Exception
            AddMsg_CallBack("DoExportItem.Error " & ex.Message)
            Exit Sub
        Finally
            'Clean up and delete temp file
            If System.IO.File.Exists(clsCommon.GetTmpFolder & "\MnItm.xlsx") Then
                ' Both temp files are removed on every path, including errors and early exits.
                System.IO.File.Delete(clsCommon.GetTmpFolder & "\MnItm.xlsx")
            End If
            If System.IO.File.Exists(clsCommon.GetTmpFolder & "\StoItm.xlsx") Then
                System.IO.File.Delete(clsCommon.GetTmpFolder & "\StoItm.xlsx")
            End If

        End Try

    End Sub


End Class

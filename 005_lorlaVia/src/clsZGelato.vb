''' <summary>
''' Collects gelato order items, each a set of cup and flavour menu item ids, keeps them in a hold
''' file and turns them into stock deductions. An item is built in _cItem, then AddItemToList gives
''' it the next _nIndex and appends it. Order detail rows point back at an item through odrdtlInt1,
''' which SaveInventory reads as that index plus one. WriteCls and ReadCls move the whole list
''' through WorkFolder\Hold_Gelato.txt, with items joined by "$$$" and each item in the format of
''' clsItem.WriteCls; writing empties the list, while reading appends to it and then deletes the
''' file. SaveInventory builds one T-SQL transaction of negative TStoTrans rows and runs it in a
''' single call, and AddMsgOut keeps the on-screen label and _szItemDisp in step as an item is
''' built.
''' </summary>
Public Class clsZGelato
    ''' <summary>
    ''' Saved items in the order they were added. Lookups go by each item's _nIndex, not by list
    ''' position, because ReadCls appends items with whatever index they were stored with.
    ''' </summary>
    Public _lstItem As List(Of clsItem) = Nothing
    ''' <summary>
    ''' The item under construction. AddItemToList requires it to be set, hands it over to _lstItem
    ''' and leaves this field Nothing.
    ''' </summary>
    Public _cItem As clsItem = Nothing
    ''' <summary>
    ''' Untruncated text of every AddMsgOut call, separators included, while the label only shows
    ''' its last lines. clsItem.Clear resets it to "".
    ''' </summary>
    Public _szItemDisp As String
    Public _nCatid As Integer
    Public _nKtnid As Integer
    Public Const _nDummyMnItemID As Integer = 1

    Sub New()
        _lstItem = New List(Of clsItem)
        _szItemDisp = ""
    End Sub

    Public Function AddItemToList() As clsItem
        ' nCount is both the new item's _nIndex and its position, so for items added here index
        ' and position agree. Example: with two items already held, the new item gets index 2 and
        ' is returned from _lstItem(2).
        Dim nCount As Integer = _lstItem.Count

        _cItem._nIndex = nCount
        _lstItem.Add(_cItem)
        ' With _cItem cleared, a second call without a new item fails on the Nothing reference at
        ' _cItem._nIndex, so one item object is not added twice.
        _cItem = Nothing

        Return _lstItem(nCount)
    End Function

    Public Function GetItem(ByVal nIndex As Integer) As clsItem
        Dim c As clsItem

        ' Linear search by _nIndex, and the first match wins. On no match the user sees a message
        ' box and Nothing comes back, which SaveInventory treats as a plain menu line.
        For Each c In _lstItem
            If c._nIndex = nIndex Then
                Return c
            End If
        Next

        MsgBox("Error:  clsZGelato.GetItem", MsgBoxStyle.Exclamation)
        Return Nothing
    End Function

    ''' <summary>
    ''' Appends szStr to the label and to _szItemDisp. It starts a new line when bNewLine is set and
    ''' the label already has text, adds a comma otherwise, and adds no separator to an empty label.
    ''' </summary>
    Public Sub AddMsgOut(txtText As Label, szStr As String, bNewLine As Boolean)
        Dim arr() As String
        If bNewLine = True AndAlso txtText.Text <> "" Then

            _szItemDisp &= vbNewLine

            ' Blank lines are dropped by the split. With four or more lines, only the second to
            ' fourth are kept and the new text becomes the last, so at most four lines show:
            ' "A","B","C","D" plus "E" leaves "B","C","D","E"; lines after the fourth are dropped
            ' too.
            arr = txtText.Text.Split(New String() {vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
            If arr.Length >= 4 Then
                txtText.Text = arr(1) & vbNewLine
                txtText.Text &= arr(2) & vbNewLine
                txtText.Text &= arr(3) & vbNewLine
            Else
                txtText.Text &= vbNewLine
            End If
        ElseIf txtText.Text <> "" Then
            txtText.Text &= ","
            _szItemDisp &= ","
        End If

        txtText.Text &= szStr

        _szItemDisp &= szStr
    End Sub

    ''' <summary>
    ''' Saves every item to the hold file. It returns False and leaves the list untouched when the
    ''' WorkFolder registry value is empty.
    ''' </summary>
    Public Function WriteCls() As Boolean
        Dim szStr As String = ""
        Dim szCurr As String
        Dim n As Integer

        ' Items are joined with "$$$", the separator ReadCls splits on, so an empty list writes an
        ' empty file.
        For n = 0 To _lstItem.Count - 1
            szCurr = _lstItem(n).WriteCls()
            If szStr <> "" Then
                szStr &= "$$$"
            End If
            szStr &= szCurr
        Next

        Dim szFolder As String = mdRegistry.mdRegGetLocalMachineString("WorkFolder", "")
        If szFolder = "" Then
            Return False
        Else
            Dim szPathFile As String
            szPathFile = szFolder & "\Hold_Gelato.txt"
            ' Deleting first makes AppendAllText write the file fresh instead of adding to an
            ' earlier hold. File.Delete does not throw when the file is absent.
            System.IO.File.Delete(szPathFile)
            System.IO.File.AppendAllText(szPathFile, szStr)
            ' The list is emptied only after the write went through; an IO exception propagates
            ' and leaves the list as it was.
            _lstItem.Clear()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Discards a held order by removing the hold file. It returns False only when WorkFolder is
    ''' not set.
    ''' </summary>
    Public Function DeleteCls() As Boolean
        Dim szFolder As String = mdRegistry.mdRegGetLocalMachineString("WorkFolder", "")
        If szFolder = "" Then
            Return False
        Else
            Dim szPathFile As String
            szPathFile = szFolder & "\Hold_Gelato.txt"
            System.IO.File.Delete(szPathFile)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Restores held items from the hold file and then removes the file, so a hold is read back
    ''' once. A missing file makes ReadAllText throw. Items are appended to whatever _lstItem
    ''' already holds and keep their stored _nIndex.
    ''' </summary>
    Public Function ReadCls() As Boolean
        Dim szFolder As String = mdRegistry.mdRegGetLocalMachineString("WorkFolder", "")
        If szFolder = "" Then
            Return False
        Else
            Dim strs() As String
            Dim c As clsItem
            Dim szPathFile As String

            szPathFile = szFolder & "\Hold_Gelato.txt"

            strs = System.IO.File.ReadAllText(szPathFile).Split(New String() {"$$$"}, StringSplitOptions.RemoveEmptyEntries)

            For n As Integer = 0 To strs.Length - 1
                ' Each item is bound to this instance so that its Clear resets this instance's
                ' _szItemDisp.
                c = New clsItem(Me)
                c.ReadCls(strs(n))
                _lstItem.Add(c)
            Next

            System.IO.File.Delete(szPathFile)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the stock deductions for an order's menu lines. The checks below return False with
    ''' szErr set to "No Detail". After them the whole batch is built as text and sent once, and
    ''' True is returned whether or not a result table comes back.
    ''' </summary>
    Function SaveInventory(ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVersion As DataTable, lstDtlid As List(Of Integer), dtDtlSplitQty As List(Of Decimal), szCmd As String, szUserName As String, ByRef szErr As String, ByRef lstPntHdrid As List(Of Integer), dtDtlModify As DataTable, dtPym As DataTable, Optional bVerity As Boolean = True) As Boolean
        Dim bOK As Boolean = False

        Dim n As Integer
        Dim dsUpdInvMn As New DataSet
        Dim c As clsZGelato.clsItem
        Dim nOdrHdrID As Integer

        If dtOdrDtl.Rows.Count = 0 Then
            szErr = "No Detail"
            Return False
        End If
        If lstDtlid.Count = 0 Then
            szErr = "No Detail"
            Return False
        End If
        If dtDtlModify.Rows.Count = 0 Then
            szErr = "No Detail"
            Return False
        End If

        ' A header with a zero total but a nonzero received payment is logged and rejected like an
        ' order with no detail.
        If dtDtlModify.Rows(0)("trnhdrTotalAmt") = 0 And dtDtlModify.Rows(0)("trnhdrPymRecvAmt") <> 0 Then
            clsCommon.LogException("-----Error, trnhdr no detail---" + Now.ToString("dd-MM HH:mm:ss:fff") + " " + vbNewLine + vbNewLine + vbNewLine, Nothing, "")
            szErr = "No Detail"
            Return False
        End If

        Try
            nOdrHdrID = CInt(dtOdrHdr.Rows(0)("odrhdrid"))

            Dim szSqlCmd As String = ""
            szSqlCmd &= " declare @trnhdrid int " & vbNewLine
            szSqlCmd &= " declare @trndtlid int " & vbNewLine
            szSqlCmd &= " declare @mapMnItmStoItmQty int " & vbNewLine
            szSqlCmd &= " declare @StoTransid int " & vbNewLine
            szSqlCmd &= " declare @ktnid int " & vbNewLine
            szSqlCmd &= " declare @mnitmid int " & vbNewLine
            szSqlCmd &= " declare @stoitmid int " & vbNewLine
            szSqlCmd &= " declare @docUserNameid int " & vbNewLine
            szSqlCmd &= " declare @stoitmMvAvg money " & vbNewLine

            ' XACT_ABORT ON makes any runtime error in the batch roll back the whole transaction,
            ' so either all deductions of the order are written or none.
            szSqlCmd &= " SET XACT_ABORT ON " & vbNewLine
            szSqlCmd &= " begin transaction " & vbNewLine

            ' Every insert below writes @docUserNameid as StoTransUserDocid, so it has to be
            ' assigned before the inserts in the loop.
            clsDBExec.SQLGetDocName(szSqlCmd, "@docUserNameid", szUserName, False)

            For n = 0 To dtOdrDtl.Rows.Count - 1
                ' Rows that already carry a stock item id are skipped; only menu item lines are
                ' deducted through their mappings here.
                If dtOdrDtl.Rows(n)("stoitmid") > 0 Then Continue For
                ' odrdtlInt1 holds the gelato item's _nIndex plus one, so 0 or null means the line
                ' has no gelato item. Example: odrdtlInt1 = 3 looks up the item with _nIndex 2.
                If dtOdrDtl.Rows(n)("odrdtlInt1") Is DBNull.Value OrElse dtOdrDtl.Rows(n)("odrdtlInt1") = 0 Then
                    c = Nothing
                Else
                    c = GetItem(dtOdrDtl.Rows(n)("odrdtlInt1") - 1)
                End If
                ' Plain menu line: one TStoTrans row per stock item mapped to the menu item, each
                ' taking the mapping quantity times odrdtlQty off stock at its moving average
                ' cost. Example: a mapping of 2 and odrdtlQty 3 write -6.
                If c Is Nothing Then
                    szSqlCmd &= " SET @mnitmid=(" & dtOdrDtl.Rows(n)("mnitmid") & ") " & vbNewLine
                    ' trnhdrid is the first entry of lstPntHdrid for every line, and trndtlid is
                    ' the newest transaction detail for this order line.
                    szSqlCmd &= " SET  @trnhdrid=(" & lstPntHdrid(0) & ") " & vbNewLine
                    szSqlCmd &= " SET @trndtlid=(select top 1 trndtlid from VTrnDtl where odrdtlid=" & dtOdrDtl.Rows(n)("odrdtlid") & " order by trndtlid desc) " & vbNewLine

                    ' Each insert takes its id from a separate call made while the script is being
                    ' built, before any of the script runs. The rows of one insert number on from
                    ' that id.
                    szSqlCmd &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbNewLine

                    szSqlCmd &= " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid)  "
                    szSqlCmd &= " (SELECT  @StoTransid - 1 + ROW_NUMBER() OVER (ORDER BY stoitmid), -(mapMnItmStoItmQty * " & dtOdrDtl.Rows(n)("odrdtlQty") & "), stoitmMvAvg ,stoitmid,mnitmid,0, @trnhdrid, @trndtlid," & mdConst.enumStoTransType.TransInvMn & ",0,GetDate(),ktnid,@docUserNameid," & mdConst.gnBchid & " FROM VMapMnItmStoItm WHERE mnitmid=@mnitmid) " & vbNewLine
                Else

                    Dim nCount As Integer
                    Dim nCupCount As Integer
                    Dim nMnItmIDGramCups As Integer
                    Dim nMnItmIDGramFavours As Integer

                    nCount = c._lstMnItmIDFavours.Count
                    nCupCount = c._lstMnItmIDCups.Count

                    If dtOdrDtl.Rows(n)("stoitmid") > 0 Then
                        nMnItmIDGramCups = 0
                    End If

                    ' In gram mode the item's gram total times odrdtlQty is shared evenly over the
                    ' flavour entries, repeats included, and the Integer assignment rounds the
                    ' share. Example: 250 g, odrdtlQty 2 and three flavours give 500 / 3 = 166.67,
                    ' stored as 167. With no flavours the division by zero cannot be stored in an
                    ' Integer, and the Catch rethrows.
                    If c._nGram > 0 Then
                        nMnItmIDGramFavours = c._nGram
                        nMnItmIDGramFavours = nMnItmIDGramFavours * dtOdrDtl.Rows(n)("odrdtlQty")
                        nMnItmIDGramFavours = nMnItmIDGramFavours / nCount
                    Else
                        nMnItmIDGramFavours = 0
                    End If

                    Dim nArrMap() As Integer
                    nArrMap = c._lstMnItmIDFavours.ToArray

                    szSqlCmd &= " SET  @trnhdrid=(" & lstPntHdrid(0) & ") " & vbNewLine
                    szSqlCmd &= " SET @trndtlid=(select top 1 trndtlid from VTrnDtl where odrdtlid=" & dtOdrDtl.Rows(n)("odrdtlid") & " order by trndtlid desc) " & vbNewLine

                    Dim nCountCups() As Integer = c._lstMnItmIDCups.ToArray

                    ' Cups are merged. Each id counts its later repeats, which are zeroed so they
                    ' are not deducted again, and a zero id is skipped. Example: cups [5, 5, 7]
                    ' with odrdtlQty 2 give one row of -4 for 5 and one of -2 for 7.
                    For nFavour As Integer = 0 To nCupCount - 1
                        Dim nQtyStoItm As Integer = 1
                        Dim nMnItmIDCup As Integer = nCountCups(nFavour)
                        If nMnItmIDCup = 0 Then Continue For

                        For nCheck1 As Integer = nFavour + 1 To nCupCount - 1
                            If nMnItmIDCup = nCountCups(nCheck1) Then
                                nQtyStoItm += 1
                                nCountCups(nCheck1) = 0
                            End If
                        Next

                        nQtyStoItm = nQtyStoItm * dtOdrDtl.Rows(n)("odrdtlQty")

                        szSqlCmd &= " SET @mnitmid=(" & nMnItmIDCup & ") " & vbNewLine
                        szSqlCmd &= " SET @ktnid=(select ktnid from TMnItem where mnitmid=@mnitmid) " & vbNewLine
                        ' Without grams the cup's stock item is its mapping with quantity 1, and
                        ' the cup itself is taken off stock by its merged count.
                        If c._nGram = 0 Then
                            szSqlCmd &= " SET @stoitmid=(select stoitmid from VMapMnItmStoItm where mapMnItmStoItmQty=1 and mnitmid=@mnitmid) " & vbNewLine
                            szSqlCmd &= " SET @mapMnItmStoItmQty=(select mapMnItmStoItmQty from VMapMnItmStoItm where  mapMnItmStoItmQty=1 and mnitmid=@mnitmid) " & vbNewLine
                            szSqlCmd &= " SET @stoitmMvAvg=(select stoitmMvAvg from TStoItmMvg where stoitmid=@stoitmid); " & vbNewLine
                            szSqlCmd &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbNewLine
                            szSqlCmd &= " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid)  "
                            szSqlCmd &= " VALUES(@StoTransid,-(" & nQtyStoItm & "), @stoitmMvAvg ,@stoitmid,@mnitmid,0, @trnhdrid, @trndtlid," & mdConst.enumStoTransType.TransInvMn & ",0,GetDate(),@ktnid,@docUserNameid," & mdConst.gnBchid & ") " & vbNewLine

                            ' The cup's other mapping, divided by the flavour count with integer
                            ' division in SQL, is left in @mapMnItmStoItmQty for the flavour
                            ' inserts that follow. With several distinct cups, the last one's
                            ' value is what they see. Example: a mapping of 6 and three flavours
                            ' leave 2.
                            szSqlCmd &= " SET @mapMnItmStoItmQty=(select mapMnItmStoItmQty from VMapMnItmStoItm where mapMnItmStoItmQty<>1 and mnitmid=@mnitmid) " & vbNewLine
                            szSqlCmd &= " SET @mapMnItmStoItmQty=(@mapMnItmStoItmQty/" & nCount & ")" & vbNewLine

                        Else
                            ' In gram mode the cup's mapping is read without the quantity filter,
                            ' and the cup is again deducted by its merged count. The gram flavour
                            ' inserts do not read the divided multiplier.
                            szSqlCmd &= " SET @stoitmid=(select stoitmid from VMapMnItmStoItm where  mnitmid=@mnitmid) " & vbNewLine
                            szSqlCmd &= " SET @mapMnItmStoItmQty=(select mapMnItmStoItmQty from VMapMnItmStoItm where   mnitmid=@mnitmid) " & vbNewLine
                            szSqlCmd &= " SET @mapMnItmStoItmQty=(@mapMnItmStoItmQty/" & nCount & ")" & vbNewLine

                            szSqlCmd &= " SET @stoitmMvAvg=(select stoitmMvAvg from TStoItmMvg where stoitmid=@stoitmid); " & vbNewLine
                            szSqlCmd &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbNewLine
                            szSqlCmd &= " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid)  "
                            szSqlCmd &= " VALUES(@StoTransid,-(" & nQtyStoItm & "), @stoitmMvAvg ,@stoitmid,@mnitmid,0, @trnhdrid, @trndtlid," & mdConst.enumStoTransType.TransInvMn & ",0,GetDate(),@ktnid,@docUserNameid," & mdConst.gnBchid & ") " & vbNewLine

                        End If
                    Next


                    ' Flavours are merged the same way as cups, so each distinct flavour id is
                    ' deducted once with its repeat count times odrdtlQty (by gram, times the
                    ' gram share, which already holds odrdtlQty).
                    For nFavour As Integer = 0 To nCount - 1
                        Dim nQtyStoItm As Integer = 1
                        Dim nMnItmIDFavour As Integer = nArrMap(nFavour)
                        If nMnItmIDFavour = 0 Then Continue For

                        For nCheck1 As Integer = nFavour + 1 To nCount - 1
                            If nMnItmIDFavour = nArrMap(nCheck1) Then
                                nQtyStoItm += 1
                                nArrMap(nCheck1) = 0
                            End If
                        Next

                        If c._nGram = 0 Then nQtyStoItm = nQtyStoItm * dtOdrDtl.Rows(n)("odrdtlQty")

                        szSqlCmd &= " SET @mnitmid=(" & nMnItmIDFavour & ") " & vbNewLine
                        szSqlCmd &= " SET @ktnid=(select ktnid from TMnItem where mnitmid=@mnitmid) " & vbNewLine
                        szSqlCmd &= " SET @stoitmid=(select stoitmid from VMapMnItmStoItm where mnitmid=@mnitmid) " & vbNewLine
                        szSqlCmd &= " SET @stoitmMvAvg=(select stoitmMvAvg from TStoItmMvg where stoitmid=@stoitmid) " & vbNewLine
                        ' For detail lines of menu item 103, the multiplier is re-read from the
                        ' flavour's own mapping instead of the value carried over from the cup
                        ' loop.
                        If dtOdrDtl.Rows(n)("mnitmid") = 103 Then
                            szSqlCmd &= " SET @mapMnItmStoItmQty=(select mapMnItmStoItmQty from VMapMnItmStoItm where  mnitmid=@mnitmid) " & vbNewLine
                        End If
                        ' Unit path: the deduction is the multiplier times the merged count.
                        ' Example: a multiplier of 2, a flavour chosen twice and odrdtlQty 1 give
                        ' -4.
                        If c._nGram = 0 Then
                            szSqlCmd &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbNewLine
                            szSqlCmd &= " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid)  "
                            szSqlCmd &= " VALUES(@StoTransid,-(@mapMnItmStoItmQty*" & nQtyStoItm & "), @stoitmMvAvg ,@stoitmid,@mnitmid,0, @trnhdrid, @trndtlid," & mdConst.enumStoTransType.TransInvMn & ",0,GetDate(),@ktnid,@docUserNameid," & mdConst.gnBchid & ") " & vbNewLine
                        Else
                            ' Gram path: the deduction is the merged count times the gram share,
                            ' computed in VB and written as a literal. Example: one entry and a
                            ' share of 167 give -167.
                            szSqlCmd &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbNewLine
                            szSqlCmd &= " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid)  "
                            szSqlCmd &= " VALUES(@StoTransid,-(" & nQtyStoItm * nMnItmIDGramFavours & "), @stoitmMvAvg ,@stoitmid,@mnitmid,0, @trnhdrid, @trndtlid," & mdConst.enumStoTransType.TransInvMn & ",0,GetDate(),@ktnid,@docUserNameid," & mdConst.gnBchid & ") " & vbNewLine
                        End If
                    Next


                End If
            Next n

            ' The trailing SELECT 1 gives the batch a one-row result, so the fill returns a table.
            szSqlCmd &= " COMMIT TRANSACTION " & vbNewLine
            szSqlCmd &= " Select 1 " & vbNewLine
            mdSqlComm.mdSQLFillData(szSqlCmd, dsUpdInvMn, False, Nothing)
        Catch ex As Exception
            ' Errors while building or running the script are rethrown with the line number of the
            ' failing frame when debug symbols give one (0 otherwise), with the original kept as
            ' the inner exception.
            Throw New Exception("SplitCash - mdSQLFillData - Line: " & New System.Diagnostics.StackTrace(ex, True).GetFrame(0).GetFileLineNumber().ToString & " - " & ex.Message, ex)
        End Try

        Try
            ' szErr receives the value of that SELECT 1. The method reports success whether or not
            ' a table came back.
            If dsUpdInvMn.Tables.Count = 1 Then
                szErr = dsUpdInvMn.Tables(0).Rows(0)(0)
                Return True
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception("SplitCash - DataSet Table - Line: " & New System.Diagnostics.StackTrace(ex, True).GetFrame(0).GetFileLineNumber().ToString & " - " & ex.Message, ex)
        End Try
        Return bOK
    End Function

    ''' <summary>
    ''' One gelato order item: cup and flavour menu item ids with their display names, weight mode,
    ''' gram amount, flavour count and its list index. It keeps its owner so that Clear can reset
    ''' the owner's display text.
    ''' </summary>
    Public Class clsItem
        ''' <summary>
        ''' Flavour ids may repeat. SaveInventory counts repeats as extra portions and divides gram
        ''' shares by the full count.
        ''' </summary>
        Public _lstMnItmIDFavours As List(Of Integer) = Nothing
        Public _lstMnItmIDCups As List(Of Integer) = Nothing
        Public _lstMnItmNameFavours As List(Of String) = Nothing
        Public _lstMnItmNameCups As List(Of String) = Nothing
        Public _bUseWeight As Boolean = False
        ''' <summary>
        ''' Not part of the WriteCls text, so a reloaded item keeps its default of False.
        ''' </summary>
        Public _bLastPressIsCup As Boolean = False
        ''' <summary>
        ''' A value above 0 switches SaveInventory to the gram-based deduction.
        ''' </summary>
        Public _nGram As Integer
        Public _nIndex As Integer
        Public _nFavoursCount As Integer = 0
        Private _cZGelato As clsZGelato

        Public Sub New(cZGelato As clsZGelato)
            _lstMnItmIDFavours = New List(Of Integer)
            _lstMnItmIDCups = New List(Of Integer)
            _lstMnItmNameFavours = New List(Of String)
            _lstMnItmNameCups = New List(Of String)
            _cZGelato = cZGelato
        End Sub

        ''' <summary>
        ''' Serialises the item as four lists, each ended by "^^^", then the weight flag, gram,
        ''' flavour count and index separated by "###". Entries are joined with "||", and since the
        ''' test looks at the whole string, every list after the first begins with "||". Example:
        ''' cups [5], flavours [3, 4], names ["A", "B"], cup names ["C"], no weight, gram 0, count 2
        ''' and index 0 give "5^^^||3||4^^^||A||B^^^||C^^^###0###0###2###0". Names must not contain
        ''' "||", "^^^", "###" or "$$$".
        ''' </summary>
        Public Function WriteCls() As String
            Dim szStr As String = ""
            Dim n As Integer

            For n = 0 To _lstMnItmIDCups.Count - 1
                If szStr <> "" Then
                    szStr &= "||"
                End If
                szStr &= _lstMnItmIDCups(n).ToString
            Next

            szStr &= "^^^"

            For n = 0 To _lstMnItmIDFavours.Count - 1
                If szStr <> "" Then
                    szStr &= "||"
                End If
                szStr &= _lstMnItmIDFavours(n).ToString
            Next

            szStr &= "^^^"

            For n = 0 To _lstMnItmNameFavours.Count - 1
                If szStr <> "" Then
                    szStr &= "||"
                End If
                szStr &= _lstMnItmNameFavours(n).ToString
            Next

            szStr &= "^^^"

            For n = 0 To _lstMnItmNameCups.Count - 1
                If szStr <> "" Then
                    szStr &= "||"
                End If
                szStr &= _lstMnItmNameCups(n).ToString
            Next

            szStr &= "^^^###"

            If _bUseWeight = True Then
                szStr &= "1"
            Else
                szStr &= "0"
            End If

            szStr &= "###"

            szStr &= _nGram.ToString

            szStr &= "###"

            szStr &= _nFavoursCount.ToString

            szStr &= "###"

            szStr &= _nIndex.ToString

            Return szStr
        End Function

        ''' <summary>
        ''' Inverse of WriteCls. The leading "||" of each list is dropped by the RemoveEmptyEntries
        ''' split, so ids and names come back as written. _nIndex is restored as stored, and GetItem
        ''' later matches on it.
        ''' </summary>
        Public Function ReadCls(szFull As String) As Boolean
            Dim szPart() As String
            Dim szPart1() As String
            Dim szPart2() As String
            Dim n As Integer

            ' The tail after "^^^###" holds weight, gram, flavour count and index in that order.
            ' Empty sections are kept when splitting on "^^^", so an empty list keeps its place
            ' and the later sections do not shift.
            szPart = szFull.Split(New String() {"^^^###"}, StringSplitOptions.RemoveEmptyEntries)
            szPart1 = szPart(0).Split(New String() {"^^^"}, StringSplitOptions.None)
            szPart2 = szPart(1).Split(New String() {"###"}, StringSplitOptions.RemoveEmptyEntries)

            ' Each list is cleared before it is filled, so reading into a used item replaces its
            ' lists instead of adding to them.
            szPart = szPart1(0).Split(New String() {"||"}, StringSplitOptions.RemoveEmptyEntries)
            _lstMnItmIDCups.Clear()
            For n = 0 To szPart.Length - 1
                _lstMnItmIDCups.Add(CInt(mdUtil.mdVal(szPart(n))))
            Next

            szPart = szPart1(1).Split(New String() {"||"}, StringSplitOptions.RemoveEmptyEntries)
            _lstMnItmIDFavours.Clear()
            For n = 0 To szPart.Length - 1
                _lstMnItmIDFavours.Add(CInt(mdUtil.mdVal(szPart(n))))
            Next

            szPart = szPart1(2).Split(New String() {"||"}, StringSplitOptions.RemoveEmptyEntries)
            _lstMnItmNameFavours.Clear()
            For n = 0 To szPart.Length - 1
                _lstMnItmNameFavours.Add(szPart(n))
            Next

            szPart = szPart1(3).Split(New String() {"||"}, StringSplitOptions.RemoveEmptyEntries)
            _lstMnItmNameCups.Clear()
            For n = 0 To szPart.Length - 1
                _lstMnItmNameCups.Add(szPart(n))
            Next

            If szPart2(0) = "1" Then
                _bUseWeight = True
            Else
                _bUseWeight = False
            End If

            _nGram = CInt(mdUtil.mdVal(szPart2(1)))
            _nFavoursCount = CInt(mdUtil.mdVal(szPart2(2)))
            _nIndex = CInt(mdUtil.mdVal(szPart2(3)))

            Return True
        End Function

        ''' <summary>
        ''' Cup ids comma-joined, then "!!", then flavour ids. The string is never empty after "!!",
        ''' so a comma always precedes the first flavour: cups [5] and flavours [3, 4] give
        ''' "5!!,3,4", and no cups give "!!,3,4".
        ''' </summary>
        Public Function IdToString() As String
            Dim szStr As String = ""
            Dim n As Integer
            For n = 0 To _lstMnItmIDCups.Count - 1
                If szStr <> "" Then
                    szStr &= ","
                End If
                szStr &= _lstMnItmIDCups(n).ToString
            Next

            szStr &= "!!"

            For n = 0 To _lstMnItmIDFavours.Count - 1
                If szStr <> "" Then
                    szStr &= ","
                End If
                szStr &= _lstMnItmIDFavours(n).ToString
            Next

            Return szStr
        End Function

        ''' <summary>
        ''' Gives the line's single menu item: 0 in weight mode, 0 after a message when more than
        ''' one cup is chosen, otherwise the first cup id. With no cups the index lookup throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function GetMnItmID() As Integer
            If _bUseWeight = True Then
                Return 0
            Else
                If _lstMnItmIDCups.Count > 1 Then
                    MsgBox("Error, More then 2 Cups", MsgBoxStyle.Exclamation)
                    Return 0
                Else
                    Return _lstMnItmIDCups(0)
                End If
            End If
        End Function

        ''' <summary>
        ''' Resets the item for reuse and blanks the owner's display text; _nFavoursCount is left as
        ''' it is.
        ''' </summary>
        Public Sub Clear()
            _lstMnItmIDFavours.Clear()
            _lstMnItmIDCups.Clear()
            _lstMnItmNameFavours.Clear()
            _lstMnItmNameCups.Clear()
            _bUseWeight = False
            _bLastPressIsCup = False
            _nIndex = 0
            _nGram = 0
            _cZGelato._szItemDisp = ""
        End Sub

    End Class

End Class

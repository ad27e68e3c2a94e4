Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class dlgImportMenu
    Inherits System.Windows.Forms.Form

#Region "Import"

    ''' <summary>
    ''' The branches an imported row is written to: this branch, or at head office every branch of
    ''' the ticked edit groups.
    ''' </summary>
    Private Function GetImportBchList() As List(Of Integer)
        ' The list keeps the order in which branches are found, and callers use its first entry
        ' for every name lookup, so that branch decides whether a record already exists.
        Dim lst As New List(Of Integer)
        ' Ticked edit groups are consulted only when gnBchid is 9999 and the group table is
        ' loaded; in every other case the list falls through to the single _bchid below.
        If gnBchid = 9999 AndAlso _dtGrpEdit IsNot Nothing Then
            For ix As Integer = 0 To lstGrpEdit.ItemCount - 1
                If lstGrpEdit.GetItemChecked(ix) Then
                    ' Each ticked item's text is matched against bchinfoGroupEditName in the
                    ' in-memory table; mdSQLMkStr is applied to the name before it is placed
                    ' inside the quotes of the filter expression.
                    For Each dr As DataRow In _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(lstGrpEdit.GetItemText(ix)) & "'")
                        ' A branch that is in two ticked groups is added once, so it never gets
                        ' the same row twice; groups holding branches {1,2} and {2,3} give 1, 2, 3
                        ' in that order.
                        If Not lst.Contains(CInt(dr("bchid"))) Then lst.Add(CInt(dr("bchid")))
                    Next
                End If
            Next
        End If
        ' The result is never empty, so callers can read element (0) without a check; with nothing
        ' ticked the list is just {_bchid}.
        If lst.Count = 0 Then lst.Add(_bchid)
        Return lst
    End Function

    ''' <summary>
    ''' Inserts one row per import branch, each with its own bchid added to copies of the field
    ''' lists; aParam holds the batch's values.
    ''' </summary>
    Private Sub InsertForBranches(ByRef szSQL As String, ByVal szTable As String, ByVal szFields As String, ByVal szValues As String, ByVal aParam As List(Of Object))
        ' The branch list is built again on every call, and one INSERT statement is appended per
        ' branch.
        For Each nBchid As Integer In GetImportBchList()
            ' mdDBInstString appends to the strings it is given, as the callers' building of
            ' szColumns shows; working on copies keeps the caller's lists free of bchid, so each
            ' branch adds exactly one bchid column.
            Dim szBchFields As String = szFields
            Dim szBchValues As String = szValues
            ' Every branch adds its own bchid parameter to the shared aParam, while the id columns
            ' refer to SQL variables declared once in the batch; all branch rows therefore share
            ' the same id and differ only in bchid.
            mdDBUtil.mdDBInstString(szBchFields, szBchValues, "bchid", mdSQLAddParam(aParam, nBchid), "|", True)
            ' This only appends to szSQL, which is passed ByRef; nothing reaches the database
            ' until the caller runs the whole batch.
            mdSqlTSql.mdSQLTransInsert(szSQL, szTable, szBchFields, szBchValues)
        Next
    End Sub

    ''' <summary>
    ''' Runs a batch that ends by selecting an id: the id, or 0 after showing what the batch
    ''' returned instead.
    ''' </summary>
    Private Function RunForId(ByVal szSQL As String, ByVal aParam As List(Of Object)) As Integer
        ' The batch and its parameter array are sent in one call, and the value of the batch's
        ' last select comes back.
        Dim varRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        ' An Integer result means the trailing "select @id" was reached.
        If TypeOf varRet Is Integer Then Return CInt(varRet)
        ' Anything else, such as a message string selected before an early RETURN in the batch, is
        ' shown to the user instead of an id.
        AddMsg_CallBack(CStr(varRet))
        ' Callers treat 0 as "no id"; SaveMnItem, for example, skips the row when its department
        ' id is 0.
        Return 0
    End Function

    ''' <summary>
    ''' The id of the department (kitchen) with this name, created when missing.
    ''' </summary>
    Public Function GetKtnID(ByVal szKtnName As String) As Integer
        Dim dt As New DataTable
        ' The lookup checks only the first import branch, matching the department name exactly as
        ' given.
        mdSQLFillParam(" Select ktnid from TKitchen where ktnName=@name and bchid=@bchid", dt, "@name", szKtnName, "@bchid", GetImportBchList()(0))
        If dt.Rows.Count > 0 Then Return CInt(dt.Rows(0)(0))

        Dim aParam As New List(Of Object)
        Dim szColumns As String = ""
        Dim szValues As String = ""
        Dim szSQL As String = ""
        ' The new id is one above the largest ktnid in the whole table, not per branch, so one id
        ' serves every branch's copy; with a maximum of 4 the new department gets 5 everywhere.
        szSQL &= " declare @id int " & vbCrLf
        szSQL &= " declare @ktnIndex int " & vbCrLf
        szSQL &= " select @id=(ISNULL((Select max(ktnid) From TKitchen),0))+1 " & vbCrLf
        ' The display index is computed in the same way, which places the new department after all
        ' existing ones.
        szSQL &= " select @ktnIndex=(ISNULL((Select max(ktnIndex) From TKitchen),0))+1 " & vbCrLf
        ' The variables are set before the transaction opens, and only the INSERTs lie between
        ' begin and commit.
        szSQL &= " begin transaction " & vbCrLf
        ' "@id" is passed as literal SQL text rather than as a parameter, so the value list refers
        ' to the declared variable.
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnid", "@id", "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnIndex", "@ktnIndex", "|", True)
        ' Values go through mdSQLAddParam, which adds them to aParam and returns the placeholder
        ' that is written into the value list.
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnName", mdSQLAddParam(aParam, szKtnName), "|", True)
        ' A created department is active and open, with mobile, print style and sync flag all set
        ' to 0.
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnActive", mdSQLAddParam(aParam, 1), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnOpen", mdSQLAddParam(aParam, 1), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnMobile", mdSQLAddParam(aParam, 0), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnPntStyle", mdSQLAddParam(aParam, 0), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnSyncFlag", mdSQLAddParam(aParam, 0), "|", True)
        InsertForBranches(szSQL, "TKitchen", szColumns, szValues, aParam)
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' This select after the commit produces the value that RunForId reads as the new id.
        szSQL &= " select @id " & vbCrLf
        Return RunForId(szSQL, aParam)
    End Function

    ''' <summary>
    ''' The id of the supplier with this name, created with the given details when missing.
    ''' </summary>
    Public Function GetStoSupplier(ByVal szName As String, ByVal szCmpRegNo As String, ByVal szGSTNo As String,
                                   ByVal szAddr1 As String, ByVal szAddr2 As String, ByVal szAddr3 As String, ByVal szAddr4 As String, ByVal szAddr5 As String,
                                   ByVal szTel As String, ByVal szFax As String, ByVal szEmail As String) As Integer
        Dim dt As New DataTable
        ' Only rows with cstsprIsCst=0 are searched, and a name matches either the display name or
        ' the name field, in the first import branch only.
        mdSQLFillParam(" Select cstsprid from TCstSpr where cstsprIsCst=0 and (cstsprDisp=@name or cstsprName=@name) and bchid=@bchid", dt, "@name", szName, "@bchid", GetImportBchList()(0))
        If dt.Rows.Count > 0 Then Return CInt(dt.Rows(0)(0))

        Dim aParam As New List(Of Object)
        Dim szColumns As String = ""
        Dim szValues As String = ""
        Dim szSQL As String = ""
        szSQL &= " declare @id int " & vbCrLf
        ' As with the other created records, the new id is the largest cstsprid in the table plus
        ' one, and every branch uses that same id.
        szSQL &= " select @id=(ISNULL((Select max(cstsprid) From TCstSpr),0))+1 " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprid", "@id", "|", True)
        ' The one name fills both the display name and the name, so a later lookup by either field
        ' finds this supplier.
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprDisp", mdSQLAddParam(aParam, szName), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprName", mdSQLAddParam(aParam, szName), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprCmpRegNo", mdSQLAddParam(aParam, szCmpRegNo), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprGSTNo", mdSQLAddParam(aParam, szGSTNo), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprInvAddr1", mdSQLAddParam(aParam, szAddr1), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprInvAddr2", mdSQLAddParam(aParam, szAddr2), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprInvAddr3", mdSQLAddParam(aParam, szAddr3), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprInvAddr4", mdSQLAddParam(aParam, szAddr4), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprInvAddr5", mdSQLAddParam(aParam, szAddr5), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprTel", mdSQLAddParam(aParam, szTel), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprFax", mdSQLAddParam(aParam, szFax), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprEmail", mdSQLAddParam(aParam, szEmail), "|", True)
        ' The debtor code is left empty, and cstsprIsCst is 0, which is the filter the lookup
        ' above uses, so a second import of the same name reuses this record.
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprDebtorCode", mdSQLAddParam(aParam, ""), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprIsCst", mdSQLAddParam(aParam, 0), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "cstsprActive", mdSQLAddParam(aParam, 1), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "gstaccid", mdSQLAddParam(aParam, 0), "|", True)
        InsertForBranches(szSQL, "TCstSpr", szColumns, szValues, aParam)
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select @id " & vbCrLf
        Return RunForId(szSQL, aParam)
    End Function

    ''' <summary>
    ''' The id of the menu property with this name; 0, with a message, when there is none (a
    ''' property column must name an existing property).
    ''' </summary>
    Public Function GetPropID(ByVal szPropName As String) As Integer
        Dim dt As New DataTable
        ' Only this lookup trims the name before matching; the department, price and category
        ' lookups compare names as given.
        mdSQLFillParam(" Select mnpropid from TMnProp where mnpropName=@name and bchid=@bchid", dt, "@name", szPropName.Trim, "@bchid", GetImportBchList()(0))
        If dt.Rows.Count > 0 Then Return CInt(dt.Rows(0)(0))
        ' Properties are never created here: an unknown name is reported and the caller skips that
        ' property column for the row.
        AddMsg_CallBack("Property not found : " & szPropName)
        Return 0
    End Function

    ''' <summary>
    ''' The id of the menu price (price level) with this name in the department, created when
    ''' missing.
    ''' </summary>
    Private Function GetMnPriceID(ByVal szPriceName As String, ByVal nKtnid As Integer) As Integer
        Dim dt As New DataTable
        ' A price level is looked up within its department, so the same price name in two
        ' departments gives two separate records.
        mdSQLFillParam(" Select mnPriceid from TMnPrice where mnPriceName=@name and ktnid=@ktnid and bchid=@bchid", dt, "@name", szPriceName, "@ktnid", nKtnid, "@bchid", GetImportBchList()(0))
        If dt.Rows.Count > 0 Then Return CInt(dt.Rows(0)(0))

        Dim aParam As New List(Of Object)
        Dim szColumns As String = ""
        Dim szValues As String = ""
        Dim szSQL As String = ""
        szSQL &= " declare @id int " & vbCrLf
        szSQL &= " declare @idx int " & vbCrLf
        szSQL &= " select @id=(ISNULL((Select max(mnPriceid) From TMnPrice),0))+1 " & vbCrLf
        ' The index is one above the largest mnPriceIndex in the table, which puts the new level
        ' after all existing ones.
        szSQL &= " select @idx=(ISNULL((Select max(mnPriceIndex) From TMnPrice),0))+1 " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        mdDBUtil.mdDBInstString(szColumns, szValues, "mnPriceid", "@id", "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mnPriceIndex", "@idx", "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnid", mdSQLAddParam(aParam, nKtnid), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mnPriceName", mdSQLAddParam(aParam, szPriceName), "|", True)
        ' The receipt and kitchen descriptions both take the price name, because the sheet
        ' supplies no other text for them.
        mdDBUtil.mdDBInstString(szColumns, szValues, "mnPriceDespRcp", mdSQLAddParam(aParam, szPriceName), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mnPriceDespKtn", mdSQLAddParam(aParam, szPriceName), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mnPriceSyncFlag", mdSQLAddParam(aParam, 0), "|", True)
        InsertForBranches(szSQL, "TMnPrice", szColumns, szValues, aParam)
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select @id " & vbCrLf
        Return RunForId(szSQL, aParam)
    End Function

    ''' <summary>
    ''' The id of the menu category with this name under nParentid (0: a top category) in the
    ''' department, created with the colour of index szColor (gaBackColor) when missing, active and
    ''' with its name as its hierarchy name, as Menu Categories makes a category.
    ''' </summary>
    Private Function GetMnCatID(ByVal szCat As String, ByVal nParentid As Integer, ByVal nKtnid As Integer, ByVal szColor As String) As Integer
        Dim dt As New DataTable
        ' ISNULL(mncatParentid,0) lets a stored NULL parent match nParentid 0, so a top category
        ' is found whether its parent is stored as NULL or as 0.
        mdSQLFillParam(" Select mncatid from TMnCat where mncatName=@name and ktnid=@ktnid" &
                       " and ISNULL(mncatParentid,0)=@parentid and bchid=@bchid", dt, "@name", szCat, "@ktnid", nKtnid, "@parentid", nParentid, "@bchid", GetImportBchList()(0))
        If dt.Rows.Count > 0 Then Return CInt(dt.Rows(0)(0))

        ' The colour text is converted to a number and used as an index into gaBackColor; if that
        ' array has 8 entries, "3" gives index 3, while "9" or "-1" falls back to 0.
        Dim nColor As Integer = CInt(mdUtil.mdVal(szColor))
        ' An empty colour is set to index 0 explicitly, independent of the value mdVal returns for
        ' "".
        If szColor = "" OrElse nColor < 0 OrElse nColor > gaBackColor.Length - 1 Then nColor = 0
        Dim aParam As New List(Of Object)
        Dim szColumns As String = ""
        Dim szValues As String = ""
        Dim szSQL As String = ""
        szSQL &= " declare @id int " & vbCrLf
        szSQL &= " declare @idx int " & vbCrLf
        szSQL &= " select @id=(ISNULL((Select max(mncatid) From TMnCat),0))+1 " & vbCrLf
        szSQL &= " select @idx=(ISNULL((Select max(mncatIndex) From TMnCat),0))+1 " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatid", "@id", "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatIndex", "@idx", "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "ktnid", mdSQLAddParam(aParam, nKtnid), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatName", mdSQLAddParam(aParam, szCat), "|", True)
        ' The parent is stored as given, so a top category stores 0 and a sub category stores the
        ' id of the category above it.
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatParentid", mdSQLAddParam(aParam, nParentid), "|", True)
        ' Background and foreground colours are read with the same index, so the two arrays are
        ' used as parallel tables.
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatBackColor", mdSQLAddParam(aParam, gaBackColor(nColor)), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatForeColor", mdSQLAddParam(aParam, gaForeColor(nColor)), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatActive", mdSQLAddParam(aParam, 1), "|", True)
        ' The hierarchy name is only this category's own name, not the full path of its parents.
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatHierachyName", mdSQLAddParam(aParam, szCat), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatHierachyActive", mdSQLAddParam(aParam, 1), "|", True)
        mdDBUtil.mdDBInstString(szColumns, szValues, "mncatSyncFlag", mdSQLAddParam(aParam, 0), "|", True)
        InsertForBranches(szSQL, "TMnCat", szColumns, szValues, aParam)
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select @id " & vbCrLf
        Return RunForId(szSQL, aParam)
    End Function

    ''' <summary>
    ''' Checks a stock item sheet before it is saved: it needs a Name column; blank item codes get
    ''' the next number of the typed prefix and width when those are given; an item code may appear
    ''' on one row only (with UOM on, only on adjacent rows); and without "can duplicate name" a name
    ''' may appear once. Every problem is listed; False when there is any.
    ''' </summary>
    Private Function VerifyStoItem() As Boolean
        ' With no rows at all the check fails without any message.
        If _lstRow.Count = 0 Then Return False
        ' Row 0 is the header row; data rows start at index 1.
        Dim rowHdr As CRowItem = _lstRow(0)
        If Not rowHdr.ContainCol("Name") Then
            AddMsg_CallBack("ERROR HEADER - Name column not found")
            Return False
        End If

        Dim bOK As Boolean = True
        ' Both tables use lower-cased keys, so "ab1" and "AB1" count as the same code.
        Dim htCode As New Hashtable
        Dim htName As New Hashtable
        ' This holds the code of the row just before the current one, which is used to recognise
        ' UOM rows.
        Dim szPrevCode As String = Nothing
        For ii As Integer = 1 To _lstRow.Count - 1
            Dim rowItem As CRowItem = _lstRow(ii)
            Dim szCode As String = rowItem.GetValFromCol("ItemCode").Trim
            ' Automatic codes are made only when a width is set; with prefix "A", _nCodeNum 7 and
            ' width 4 the row gets "A0007" and the counter moves on to 8.
            If szCode = "" AndAlso _nCodeNumLen > 0 Then
                szCode = _szPrefixCodeNum & _nCodeNum.ToString.PadLeft(_nCodeNumLen, "0"c)
                ' The counter is a field, so numbering continues across all blank-code rows in
                ' sheet order.
                _nCodeNum += 1
                ' The generated code is written back into the row, with an ItemCode entry added if
                ' the row had none, so the save step sees the same code.
                SetVal(rowItem, "ItemCode", szCode)
            End If
            If szCode <> "" Then
                ' A row counts as a UOM row only when ckUOM is on and its code equals the previous
                ' row's code; for codes A1, A1, B2, A1 the second A1 passes and the fourth A1 is
                ' reported as a duplicate.
                Dim bUomRow As Boolean = ckUOM.Checked AndAlso szCode = szPrevCode
                If htCode.ContainsKey(szCode.ToLower) AndAlso Not bUomRow Then
                    ' Row numbers are shown as ii + 1, which counts the header as row 1.
                    AddMsg_CallBack("ERROR DUPLICATE CODE - " & szCode & " Row no: " & (ii + 1))
                    bOK = False
                End If
                ' Only the presence of the key is used; the stored row index is overwritten each
                ' time.
                htCode(szCode.ToLower) = ii
                ' A UOM row skips the name and number checks, and it keeps szPrevCode, so a run of
                ' three equal codes passes as one item with two further units.
                If bUomRow Then
                    szPrevCode = szCode
                    Continue For
                End If
            End If
            ' A row with no code sets szPrevCode to "", so the next row cannot be taken as a unit
            ' of an earlier item.
            szPrevCode = szCode

            Dim szName As String = rowItem.GetValFromCol("Name").Trim
            If Not _bCanDupName Then
                ' Blank names are counted too, so two rows with an empty Name are reported as
                ' duplicates.
                If htName.ContainsKey(szName.ToLower) Then
                    AddMsg_CallBack("ERROR DUPLICATE NAME - " & szName & " Row no: " & (ii + 1))
                    bOK = False
                End If
                htName(szName.ToLower) = ii
            End If
            ' Columns missing from the row read as "" and pass; only filled cells are tested.
            For Each szCol As String In New String() {"Price", "Price1", "Price2", "Price3", "Price4", "MinPrice", "Cost", "Qty"}
                Dim szVal As String = rowItem.GetValFromCol(szCol).Trim
                ' A filled value that IsNumeric rejects, such as "abc", is reported with its
                ' column name.
                If szVal <> "" AndAlso Not IsNumeric(szVal) Then
                    AddMsg_CallBack("ERROR NUMBER - " & szCol & " : " & szVal & " Row no: " & (ii + 1))
                    bOK = False
                End If
            Next
        Next
        ' Every row is checked before the result is returned, so all problems are listed in one
        ' pass.
        Return bOK
    End Function

    ''' <summary>
    ''' Checks a menu sheet before it is saved: it needs a Name column; without "can duplicate
    ''' name" a name may appear once in its department; prices must be numbers. Every problem is
    ''' listed; False when there is any.
    ''' </summary>
    Private Function VerifyMnItem() As Boolean
        If _lstRow.Count = 0 Then Return False
        If Not _lstRow(0).ContainCol("Name") Then
            AddMsg_CallBack("ERROR HEADER - Name column not found")
            Return False
        End If

        Dim bOK As Boolean = True
        Dim htName As New Hashtable
        For ii As Integer = 1 To _lstRow.Count - 1
            Dim rowItem As CRowItem = _lstRow(ii)
            ' The key joins department and name, so "Bar|cola" and "Kitchen|cola" are different
            ' entries and both rows are accepted.
            Dim szKey As String = (rowItem.GetValFromCol("Kitchen").Trim & "|" & rowItem.GetValFromCol("Name").Trim).ToLower
            If Not _bCanDupName Then
                If htName.ContainsKey(szKey) Then
                    ' The message shows the name as it is in the row, without trimming.
                    AddMsg_CallBack("ERROR DUPLICATE NAME - " & rowItem.GetValFromCol("Name") & " Row no: " & (ii + 1))
                    bOK = False
                End If
                htName(szKey) = ii
            End If
            ' All of the row's entries of type "price" are tested, including columns whose header
            ' carries "!!"; blank ones are skipped.
            For Each itm As CItem In rowItem.lstItem
                If itm.szType = "price" AndAlso itm.szVal.Trim <> "" AndAlso Not IsNumeric(itm.szVal.Trim) Then
                    AddMsg_CallBack("ERROR NUMBER - " & itm.szKey & " : " & itm.szVal & " Row no: " & (ii + 1))
                    bOK = False
                End If
            Next
        Next
        Return bOK
    End Function

    ''' <summary>
    ''' Sets the value of a row's field, adding the field when the row has none.
    ''' </summary>
    Private Shared Sub SetVal(ByVal rowItem As CRowItem, ByVal szKey As String, ByVal szVal As String)
        For Each itm As CItem In rowItem.lstItem
            ' The key matches case-insensitively and the first match wins, the same rule
            ' GetValFromCol uses.
            If itm.szKey.ToLower = szKey.ToLower Then
                itm.szVal = szVal
                Exit Sub
            End If
        Next
        ' A new entry gets its key as its type, so a key such as "ItemCode" is not counted as a
        ' price or property column; it goes at the end, so existing column order is kept.
        rowItem.lstItem.Add(New CItem With {.szKey = szKey, .szType = szKey, .szVal = szVal})
    End Sub

    ''' <summary>
    ''' Saves a menu sheet, one row at a time, each in its own transaction: the item in its
    ''' department and categories (Category with its sub categories, and Category1 and Category2),
    ''' its prices (the price columns; a "!!" header marks the default price) and its properties
    ''' (the property columns holding a value other than 0).
    ''' </summary>
    Private Sub SaveMnItem()
        ' Row 0 is the header row and is skipped.
        For ii As Integer = 1 To _lstRow.Count - 1
            ' Stopping takes effect between rows; rows already saved stay in the database because
            ' each one is committed on its own.
            If _bStop Then Exit Sub
            Dim rowItem As CRowItem = _lstRow(ii)
            Dim szVal As String

            szVal = rowItem.GetValFromCol("Kitchen").Trim
            ' A blank Kitchen cell puts the item in a department named "Default", which GetKtnID
            ' creates if it does not exist.
            If szVal = "" Then szVal = "Default"
            Dim nKtnid As Integer = GetKtnID(szVal)
            ' A department id of 0 means its creation failed (the reason has already been shown),
            ' and the row is skipped.
            If nKtnid = 0 Then Continue For

            ' The category chain: Category, then each sub category under the one before.
            Dim lstCat As New List(Of Integer)
            ' Starting at 0 makes the Category cell a top category.
            Dim nCatid As Integer = 0
            ' The chain stops at the first blank cell: with Category "Food", Category_sub "" and
            ' Category_sub1 "Rice", only Food is used and Rice is ignored.
            For Each szCol As String In New String() {"Category", "Category_sub", "Category_sub1", "Category_sub2", "Category_sub3"}
                szVal = rowItem.GetValFromCol(szCol).Trim
                If szVal = "" Then Exit For
                ' Only the top category takes the CatColor cell; sub categories are created with
                ' colour index 0.
                nCatid = GetMnCatID(szVal, nCatid, nKtnid, If(szCol = "Category", rowItem.GetValFromCol("CatColor"), ""))
            Next
            ' Only the deepest category of the chain is mapped to the item; Food > Rice > Fried
            ' maps the item to Fried.
            If nCatid <> 0 Then lstCat.Add(nCatid)
            For Each szCol As String In New String() {"Category1", "Category2"}
                szVal = rowItem.GetValFromCol(szCol).Trim
                If szVal <> "" Then
                    ' Category1 and Category2 are always top categories, each with its own colour
                    ' column.
                    Dim nId As Integer = GetMnCatID(szVal, 0, nKtnid, rowItem.GetValFromCol(If(szCol = "Category1", "cat1color", "cat2color")))
                    ' An id already in the list is not added again, so the item is never mapped
                    ' twice to one category.
                    If nId <> 0 AndAlso Not lstCat.Contains(nId) Then lstCat.Add(nId)
                End If
            Next

            Dim szName As String = rowItem.GetValFromCol("Name").Trim
            Dim szSQL As String = ""
            Dim aParam As New List(Of Object)
            szSQL &= " declare @mnitmid int " & vbCrLf
            szSQL &= " declare @maxidOrder int " & vbCrLf
            szSQL &= " declare @mapItmPriceIndex int " & vbCrLf
            If Not _bCanDupName Then
                ' This check runs before the transaction begins, so its RETURN leaves no open
                ' transaction, and the selected message comes back to be shown for this row.
                szSQL &= " if EXISTS(Select * From TMnItem Where ktnid=" & mdSQLAddParam(aParam, nKtnid) & " AND mnitmName=" & mdSQLAddParam(aParam, szName) & ") BEGIN select " & mdSQLAddParam(aParam, "Item Already Exist : " & szName) & " RETURN END " & vbCrLf
            End If
            ' Ids are computed once per row and shared by every branch's copy of the item.
            szSQL &= " select @mnitmid=(ISNULL((Select max(mnitmid) From TMnItem),0))+1 " & vbCrLf
            szSQL &= " select @maxidOrder=(ISNULL((Select max(mnitmSortOrder) From TMnItem),0))+1 " & vbCrLf
            ' The price index starts at the current maximum without adding 1, because each price
            ' raises it before its insert.
            szSQL &= " select @mapItmPriceIndex=(ISNULL((Select max(mapItmPriceIndex) From TMapItmPrice),0)) " & vbCrLf
            szSQL &= " begin transaction " & vbCrLf

            Dim szFields As String = ""
            Dim szValues As String = ""
            Dim szRcpName As String = rowItem.GetValFromCol("Receipt Name").Trim
            ' A blank Receipt Name takes the item name.
            If szRcpName = "" Then szRcpName = szName
            ' A second receipt line is appended after a CRLF; the export splits the stored name on
            ' the same CRLF into two columns.
            If rowItem.GetValFromCol("Receipt Name 2").Trim <> "" Then szRcpName &= vbCrLf & rowItem.GetValFromCol("Receipt Name 2").Trim
            Dim szKtnName As String = rowItem.GetValFromCol("Kitchen Name").Trim
            If szKtnName = "" Then szKtnName = szName
            ' An index outside gaBackColor falls back to 0.
            Dim nColor As Integer = CInt(mdUtil.mdVal(rowItem.GetValFromCol("itemcolor")))
            If nColor < 0 OrElse nColor > gaBackColor.Length - 1 Then nColor = 0
            Dim szActive As String = rowItem.GetValFromCol("Active").Trim
            Dim szSvcChg As String = rowItem.GetValFromCol("IsSvcChg").Trim
            Dim szSST As String = rowItem.GetValFromCol("SST Percent").Trim
            Dim szClass As String = rowItem.GetValFromCol("Classification Code").Trim

            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmid", "@mnitmid", "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "ktnid", mdSQLAddParam(aParam, nKtnid), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmName", mdSQLAddParam(aParam, szName), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmRcpName", mdSQLAddParam(aParam, szRcpName), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmKtnName", mdSQLAddParam(aParam, szKtnName), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmPLU", mdSQLAddParam(aParam, rowItem.GetValFromCol("PLU").Trim), "|", True)
            ' A blank Active cell makes the item active (1); otherwise the number in the cell is
            ' stored.
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmActive", mdSQLAddParam(aParam, If(szActive = "", 1, CInt(mdUtil.mdVal(szActive)))), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmHide", mdSQLAddParam(aParam, 0), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmKtnRcpSplit", mdSQLAddParam(aParam, 0), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "gstaccid", mdSQLAddParam(aParam, 1), "|", True)
            ' Service charge also defaults to 1 when its cell is blank.
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmSvcChg", mdSQLAddParam(aParam, If(szSvcChg = "", 1, CInt(mdUtil.mdVal(szSvcChg)))), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmGovTax", mdSQLAddParam(aParam, 1), "|", True)
            ' The key is asked for as "Commission", which does not equal the lower-case key that
            ' GetValFromCol fixes at "0", so the row's own commission value is read.
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmCommission", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Commission"))), "|", True)
            ' Only a "%" cell makes the commission a percentage (1); any other text gives 0. Point
            ' Type below follows the same rule.
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmTypeCommissionPercent", mdSQLAddParam(aParam, If(rowItem.GetValFromCol("Commission Type").Trim = "%", 1, 0)), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmPointPrice", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Point"))), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmTypePointPricePercent", mdSQLAddParam(aParam, If(rowItem.GetValFromCol("Point Type").Trim = "%", 1, 0)), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmDuration", mdSQLAddParam(aParam, 0), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmStyle", mdSQLAddParam(aParam, 0), "|", True)
            ' Colour index 0 stores 0 instead of gaBackColor(0), so an item with no colour keeps
            ' 0, unlike a created category, which stores the first colour.
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmBackColor", mdSQLAddParam(aParam, If(nColor = 0, 0, gaBackColor(nColor))), "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmForeColor", mdSQLAddParam(aParam, If(nColor = 0, 0, gaForeColor(nColor))), "|", True)
            ' A blank SST cell gives sstaccid 3; otherwise the percent is turned into an account
            ' id by GetSSTAccID.
            mdDBUtil.mdDBInstString(szFields, szValues, "sstaccid", mdSQLAddParam(aParam, If(szSST = "", 3, GetSSTAccID(CDec(mdUtil.mdVal(szSST))))), "|", True)
            ' A blank classification cell gives "022".
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmClassificationCode", mdSQLAddParam(aParam, If(szClass = "", "022", szClass)), "|", True)
            ' All three sort orders get the same new number, which places the item after every
            ' existing item.
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmSortOrder", "@maxidOrder", "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmSortKtn", "@maxidOrder", "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmSortRcp", "@maxidOrder", "|", True)
            mdDBUtil.mdDBInstString(szFields, szValues, "mnitmSyncFlag", mdSQLAddParam(aParam, 0), "|", True)
            InsertForBranches(szSQL, "TMnItem", szFields, szValues, aParam)

            For Each nMapCat As Integer In lstCat
                szFields = ""
                szValues = ""
                mdDBUtil.mdDBInstString(szFields, szValues, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mncatid", mdSQLAddParam(aParam, nMapCat), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "ktnid", mdSQLAddParam(aParam, nKtnid), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmCatSyncFlag", mdSQLAddParam(aParam, 0), "|", True)
                InsertForBranches(szSQL, "TMapItmCat", szFields, szValues, aParam)
            Next

            ' This counts only filled price cells, so n follows the same numbering that
            ' GetPriceVal uses.
            Dim nPrice As Integer = rowItem.GetPricePropCount("price")
            For n As Integer = 0 To nPrice - 1
                Dim szKey As String = ""
                Dim szPrice As String = ""
                Dim bDefault As Boolean = False
                If Not rowItem.GetPriceVal("price", n, szKey, szPrice, bDefault) Then Continue For
                ' The key has its "!!" part removed, so "Large !! default" creates or finds the
                ' price level "Large" in this department.
                Dim nPriceid As Integer = GetMnPriceID(szKey, nKtnid)
                If nPriceid = 0 Then Continue For
                ' The increment is written once per price, before its inserts, so all branches
                ' share one index for this price and the next price gets one more.
                szSQL &= " select @mapItmPriceIndex=@mapItmPriceIndex+1 " & vbCrLf
                szFields = ""
                szValues = ""
                mdDBUtil.mdDBInstString(szFields, szValues, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mnPriceid", mdSQLAddParam(aParam, nPriceid), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPricePrice", mdSQLAddParam(aParam, mdUtil.mdVal(szPrice)), "|", True)
                ' With no column marked "!!" the first price is the default.
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceDefault", mdSQLAddParam(aParam, If(bDefault OrElse (n = 0 AndAlso Not HasDefaultPrice(rowItem)), 1, 0)), "|", True)
                ' The price category name is set to "-".
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceCatName", mdSQLAddParam(aParam, "-"), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "ktnid", mdSQLAddParam(aParam, nKtnid), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceIndex", "@mapItmPriceIndex", "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceType", mdSQLAddParam(aParam, mdConst.enumMnItmPriceType.MultiplePrice), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceRate", mdSQLAddParam(aParam, 1), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceBase", mdSQLAddParam(aParam, ""), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceUnit", mdSQLAddParam(aParam, ""), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceSyncFlag", mdSQLAddParam(aParam, 0), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceCommission", mdSQLAddParam(aParam, 0), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPriceTypeCommissionPercent", mdSQLAddParam(aParam, 0), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapItmPricePointRedeem", mdSQLAddParam(aParam, 0), "|", True)
                InsertForBranches(szSQL, "TMapItmPrice", szFields, szValues, aParam)
            Next

            Dim nProp As Integer = rowItem.GetPricePropCount("prop")
            For n As Integer = 0 To nProp - 1
                Dim szKey As String = ""
                Dim szProp As String = ""
                If Not rowItem.GetPropVal("prop", n, szKey, szProp) Then Continue For
                ' A cell of "0" (spaces trimmed) skips the property; any other filled value, such
                ' as "1", maps it.
                If szProp.Trim = "0" Then Continue For
                ' GetPropID only looks names up, so an unknown property is reported and skipped,
                ' while the item itself is still saved.
                Dim nPropid As Integer = GetPropID(szKey)
                If nPropid = 0 Then Continue For
                szFields = ""
                szValues = ""
                mdDBUtil.mdDBInstString(szFields, szValues, "mnitmid", "@mnitmid", "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mnpropid", mdSQLAddParam(aParam, nPropid), "|", True)
                mdDBUtil.mdDBInstString(szFields, szValues, "mapitmpropSyncFlag", mdSQLAddParam(aParam, 0), "|", True)
                InsertForBranches(szSQL, "TMapItmProp", szFields, szValues, aParam)
            Next

            ' This update uses gnBchid, the branch the program runs as, not the import branches.
            szSQL &= " Update TCommon set comDateTime=GetDate() where comid=6 and bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
            szSQL &= " COMMIT TRANSACTION " & vbCrLf
            szSQL &= " Select @mnitmid " & vbCrLf
            ' A progress line is shown every 20 rows (rows 20, 40, …).
            If ii Mod 20 = 0 Then AddMsg_CallBack("save row " & ii)
            ' Errors are caught per row, so one failing row is reported and the rest still run.
            Try
                Dim objRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
                ' A non-Integer result, such as the "Item Already Exist" message, is shown; an
                ' Integer means the row was saved.
                If Not TypeOf objRet Is Integer Then AddMsg_CallBack(CStr(objRet))
            Catch ex As Exception
                AddMsg_CallBack(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' True when any filled price entry's header has "!!"; this decides whether the first price
    ''' becomes the default.
    ''' </summary>
    Private Shared Function HasDefaultPrice(ByVal rowItem As CRowItem) As Boolean
        ' Blank cells are ignored here, as in GetPriceVal, so both functions agree on which "!!"
        ' columns count.
        Return rowItem.lstItem.Any(Function(itm) itm.szType = "price" AndAlso itm.szKey.Contains("!!") AndAlso itm.szVal <> "")
    End Function

    ''' <summary>
    ''' Saves a further unit of measure of a stock item: a row whose item code is that of the row
    ''' above (UOM import). The unit, its rate ("UOM Rate", 1 when blank), prices, cost and bar
    ''' code come from the row.
    ''' </summary>
    Private Sub SaveStoItemUom(ByVal rowItem As CRowItem)
        Dim szCode As String = rowItem.GetValFromCol("ItemCode").Trim
        Dim szUnit As String = rowItem.GetValFromCol("unitName").Trim
        ' Both the item code and the unit are needed; the message carries no row number.
        If szCode = "" OrElse szUnit = "" Then
            AddMsg_CallBack("ERROR UOM - item code and unit are needed")
            Exit Sub
        End If
        Dim szRate As String = rowItem.GetValFromCol("UOM Rate").Trim

        Dim aParam As New List(Of Object)
        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSQL As String = ""
        szSQL &= " declare @stoitmid int " & vbCrLf
        szSQL &= " declare @id int " & vbCrLf
        ' The item is found by code alone, with no branch filter, and TOP 1 picks one row when
        ' several share the code.
        szSQL &= " set @stoitmid=(Select TOP 1 stoitmid From TStoItmAcc Where stoitmCode=" & mdSQLAddParam(aParam, szCode) & ") " & vbCrLf
        ' This check comes before the transaction, so RETURN leaves nothing open and RunForId
        ' shows the message.
        szSQL &= " if @stoitmid is null BEGIN select " & mdSQLAddParam(aParam, "Item Not Found : " & szCode) & " RETURN END " & vbCrLf
        szSQL &= " select @id=(ISNULL((Select max(stoitmuomid) From TStoItmUom),0))+1 " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomid", "@id", "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmid", "@stoitmid", "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomUnit", mdSQLAddParam(aParam, szUnit), "|", True)
        ' A blank rate gives 1; "12" stores 12 for this unit.
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomRate", mdSQLAddParam(aParam, If(szRate = "", 1, mdUtil.mdVal(szRate))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomBarCode", mdSQLAddParam(aParam, rowItem.GetValFromCol("Barcode").Trim), "|", True)
        ' The cost cell fills both the cost price and the moving average.
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomCostPrice", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Cost"))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomMvAvg", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Cost"))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomPrice", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Price"))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomPrice1", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Price1"))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomPrice2", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Price2"))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomPrice3", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Price3"))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomPrice4", mdSQLAddParam(aParam, mdUtil.mdVal(rowItem.GetValFromCol("Price4"))), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomActive", mdSQLAddParam(aParam, 1), "|", True)
        ' Both default flags are 0, so an imported unit does not become a default unit.
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomPchDefault", mdSQLAddParam(aParam, 0), "|", True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmuomSpyDefault", mdSQLAddParam(aParam, 0), "|", True)
        InsertForBranches(szSQL, "TStoItmUom", szFields, szValues, aParam)
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select @id " & vbCrLf
        ' The returned id is not used, but RunForId still shows any message the batch returns.
        RunForId(szSQL, aParam)
    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' The branch whose items are exported: this branch, or at head office the first branch of the
    ''' chosen edit group.
    ''' </summary>
    Private Function GetExportBchid() As Integer
        ' The group is used only when a group name is chosen in cbGrpEdit; otherwise this branch
        ' is exported.
        If gnBchid = 9999 AndAlso _dtGrpEdit IsNot Nothing AndAlso cbGrpEdit.Text <> "" Then
            Dim ar() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(cbGrpEdit.Text) & "'")
            ' The first matching row in the group table decides the branch.
            If ar.Length > 0 Then Return CInt(ar(0)("bchid"))
        End If
        Return _bchid
    End Function

    ''' <summary>
    ''' Writes a sheet in the import layout: cell A1 is the type marker, the header row names the
    ''' columns from B on with "##" closing each section, and the data rows follow from row 2 up to
    ''' a "##" row.
    ''' </summary>
    Private Sub WriteSheet(ByVal szFile As String, ByVal szMarker As String, ByVal lstHeader As List(Of String), ByVal lstRow As List(Of Object()))
        ' Each call starts a new Excel instance through COM interop and a new workbook.
        Dim xlApp As New Excel.Application
        Dim xlBook As Excel.Workbook = xlApp.Workbooks.Add
        Dim xlSheet As Excel.Worksheet = xlApp.Sheets(1)
        ' The marker in A1 is what tells the sheet's type apart.
        xlSheet.Cells(1, 1).Value = szMarker
        For c As Integer = 0 To lstHeader.Count - 1
            ' Headers start in column B (c + 2) on row 1, and data cells use the same offset, so
            ' column c of a row lines up with header c.
            xlSheet.Cells(1, c + 2).Value = lstHeader(c)
        Next
        For r As Integer = 0 To lstRow.Count - 1
            For c As Integer = 0 To lstRow(r).Length - 1
                Dim v As Object = lstRow(r)(c)
                ' Nothing and DBNull leave the cell empty, and the import reads an empty cell as
                ' "" (for example, GetPriceVal skips it).
                If v IsNot Nothing AndAlso v IsNot DBNull.Value Then xlSheet.Cells(r + 2, c + 2).Value = v
            Next
        Next
        ' "##" in column B after the last row ends the data for the import.
        xlSheet.Cells(lstRow.Count + 2, 2).Value = "##"
        ' Any earlier export at the same path is removed before saving.
        If System.IO.File.Exists(szFile) Then System.IO.File.Delete(szFile)
        xlBook.SaveAs(szFile)
        xlApp.Workbooks.Close()
    End Sub

    ''' <summary>
    ''' This is the reverse of the import's colour mapping: a stored colour equal to gaBackColor(3)
    ''' exports as 3.
    ''' </summary>
    Private Function ColorIndex(ByVal objColor As Object) As Integer
        Dim nColor As Integer = CInt(mdUtil.mdVal(objColor))
        ' A stored 0, which the item import writes for index 0, exports as 0, so the colour
        ' survives a round trip.
        If nColor = 0 Then Return 0
        Dim n As Integer = Array.IndexOf(gaBackColor, nColor)
        ' A colour that is not in gaBackColor exports as index 0.
        Return If(n < 0, 0, n)
    End Function

    ''' <summary>
    ''' Exports the menu items to MnItm.xlsx in the temporary folder, as a "##FNB##" sheet: the
    ''' item fields, then a column for each price (the default one marked "!!") and for each
    ''' property ("1" where the item has it).
    ''' </summary>
    Private Sub DoExportMnItem()
        Dim nBchid As Integer = GetExportBchid()
        Dim dtItem As New DataTable
        mdSQLFillParam(String.Format(szSQL_ExportMenuItem, "@bchid", ""), dtItem, "@bchid", nBchid)
        Dim ds As New DataSet
        ' Both result sets come from one call: prices in mnPriceIndex order as Tables(0), and
        ' properties in mnpropIndex order as Tables(1).
        mdSQLFillParam(" SELECT p.mnitmid, c.mnPriceName, p.mapItmPricePrice, p.mapItmPriceDefault FROM TMapItmPrice AS p JOIN TMnPrice AS c ON c.mnPriceid=p.mnPriceid AND c.bchid=p.bchid WHERE p.bchid=@bchid ORDER BY c.mnPriceIndex; " &
                       " SELECT m.mnitmid, p.mnpropName FROM TMapItmProp AS m JOIN TMnProp AS p ON p.mnpropid=m.mnpropid AND p.bchid=m.bchid WHERE m.bchid=@bchid ORDER BY p.mnpropIndex; ", ds, "@bchid", nBchid)
        Dim dtPrice As DataTable = ds.Tables(0)
        Dim dtProp As DataTable = ds.Tables(1)
        ' Distinct keeps the first appearance, so the price columns follow mnPriceIndex order.
        Dim lstPrice As List(Of String) = dtPrice.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("mnPriceName"))).Distinct().ToList()
        Dim lstProp As List(Of String) = dtProp.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("mnpropName"))).Distinct().ToList()
        ' The first price row flagged as default anywhere names the single "!!" column; on import,
        ' every item with a value in that column takes it as its default.
        Dim szDefault As String = dtPrice.Rows.Cast(Of DataRow)().Where(Function(r) CBool(mdUtil.mdVal(r("mapItmPriceDefault")))).Select(Function(r) CStr(r("mnPriceName"))).FirstOrDefault()

        ' The order of these names must match the aVal indexes 0 to 24 set below.
        Dim aField() As String = {"Kitchen", "Category", "CatColor", "Category_sub", "Category_sub1", "Category_sub2", "Category_sub3", "Category1", "cat1color", "Category2", "cat2color",
                                  "PLU", "Name", "Receipt Name", "Receipt Name 2", "Kitchen Name", "Commission", "Commission Type", "Active", "itemcolor",
                                  "Point", "Point Type", "IsSvcChg", "SST Percent", "Classification Code"}
        Dim lstHeader As New List(Of String)(aField)
        ' The sections are the fields, "##", the prices, "##", the properties, "##"; with 25
        ' fields, price p sits at index 26 + p and property p at index 27 + price count + p.
        lstHeader.Add("##")
        lstHeader.AddRange(lstPrice.Select(Function(s) If(s = szDefault, s & " !! default", s)))
        lstHeader.Add("##")
        lstHeader.AddRange(lstProp)
        lstHeader.Add("##")

        Dim lstRow As New List(Of Object())
        ' dtItem can hold several rows per item, one per category mapping, as the use of aRow(1)
        ' and aRow(2) shows; grouping by mnitmid makes one sheet row per item.
        For Each grp In dtItem.Rows.Cast(Of DataRow)().GroupBy(Function(r) CInt(r("mnitmid")))
            Dim aRow() As DataRow = grp.ToArray()
            Dim dr As DataRow = aRow(0)
            ' The array is sized to the header, so the "##" positions stay Nothing and their cells
            ' are left blank.
            Dim aVal(lstHeader.Count - 1) As Object
            ' The item's category chain, top category first; a further mapping is Category1/2.
            Dim lstChain As New List(Of String)
            ' Reading the levels from 5 down to 1 and skipping nulls gives the chain top first;
            ' with levels 1 "Fried", 2 "Rice", 3 "Food" and 4 and 5 null, the chain is Food, Rice,
            ' Fried.
            For k As Integer = 5 To 1 Step -1
                If dr("mncatName" & k) IsNot DBNull.Value Then lstChain.Add(CStr(dr("mncatName" & k)))
            Next
            aVal(0) = dr("Kitchen")
            For k As Integer = 0 To Math.Min(lstChain.Count, 5) - 1
                ' Chain position k goes to index 1 for k = 0 (Category) and to 2 + k otherwise
                ' (Category_sub to Category_sub3), which skips CatColor at index 2.
                aVal(If(k = 0, 1, 2 + k)) = lstChain(k)
            Next
            ' CatColor comes from the first row's category.
            aVal(2) = ColorIndex(dr("mncatBackColor"))
            ' The second and third mappings become Category1 and Category2 with their colours; a
            ' fourth mapping is not exported.
            If aRow.Length > 1 AndAlso aRow(1)("mncatName1") IsNot DBNull.Value Then aVal(7) = aRow(1)("mncatName1") : aVal(8) = ColorIndex(aRow(1)("mncatBackColor"))
            If aRow.Length > 2 AndAlso aRow(2)("mncatName1") IsNot DBNull.Value Then aVal(9) = aRow(2)("mncatName1") : aVal(10) = ColorIndex(aRow(2)("mncatBackColor"))
            ' The receipt name is split on CRLF into Receipt Name and Receipt Name 2, the reverse
            ' of how the import joins them.
            Dim szRcp() As String = mdUtil.mdStr(dr("Receipt+Name")).Split(New String() {vbCrLf}, StringSplitOptions.None)
            aVal(11) = dr("PLU")
            aVal(12) = dr("Name")
            aVal(13) = szRcp(0)
            aVal(14) = If(szRcp.Length > 1, szRcp(1), "")
            aVal(15) = dr("Kitchen+Name")
            aVal(16) = dr("Commission")
            aVal(17) = dr("Commission+Type")
            aVal(18) = dr("Active")
            aVal(19) = ColorIndex(dr("mnitmBackColor"))
            aVal(20) = dr("Point")
            aVal(21) = dr("Point+Type")
            aVal(22) = dr("IsSvcChg")
            aVal(23) = dr("SST+Percent")
            aVal(24) = dr("Classification+Code")
            Dim nMnitmid As Integer = grp.Key
            For p As Integer = 0 To lstPrice.Count - 1
                Dim ar() As DataRow = dtPrice.Select("mnitmid=" & nMnitmid & " AND mnPriceName='" & mdSQLMkStr(lstPrice(p)) & "'")
                ' The cell stays blank when the item has no price at that level.
                If ar.Length > 0 Then aVal(aField.Length + 1 + p) = ar(0)("mapItmPricePrice")
            Next
            For p As Integer = 0 To lstProp.Count - 1
                ' "1" marks a property the item has; the import maps any value other than "0".
                If dtProp.Select("mnitmid=" & nMnitmid & " AND mnpropName='" & mdSQLMkStr(lstProp(p)) & "'").Length > 0 Then aVal(aField.Length + 2 + lstPrice.Count + p) = "1"
            Next
            lstRow.Add(aVal)
        Next
        WriteSheet(clsCommon.GetTmpFolder & "\MnItm.xlsx", "##FNB##", lstHeader, lstRow)
        ' The count is the number of items, not the number of dtItem rows.
        AddMsg_CallBack("Export menu item : " & lstRow.Count)
    End Sub

    ''' <summary>
    ''' Exports the stock items to StoItm.xlsx in the temporary folder, as a "##STO##" sheet whose
    ''' columns are those the stock import reads ("+" in a column name stands for a space).
    ''' </summary>
    Private Sub DoExportStoItem()
        Dim dt As New DataTable
        mdSQLFillParam(String.Format(szSQL_ExportStockItem, "@bchid", ""), dt, "@bchid", GetExportBchid())
        ' The numeric stoitmType is turned into text by its position in this array, from 0 (Stock)
        ' to 4 (Assembly).
        Dim aType() As String = {"Stock", "Service", "Expenses", "BOM", "Assembly"}
        ' The two raw columns are left out of the sheet but are still read below to fill ItemType
        ' and CatColor.
        Dim lstCol As List(Of DataColumn) = dt.Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName <> "stoitmType" AndAlso c.ColumnName <> "stoitmCatBackColor").ToList()
        ' Header c stays aligned with lstCol(c), with "+" turned into a space so the names match
        ' what the import reads.
        Dim lstHeader As List(Of String) = lstCol.Select(Function(c) c.ColumnName.Replace("+", " ")).ToList()
        lstHeader.Add("##")
        Dim lstRow As New List(Of Object())
        For Each dr As DataRow In dt.Rows
            Dim aVal(lstHeader.Count - 1) As Object
            For c As Integer = 0 To lstCol.Count - 1
                Select Case lstCol(c).ColumnName
                    Case "ItemType"
                        Dim nType As Integer = CInt(mdUtil.mdVal(dr("stoitmType")))
                        ' A type outside 0 to 4 exports as "".
                        aVal(c) = If(nType >= 0 AndAlso nType < aType.Length, aType(nType), "")
                    Case "CatColor"
                        aVal(c) = ColorIndex(dr("stoitmCatBackColor"))
                    Case Else
                        aVal(c) = dr(lstCol(c).ColumnName)
                End Select
            Next
            lstRow.Add(aVal)
        Next
        WriteSheet(clsCommon.GetTmpFolder & "\StoItm.xlsx", "##STO##", lstHeader, lstRow)
        ' The count is the number of stock rows written.
        AddMsg_CallBack("Export stock item : " & lstRow.Count)
    End Sub

#End Region

End Class

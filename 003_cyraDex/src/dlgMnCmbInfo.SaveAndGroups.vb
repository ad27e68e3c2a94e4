' Saves the combo groups edited in this dialog to TMnCmb in one SQL transaction and, when an
' e-order merchant code is set, sends the saved rows to the e-order service. Each clsItem ties one
' group's grid, buttons and text boxes to a DataTable of chosen menu items, and keeps the values
' it was loaded with so Save can tell whether anything changed. Save checks for changes, numbers
' the non-empty groups, deletes the parent's old rows, inserts one row per chosen item and then
' calls ImportMnCombo, which reads the rows back and posts them. The Set* methods must be used
' when loading, or the Prev* baselines stay at their defaults and Save sees a change. The shared
' click handler and the checkbox handler route delete buttons to their group and enable or reset
' the group fields.
Option Strict Off
Option Explicit On

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class dlgMnCmbInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when nothing changed or the SQL script returned an Integer, and False after
    ''' showing the returned error, so the caller can use the result to decide whether to close.
    ''' </summary>
    Private Function Save() As Boolean
        Dim bExisted As Boolean = False
        Save = False

        ' A group counts as changed if a flag is set or any text box differs from its loaded
        ' baseline. For example, txtMinSel "2" against _nPrevMinSel 1 stops the scan at that
        ' group.
        For nG = 0 To _cItem.Length - 1
            If _cItem(nG)._bDirty = True _
                OrElse _cItem(nG)._nPrevMinSel <> CInt(mdVal(_cItem(nG)._txtMinSel.Text.Trim)) _
                OrElse _cItem(nG)._nPrevMaxSel <> CInt(mdVal(_cItem(nG)._txtMaxSel.Text.Trim)) _
                OrElse _cItem(nG)._bImgDirty = True _
                OrElse _cItem(nG)._nPrevFreeQty <> CInt(mdVal(_cItem(nG)._txtFreeQty.Text.Trim)) _
                OrElse _cItem(nG)._szPrevCmbName <> _cItem(nG)._txtCmbName.Text.Trim _
                OrElse _cItem(nG)._szPrevCmbDesp <> _cItem(nG)._txtCmbDesp.Text.Trim _
                OrElse _cItem(nG)._nPrevType <> (If(ckAdvCmbItem.Checked = True, 1, 0)) _
                OrElse _cItem(nG)._nPrevMaxPerItem <> CInt(mdVal(_cItem(nG)._txtMaxPerItem.Text.Trim)) _
            Then
                bExisted = True
                Exit For
            End If
        Next
        ' Having nothing to save counts as success, and no SQL is sent.
        If bExisted = False Then
            Save = True
            Exit Function
        End If

        ' Only groups that hold rows get a save id, so stored group numbers have no gaps. For
        ' example, if groups 0 and 2 have rows and group 1 is empty, they get ids 1 and 2. An
        ' empty group keeps its old _nSaveid, but the insert loop skips it.
        Dim nSaveid As Integer = 1
        For nG = 0 To _cItem.Length - 1
            If _cItem(nG)._dtCmb.Rows.Count > 0 Then
                _cItem(nG)._nSaveid = nSaveid
                nSaveid = nSaveid + 1
            End If
        Next

        Dim szCmdFld As String = ""
        Dim szCmdVal As String = ""

        Dim szCmdPriFld As String = ""

        Dim szCmdt As String = ""

        mdWait(True)

        ' The whole save is one script built as text and sent once, so the declarations must come
        ' before any statement that uses them.
        szCmdt += " declare @mnitmid int " & vbCrLf
        szCmdt += " declare @Count int " & vbCrLf
        szCmdt += " declare @subid int " & vbCrLf
        szCmdt += " declare @maxidOrder int " & vbCrLf
        szCmdt += " declare @maxidKtn int " & vbCrLf
        szCmdt += " declare @maxidRcp int " & vbCrLf

        szCmdt += " declare @id int " & vbCrLf
        ' @id is the highest mncmbid for _nRefBchid plus one. Nothing in the script increments it,
        ' so every row inserted here, for every branch, gets the same mncmbid.
        szCmdt += " select @id=(ISNULL((Select max(mncmbid) From TMnCmb where bchid=" & _nRefBchid & "),0)) " & vbCrLf
        szCmdt += " select @id=@id + 1 " & vbCrLf
        ' The deletes and inserts all fall between this BEGIN and the COMMIT added near the end.
        szCmdt += " begin transaction " & vbCrLf

        ' With no group edit name, the delete is filtered only by parent id, so it matches that
        ' parent's rows in every branch. In a group edit, it deletes once per branch listed in
        ' _dtGrpEdit.
        If _szGrpEditName = "" Then
            mdSQLTransDelete(szCmdt, "TMnCmb", "mncmbParentid=" & _mnitmid)
        Else
            For drG = 0 To _dtGrpEdit.Rows.Count - 1
                mdSQLTransDelete(szCmdt, "TMnCmb", "mncmbParentid=" & _mnitmid & " and bchid=" & _dtGrpEdit.Rows(drG)("bchid"))
            Next
        End If

        For nG = 0 To _cItem.Length - 1
            If _cItem(nG)._dtCmb.Rows.Count > 0 Then
                ' Each chosen item becomes one row. nI + 1 gives a 1-based mncmbChildIndex, and
                ' ImportMnCombo orders by it.
                For nI = 0 To _cItem(nG)._dtCmb.Rows.Count - 1
                    Dim dr As DataRow = _cItem(nG)._dtCmb.Rows(nI)

                    szCmdFld = ""
                    szCmdVal = ""

                    ' Without the AdvanceComboItem module bit, or with the checkbox cleared, the
                    ' text boxes are forced to min 1, max 1 and free 0 before being read. Stored
                    ' rows then match what ckAdvCmbItem_CheckedChanged shows. Resetting again on
                    ' each row changes nothing.
                    If (gModuleType And enumModuleType.AdvanceComboItem) = 0 OrElse ckAdvCmbItem.Checked = False Then
                        _cItem(nG)._txtMinSel.Text = "1"
                        _cItem(nG)._txtMaxSel.Text = "1"
                        _cItem(nG)._txtFreeQty.Text = "0"
                    End If

                    mdDBInstString(szCmdFld, szCmdVal, "mncmbid", "@id", "|", True)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbParentid", _mnitmid, "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbChildid", dr("mnitmid"), "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbChildGrp", _cItem(nG)._nSaveid, "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbChildIndex", nI + 1, "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbSyncFlag", 0, "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbName", _cItem(nG)._txtCmbName.Text.Trim, "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbDesp", _cItem(nG)._txtCmbDesp.Text.Trim, "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbType", If(ckAdvCmbItem.Checked = True, 1, 0), "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbMinSel", mdVal(_cItem(nG)._txtMinSel.Text), "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbMaxSel", mdVal(_cItem(nG)._txtMaxSel.Text), "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbFreeQty", mdVal(_cItem(nG)._txtFreeQty.Text), "|", False)
                    mdDBInstString(szCmdFld, szCmdVal, "mncmbMaxPerItem", mdVal(_cItem(nG)._txtMaxPerItem.Text), "|", False)
                    ' The image is stored only on a group's first row, and only if one exists.
                    ' Later rows, and mncmbFS on every row, get empty strings.
                    If nI = 0 Then
                        If _cItem(nG)._imgTN Is Nothing Then
                            mdDBInstString(szCmdFld, szCmdVal, "mncmbTN", "", "|", False)
                            mdDBInstString(szCmdFld, szCmdVal, "mncmbFS", "", "|", False)
                        Else
                            mdDBInstString(szCmdFld, szCmdVal, "mncmbTN", clsCommon.ConvertByteArrayToBase64(_cItem(nG)._imgTN), "|", False)
                            mdDBInstString(szCmdFld, szCmdVal, "mncmbFS", "", "|", False)
                        End If
                    Else
                        mdDBInstString(szCmdFld, szCmdVal, "mncmbTN", "", "|", False)
                        mdDBInstString(szCmdFld, szCmdVal, "mncmbFS", "", "|", False)
                    End If

                    ' szCmdFld and szCmdVal are the same for every branch. Copying them per branch
                    ' lets each insert append just its own bchid, instead of piling up one bchid
                    ' per branch on the shared strings.
                    If _szGrpEditName = "" Then
                        mdDBInstString(szCmdFld, szCmdVal, "bchid", _nRefBchid, szCmdPriFld, False)
                        mdSQLTransInsert(szCmdt, "TMnCmb", szCmdFld, szCmdVal)
                    Else
                        For drG = 0 To _dtGrpEdit.Rows.Count - 1
                            Dim szCmdFld2 As String = szCmdFld
                            Dim szCmdVal2 As String = szCmdVal

                            mdDBInstString(szCmdFld2, szCmdVal2, "bchid", _dtGrpEdit.Rows(drG)("bchid"), szCmdPriFld, False)
                            mdSQLTransInsert(szCmdt, "TMnCmb", szCmdFld2, szCmdVal2)
                        Next
                    End If
                Next
            End If
        Next

        ' Stamps the TCommon row for comid 6 of the current branch with the save time, inside the
        ' same transaction.
        szCmdt += " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & mdConst.gnBchid & vbCrLf

        szCmdt += " COMMIT TRANSACTION " & vbCrLf
        ' The trailing SELECT 1 is what makes mdSQLTransEndRet hand back an Integer on success.
        ' Any other return is treated as an error text and shown to the user.
        szCmdt += " Select 1 " & vbCrLf

        Dim oRet = mdSQLTransEndRet(szCmdt, False)
        If TypeOf oRet Is Integer Then

            ' The e-order upload runs only when a merchant code is configured. Its outcome does
            ' not change Save's result, because ImportMnCombo reports its own errors.
            If gszEOderMchtCode <> "" Then
                ImportMnCombo(_mnitmid)
            End If

            Save = True
        Else
            MsgBox(oRet, vbExclamation)
        End If

        mdWait(False)
    End Function

    ''' <summary>
    ''' Reads back every TMnCmb row for parent nId, with no branch filter, under short aliases, and
    ''' posts them to AddMenuCmb. If no rows remain, it calls DelMenuCmb instead. It returns True
    ''' only when AddMenuCmb answers with a JSON object that has no "jb" member; every other path
    ''' returns False.
    ''' </summary>
    Private Function ImportMnCombo(nId As Integer) As Boolean
        ImportMnCombo = False

        Try
            Dim szField As String = ""

            ' The aliases become the JSON property names inside ListOfCmb, so renaming one changes
            ' what the service receives.
            szField += "mncmbParentid AS 'sj'"
            szField += ", mncmbChildid AS 'sk'"
            szField += ", mncmbChildGrp AS 'sl'"
            szField += ", mncmbChildIndex AS 'sm'"
            szField += ", mncmbMinSel AS 'sn'"
            szField += ", mncmbMaxSel AS 'so'"
            szField += ", mncmbFreeQty AS 'su'"
            szField += ", mncmbMaxPerItem AS 'tm'"
            szField += ", mncmbName AS 'st'"
            szField += ", mncmbDesp AS 'sx'"
            szField += ", mncmbTN AS 'sv'"
            szField += ", mncmbFS AS 'sw'"


            Dim szCmd As String = ""
            Dim szCmd2 As String
            ' The ORDER BY sends rows grouped by mncmbChildGrp and, within a group, in
            ' mncmbChildIndex order, matching how Save numbered them.
            szCmd2 = " SELECT " & szField & " FROM TMnCmb WHERE mncmbParentid=" & nId & " ORDER BY mncmbParentid,mncmbChildGrp,mncmbChildIndex "

            Dim dt As New DataTable
            Using clsDB As New clsSQLConn(mdGetSQLConnectString(False))
                clsDB.FillData(szCmd2, dt, Nothing)
            End Using


            ' With no rows left, for example after every group was emptied, the service is asked
            ' to delete the combo for nId, and that response is not inspected.
            If dt.Rows.Count = 0 Then
                Dim oJObject0 As New JObject
                oJObject0.Add("av", "5000")
                oJObject0.Add("kp", gszEOderMchtCode)
                oJObject0.Add("lu", nId)

                Dim oData As Object = oJObject0

                Dim oRet = clsApiSvc.GetJsonResponse(mdGetEOrderURL() & "/api/Order/DelMenuCmb", oData)
            Else
                Dim oJObject As New JObject
                oJObject.Add("av", "5000")
                oJObject.Add("kp", gszEOderMchtCode)
                oJObject.Add("bo", False)

                oJObject.Add("ListOfCmb", mdDataTableToJToken(dt))

                Dim oData As Object = oJObject

                Dim oRet = clsApiSvc.GetJsonResponse(mdGetEOrderURL() & "/api/Order/AddMenuCmb", oData)
                ' The response counts as a JSON object only if its text starts with "{" and ends
                ' with "}". Anything else is shown raw as the failure text.
                If oRet.ToString.StartsWith("{") AndAlso oRet.ToString.EndsWith("}") Then
                    ' A "jb" member marks a failure, and "kt" lists the failed entries. The first
                    ' column of each entry is parsed as an item id, and text that fails to parse
                    ' becomes 0. For example, ids 12 and 40 build szCond "12,40", which is used to
                    ' look up item names in TMnItem.
                    If oRet("jb") IsNot Nothing Then
                        Dim dtMsg As DataTable = JsonConvert.DeserializeObject(Of DataTable)(Newtonsoft.Json.JsonConvert.SerializeObject(oRet("kt")))

                        Dim szErr As String = "Combo Item Upload To EOrder failed "
                        Dim szCond As String = ""
                        For II As Integer = 0 To dtMsg.Rows.Count - 1
                            If szCond <> "" Then
                                szCond += ","
                            End If
                            Dim nItmId As Integer = 0
                            Integer.TryParse(dtMsg(II)(0).ToString, nItmId)
                            szCond += nItmId.ToString
                        Next

                        Dim dtMnItm As DataTable
                        szCmd2 = " SELECT mnitmName FROM TMnItem WHERE mnitmid IN (" & szCond & ") "
                        dtMnItm = New DataTable
                        Using clsDB As New clsSQLConn(mdGetSQLConnectString(False))
                            clsDB.FillData(szCmd2, dtMnItm, Nothing)
                        End Using
                        For nG As Integer = 0 To dtMnItm.Rows.Count - 1
                            ' szErr starts non-empty, so every error line is placed on a new line
                            ' after the heading.
                            If szErr <> "" Then
                                szErr += vbCrLf
                            End If
                            szErr += String.Format("{0} of {1} : {2} : Error : {3}", nG + 1, dtMnItm.Rows.Count, dtMnItm.Rows(nG)("mnitmName"), "Combo Item Not Found")
                        Next
                        MsgBox(szErr, vbCritical)
                        Exit Try
                    End If

                    ImportMnCombo = True
                Else
                    MsgBox("Combo Item Upload To EOrder failed : " & oRet.ToString, vbCritical)
                    Exit Try
                End If
            End If

        Catch ex As Exception
            ' Any exception, including one from the lookups or the HTTP call, is logged and shown,
            ' and the result stays False.
            clsCommon.LogException("ImportMnCombo.Error : ", ex, "")
            MsgBox("ComboUploadToEOrder.Error : " & ex.Message, vbCritical)
        End Try

        Exit Function
    End Function



    ''' <summary>
    ''' Holds the state of one combo group: its controls, the DataTable behind its grid, the values
    ''' it was loaded with (the Prev* fields), and the dirty flags that Save checks.
    ''' </summary>
    Private Class clsItem
        ''' <summary>
        ''' Rows are the menu items chosen for this group. The grid shows them through a DataView,
        ''' and Save writes one TMnCmb row for each.
        ''' </summary>
        Public _dtCmb As DataTable
        ''' <summary>
        ''' Set by AddMnItm and DelMnItm. The Set* methods never set it.
        ''' </summary>
        Public _bDirty As Boolean
        Public _nId As Integer
        ''' <summary>
        ''' Assigned by Save just before inserting. It is the group number written to mncmbChildGrp.
        ''' </summary>
        Public _nSaveid As Integer
        Public _dgLV As DataGridView
        Public _btAddBtn As Button
        Public _btDelBtn As Button
        Public _btImgBtn As Button
        Public _txtMinSel As TextBox
        Public _txtMaxSel As TextBox
        Public _txtFreeQty As TextBox
        Public _txtCmbName As TextBox
        Public _txtCmbDesp As TextBox
        Public _txtMaxPerItem As TextBox
        Public _nPrevType As Integer
        Public _nPrevMinSel As Integer
        Public _nPrevMaxSel As Integer
        Public _nPrevFreeQty As Integer
        Public _szPrevCmbName As String
        Public _szPrevCmbDesp As String
        Public _nPrevMaxPerItem As Integer
        ''' <summary>
        ''' Set only by AddImage, so an image loaded through SetImage does not count as a change.
        ''' </summary>
        Public _bImgDirty As Boolean
        Public _imgTN() As Byte

        ''' <summary>
        ''' Dirty flags start False, and the Prev* fields keep their defaults until the matching
        ''' Set* method is called. The table columns and the grid binding are set up here.
        ''' </summary>
        Public Sub New(ByVal nId As Integer, ByVal dgLV As DataGridView,
                       ByVal btAddBtn As Button, ByVal btDelBtn As Button,
                       ByVal txtMinSel As TextBox, ByVal txtMaxSel As TextBox,
                       ByVal txtFreeQty As TextBox, ByVal txtCmbName As TextBox,
                       ByVal btImgBtn As Button, ByVal txtCmbDesp As TextBox,
                       ByVal txtMaxPerItem As TextBox)

            _nId = nId
            _bDirty = False
            _bImgDirty = False
            _imgTN = Nothing
            _dtCmb = New DataTable
            _dgLV = dgLV
            _btAddBtn = btAddBtn
            _btDelBtn = btDelBtn
            _btImgBtn = btImgBtn
            _txtMinSel = txtMinSel
            _txtMaxSel = txtMaxSel
            _txtFreeQty = txtFreeQty
            _txtCmbName = txtCmbName
            _txtCmbDesp = txtCmbDesp
            _txtMaxPerItem = txtMaxPerItem

            InitListStyle(_dgLV)
            InitListItem(_dtCmb, _dgLV)
        End Sub

        ''' <summary>
        ''' Only one cell can be selected at a time, and users cannot add rows in the grid, so rows
        ''' come only through AddMnItm. Deleting rows is allowed.
        ''' </summary>
        Private Sub InitListStyle(ByVal dgLV As DataGridView)
            dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
            dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

            dgLV.RowHeadersVisible = False
            dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            dgLV.AllowUserToResizeRows = False

            dgLV.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgLV.MultiSelect = False

            dgLV.AllowUserToOrderColumns = True
            dgLV.StandardTab = False
            dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            dgLV.ShowCellToolTips = False
            dgLV.AllowUserToDeleteRows = True
            dgLV.AllowUserToAddRows = False
            dgLV.ReadOnly = False
        End Sub

        ''' <summary>
        ''' The columns are added before the view is bound. The lines after the DataSource
        ''' assignment look up grid columns by these names, so they rely on the columns being
        ''' generated when the source is set. Of the columns, only mnitmName stays visible.
        ''' </summary>
        Private Sub InitListItem(ByVal dtCmb As DataTable, ByVal dgLV As DataGridView)
            Dim dv As DataView = New DataView(dtCmb)

            dtCmb.Columns.Add("mnitmid", Type.GetType("System.Int32"))
            dtCmb.Columns.Add("mnitmName", Type.GetType("System.String"))
            dtCmb.Columns.Add("ktnid", Type.GetType("System.Int32"))
            dtCmb.Columns.Add("mncmbMinSel", Type.GetType("System.Int32"))
            dtCmb.Columns.Add("mncmbMaxSel", Type.GetType("System.Int32"))
            dtCmb.Columns.Add("mncmbFreeQty", Type.GetType("System.Int32"))
            dtCmb.Columns.Add("mncmbName", Type.GetType("System.String"))
            dtCmb.Columns.Add("mncmbMaxPerItem", Type.GetType("System.Int32"))

            dv.AllowNew = True
            dgLV.DataSource = dv
            dgLV.AutoGenerateColumns = False
            dgLV.Columns("mnitmid").Visible = False
            dgLV.Columns("ktnid").Visible = False

            dgLV.Columns("mncmbMinSel").Visible = False
            dgLV.Columns("mncmbMaxSel").Visible = False
            dgLV.Columns("mncmbFreeQty").Visible = False
            dgLV.Columns("mncmbName").Visible = False
            dgLV.Columns("mncmbMaxPerItem").Visible = False

            dgLV.Columns("mnitmName").ReadOnly = True
            dgLV.Columns("mnitmName").HeaderText = "Name"
            dgLV.Columns("mnitmName").SortMode = DataGridViewColumnSortMode.NotSortable

            dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
        End Sub

        ''' <summary>
        ''' Compares against the stored button, so the shared click handlers can find which group
        ''' owns the sender. IsDelButton and IsImgButton work the same way.
        ''' </summary>
        Public Function IsAddButton(ByVal AddButton As Button) As Boolean
            If AddButton.Equals(_btAddBtn) Then
                IsAddButton = True
            Else
                IsAddButton = False
            End If
        End Function

        Public Function IsDelButton(ByVal DelButton As Button) As Boolean
            If DelButton.Equals(_btDelBtn) Then
                IsDelButton = True
            Else
                IsDelButton = False
            End If
        End Function

        Public Function IsImgButton(ByVal ImgButton As Button) As Boolean
            If ImgButton.Equals(_btImgBtn) Then
                IsImgButton = True
            Else
                IsImgButton = False
            End If
        End Function

        ''' <summary>
        ''' Flags the group as changed and appends the item. Only mnitmid and mnitmName are filled;
        ''' the other columns stay null.
        ''' </summary>
        Public Function AddMnItm(ByVal mnitmid As Integer, ByVal mnitmName As String) As Boolean
            _bDirty = True

            Dim drNew As DataRow = _dtCmb.NewRow()
            drNew("mnitmName") = mnitmName
            drNew("mnitmid") = mnitmid
            _dtCmb.Rows.Add(drNew)

            Return True
        End Function

        ''' <summary>
        ''' Marks the group dirty before checking the selection, so Save treats the group as changed
        ''' even when no row was removed.
        ''' </summary>
        Public Function DelMnItm() As Boolean
            _bDirty = True

            If Not _dgLV.SelectedRows Is Nothing AndAlso _dgLV.SelectedRows.Count > 0 Then
                _dgLV.Rows.RemoveAt(_dgLV.CurrentRow.Index)
            End If

            If Not _dgLV.CurrentRow Is Nothing Then
                _dgLV.Rows.RemoveAt(_dgLV.CurrentRow.Index)
            End If

            Return True
        End Function

        ''' <summary>
        ''' Used when the user picks an image. Unlike SetImage, it raises _bImgDirty so Save writes
        ''' the new thumbnail.
        ''' </summary>
        Public Function AddImage(ByVal imgTN() As Byte) As Boolean
            _bImgDirty = True
            _imgTN = imgTN

            Return True
        End Function

        ''' <summary>
        ''' Records the loaded value as the baseline Save compares with, then shows it. Option
        ''' Strict Off lets the Integer be assigned to Text. The other Set* methods follow the same
        ''' pattern.
        ''' </summary>
        Public Function SetMinSel(ByVal nQty As Integer) As Boolean
            _nPrevMinSel = nQty
            _txtMinSel.Text = nQty
            Return True
        End Function

        Public Function SetMaxSel(ByVal nQty As Integer) As Boolean
            _nPrevMaxSel = nQty
            _txtMaxSel.Text = nQty
            Return True
        End Function

        Public Function SetFreeQty(ByVal nQty As Integer) As Boolean
            _nPrevFreeQty = nQty
            _txtFreeQty.Text = nQty
            Return True
        End Function

        Public Function SetMaxPerItem(ByVal nQty As Integer) As Boolean
            _nPrevMaxPerItem = nQty
            _txtMaxPerItem.Text = nQty
            Return True
        End Function

        Public Function SetCmbName(ByVal szName As String) As Boolean
            _szPrevCmbName = szName
            _txtCmbName.Text = szName
            Return True
        End Function

        ''' <summary>
        ''' Sets the thumbnail for loading only, without marking the image as changed.
        ''' </summary>
        Public Function SetImage(ByVal imgTN() As Byte) As Boolean
            _imgTN = imgTN
            Return True
        End Function

        Public Function SetCmbDesp(ByVal szDesp As String) As Boolean
            _szPrevCmbDesp = szDesp
            _txtCmbDesp.Text = szDesp
            Return True
        End Function
    End Class

    Private Delegate Sub DoStuffDelegate(ByVal mnitmid As Integer, ByVal mnitmName As String)

    ''' <summary>
    ''' Handles all fifteen delete buttons. It acts only on the first group whose delete button is
    ''' the sender.
    ''' </summary>
    Private Sub btDel1_Click(sender As Object, e As EventArgs) Handles btDel1.Click, btDel2.Click, btDel3.Click, btDel6.Click, btDel5.Click, btDel4.Click, btDel9.Click, btDel8.Click, btDel7.Click, btDel10.Click, btDel11.Click, btDel12.Click, btDel13.Click, btDel14.Click, btDel15.Click
        'Delete button
        For nG As Integer = 0 To _cItem.Length - 1
            If _cItem(nG).IsDelButton(DirectCast(sender, Button)) Then
                _cItem(nG).DelMnItm()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fields are enabled only when gModuleType has the AdvanceComboItem bit and the box is
    ''' checked. If the bit is missing, the And gives 0 and the fields stay disabled whatever the
    ''' checkbox shows.
    ''' </summary>
    Private Sub ckAdvCmbItem_CheckedChanged(sender As Object, e As EventArgs) Handles ckAdvCmbItem.CheckedChanged
        Dim bEnable As Boolean = True
        If (gModuleType And enumModuleType.AdvanceComboItem) = 0 OrElse ckAdvCmbItem.Checked = False Then
            bEnable = False
        End If

        For I As Integer = 0 To _cItem.Length - 1
            ' When disabling, groups that have rows are reset to free 0, min 1 and max 1, the same
            ' values Save forces. Groups without rows keep their text.
            If bEnable = False AndAlso _cItem(I)._dgLV.RowCount > 0 Then
                _cItem(I)._txtFreeQty.Text = "0"
                _cItem(I)._txtMinSel.Text = "1"
                _cItem(I)._txtMaxSel.Text = "1"
            End If

            _cItem(I)._txtMaxPerItem.Enabled = bEnable
            _cItem(I)._txtFreeQty.Enabled = bEnable
            _cItem(I)._txtMinSel.Enabled = bEnable
            _cItem(I)._txtMaxSel.Enabled = bEnable
            _cItem(I)._txtCmbDesp.Enabled = bEnable
            _cItem(I)._txtCmbName.Enabled = bEnable
            _cItem(I)._btImgBtn.Enabled = bEnable

        Next
    End Sub
End Class

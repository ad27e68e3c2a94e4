''' <summary>
''' Lists customers in a grid for a parent frmCustInfo form and shows the selected customer's
''' extra-field grid. DoSearch turns the chosen category, search text or date parts and the view and
''' type filters into a WHERE clause. It runs the two-statement query from szSQL_CusList and merges
''' the rows into lcdtList, which dgLV shows through a DataView. SelChange then passes the selection
''' to the parent, and DispCstEx loads that customer's TCstDataEx cells into _dtListEx, which Save
''' later rewrites in one transaction. AddItem, ReplaceItem and DelSelItem keep lcdtList in step
''' with changes, while _bDataLoading and lcInitialized hold off selection handling, searching and
''' resizing until data and layout are ready.
''' </summary>
Public Class ctrlCustList

    ''' <summary>
    ''' Picks the source the list reads from and deletes in: VCst and TCst for Cst, TCstStoDpst for
    ''' StoDpst; public so the host can switch it.
    ''' </summary>
    Public _nViewType As mdConst.enumTCstViewType = mdConst.enumTCstViewType.Cst
    ''' <summary>
    ''' Passed as the local-only flag to the list, extra-data and SMS queries; Load sets it True
    ''' when a branch is set and the CustomerCentralized module flag is clear.
    ''' </summary>
    Dim _bUseLocalConnOnly As Boolean = False
    ''' <summary>
    ''' Stays False until Load finishes, so DoResize and DoSearch return at once if triggered before
    ''' then.
    ''' </summary>
    Dim lcInitialized As Boolean = False

    ''' <summary>
    ''' Rows shown in dgLV; its columns are fixed in InitListItem and results are merged with
    ''' MissingSchemaAction.Ignore, so query columns not declared there are dropped.
    ''' </summary>
    Dim lcdtList As New DataTable
    ''' <summary>
    ''' Holds one customer's extra cells, one column per TCstColEx row named 001, 002 and so on;
    ''' stays Nothing until InitListItemEx builds it.
    ''' </summary>
    Dim _dtListEx As DataTable
    ''' <summary>
    ''' True while results are being merged, so dgLV_SelectionChanged does not run SelChange for
    ''' every row added.
    ''' </summary>
    Dim _bDataLoading As Boolean = False

    ''' <summary>
    ''' Card reader objects; IsMyCardReady recreates them when they have been set to Nothing.
    ''' </summary>
    Dim _myid As New MYIDLib.MyIDCom
    Dim _myidError As New MYIDLib.MyIDErrorsCom
    ''' <summary>
    ''' Reader to connect to, set by IsMyCardReady to the first entry of the reader list.
    ''' </summary>
    Dim _szMyCardReader As String = ""

    Const _szCtrlName As String = "ctrlCustList"

    ''' <summary>
    ''' Six count queries, each returning its own result table, check whether the customer id in {0}
    ''' is referenced elsewhere; DelSelItem refuses the delete if any count is above zero.
    ''' </summary>
    Private Shared szSQL_SQLCustDel As String = <a><![CDATA[

select count(*) from TTrnHdr Where cstid={0}
select count(*) from TTrnHdr Where compcstid={0}
select count(*) from TCstPoint Where cstid={0}
select count(*) from TCstPym Where cstid={0}
select count(*) from TAxisCstEye Where cstid={0}
select count(*) from TTrnKnkOff Where cstid={0}

     ]]></a>.Value

    ''' <summary>
    ''' 101 slots (indexes 0 to 100); InitListItemEx fills the first empty slot with a new list for
    ''' each combo-box column it builds.
    ''' </summary>
    Dim _lstCstDataCombo(100) As List(Of String)

    ''' <summary>
    ''' WHERE clause of the last search, put in front of the next one with AND when ckPrvSch is
    ''' checked.
    ''' </summary>
    Private _szPrevSch As String = ""

    ''' <summary>
    ''' Returns two statements, a total count of matches and the rows themselves, with {0} the WHERE
    ''' clause and {1} a TOP prefix or empty. Callers read Tables(0) for the count and Tables(1) for
    ''' the rows. Aliasing cstid as ID and cstDispName as Display fills the ID and Display columns
    ''' of lcdtList. Any other view type returns an empty string.
    ''' </summary>
    Private Function szSQL_CusList() As String
        Dim szSQL As String = ""

        If _nViewType = mdConst.enumTCstViewType.Cst Then
            szSQL = <a><![CDATA[

 Select count(cstid) from VCst Where {0}
 Select {1} cstid as ID , cstDispName as Display,* from VCst Where {0}

     ]]></a>.Value
        ElseIf _nViewType = mdConst.enumTCstViewType.StoDpst Then
            szSQL = <a><![CDATA[

 Select count(cstid) from TCstStoDpst Where {0}
 Select {1} cstid as ID , cstDispName as Display, * from TCstStoDpst Where {0}

     ]]></a>.Value
        End If

        Return szSQL

    End Function

    ''' <summary>
    ''' InitListItem must run before any search because it gives lcdtList its columns; lcInitialized
    ''' is set last so the final DoResize actually lays out the splitter.
    ''' </summary>
    Private Sub ctrlCustList_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Call mdTools.mdChgCulture(Me, GetType(ctrlCustList))

        LoadComboBoxCategory()
        InitListStyle()
        InitListItem()

        ' With a branch set and the CustomerCentralized bit clear in gModuleType, list queries go
        ' to the local connection only.
        If mdConst.gnBchid <> 0 Then
            If mdConst.gnBchid <> 0 OrElse mdConst.gnBchid <> 9999 Then
                If (mdConst.gModuleType And mdConst.enumModuleType.CustomerCentralized) = 0 Then
                    _bUseLocalConnOnly = True
                End If
            End If
        End If

        ' The registry string is converted to Boolean; a stored 0, which is also the default when
        ' the value is absent, disables the card button.
        btReadMyCard.Enabled = mdRegistry.mdRegGetLocalMachineString("CardReaderDevice", "0")

        ' The date panel takes the same position as the text panel; cbSchCat_SelectedIndexChanged
        ' shows one or the other.
        pnlSchDate.Visible = False
        pnlSchDate.Top = pnlSchText.Top

        lcInitialized = True

        Call DoResize()
    End Sub

    ''' <summary>
    ''' Read-only full-row grid; multi-select lets SendSMS act on several customers, while SelChange
    ''' treats anything other than exactly one selected row as no selection.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = True
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub
    ''' <summary>
    ''' Same settings as InitListStyle but for dgEx; LVEditMode later switches row headers, adding,
    ''' deleting and editing on or off.
    ''' </summary>
    Private Sub InitListStyleEx()
        dgEx.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgEx.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgEx.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgEx.RowHeadersVisible = False
        dgEx.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgEx.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgEx.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgEx.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgEx.MultiSelect = True
        dgEx.AllowUserToOrderColumns = True
        dgEx.StandardTab = False
        dgEx.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgEx.ShowCellToolTips = False
        dgEx.AllowUserToDeleteRows = False
        dgEx.AllowUserToAddRows = False
        dgEx.ReadOnly = True
    End Sub
    ''' <summary>
    ''' Declares the lcdtList schema and binds it to dgLV through a DataView and BindingSource. The
    ''' grid generates its columns from that schema, which is why each dgLV.Columns lookup below
    ''' finds a column of the same name. The ID and Display names must match the aliases in
    ''' szSQL_CusList.
    ''' </summary>
    Private Sub InitListItem()

        Dim dv As DataView = New DataView(lcdtList)
        lcdtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("cstCmpRegNo", Type.GetType("System.String"))
        lcdtList.Columns.Add("ID", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("Display", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstIC", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstTel", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstSMS", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstRace", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstBirthday", Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("cstCardNum", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstExpiredDate", Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("cstAddr1", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstAddr2", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstAddr3", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstAddr4", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstAddr5", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstAddr6", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstAddr7", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstCitizen", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstEmail", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstMale", Type.GetType("System.Boolean"))
        lcdtList.Columns.Add("cstActive", Type.GetType("System.Boolean"))
        lcdtList.Columns.Add("cstMemo", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstDateCreated", Type.GetType("System.String"))
        lcdtList.Columns.Add("cstLastModifiedUser", Type.GetType("System.String"))

        Dim _bs As New BindingSource()
        _bs.DataSource = dv
        ' AllowNew is off so the binding never offers a blank placeholder row.
        dv.AllowNew = False
        dgLV.DataSource = _bs

        ' The company registration number column is shown only under the key code K5YqH and stays
        ' hidden otherwise.
        If clsKeyCode.GetKeyCode = "K5YqH" Then
            dgLV.Columns("cstCmpRegNo").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Company", "")
        Else
            dgLV.Columns("cstCmpRegNo").Visible = False
        End If

        dgLV.Columns("bchid").Visible = False
        ' ID stays hidden but is read by GetSelCustId, SendSMS and DelSelItem.
        dgLV.Columns("ID").Visible = False
        dgLV.Columns("ID").Width = 50
        dgLV.Columns("ID").ReadOnly = True

        dgLV.Columns("Display").Width = 160
        dgLV.Columns("Display").ReadOnly = True
        dgLV.Columns("Display").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Display", "")

        Dim szColName As String = ""

        szColName = "cstIC"
        dgLV.Columns(szColName).HeaderText = mdTools.mdGetLangString(_szCtrlName, "IC", "")
        dgLV.Columns(szColName).HeaderCell.ContextMenuStrip = cmsdgColHdr
        ' The menu item is named after its column so cmsdgColHdr_Opening and cmsdgColHdr_Click can
        ' find it by the name cstIC.
        cmsdgColHdr.Items.Add(dgLV.Columns(szColName).HeaderText, Nothing, AddressOf cmsdgColHdr_Click).Name = szColName

        dgLV.Columns("cstTel").Width = 100
        dgLV.Columns("cstTel").ReadOnly = True
        dgLV.Columns("cstTel").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Tel", "")
        szColName = "cstTel"
        dgLV.Columns(szColName).HeaderCell.ContextMenuStrip = cmsdgColHdr
        cmsdgColHdr.Items.Add(dgLV.Columns(szColName).HeaderText, Nothing, AddressOf cmsdgColHdr_Click).Name = szColName

        dgLV.Columns("cstSMS").Width = 100
        dgLV.Columns("cstSMS").ReadOnly = True
        dgLV.Columns("cstSMS").HeaderText = mdTools.mdGetLangString(_szCtrlName, "SMS", "")
        szColName = "cstSMS"
        dgLV.Columns(szColName).HeaderCell.ContextMenuStrip = cmsdgColHdr
        cmsdgColHdr.Items.Add(dgLV.Columns(szColName).HeaderText, Nothing, AddressOf cmsdgColHdr_Click).Name = szColName

        dgLV.Columns("cstRace").ReadOnly = True
        dgLV.Columns("cstRace").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Race", "")
        dgLV.Columns("cstRace").HeaderCell.ContextMenuStrip = cmsdgColHdr
        cmsdgColHdr.Items.Add(dgLV.Columns("cstRace").HeaderText, Nothing, AddressOf cmsdgColHdr_Click)

        ' Under the key codes Wa7jK and K5YqH the first two address fields are labelled Department
        ' and Division instead.
        If clsKeyCode.GetKeyCode = "Wa7jK" OrElse clsKeyCode.GetKeyCode = "K5YqH" Then
            dgLV.Columns("cstAddr1").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Department", "")
        Else
            dgLV.Columns("cstAddr1").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Addr1", "")
        End If
        dgLV.Columns("cstAddr1").HeaderCell.ContextMenuStrip = cmsdgColHdr
        cmsdgColHdr.Items.Add(dgLV.Columns("cstAddr1").HeaderText, Nothing, AddressOf cmsdgColHdr_Click)

        If clsKeyCode.GetKeyCode = "Wa7jK" OrElse clsKeyCode.GetKeyCode = "K5YqH" Then
            dgLV.Columns("cstAddr2").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Division", "")
        Else
            dgLV.Columns("cstAddr2").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Addr2", "")
        End If
        dgLV.Columns("cstAddr2").HeaderCell.ContextMenuStrip = cmsdgColHdr
        cmsdgColHdr.Items.Add(dgLV.Columns("cstAddr2").HeaderText, Nothing, AddressOf cmsdgColHdr_Click)

        dgLV.Columns("cstAddr3").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Addr3", "")
        dgLV.Columns("cstAddr4").HeaderText = mdTools.mdGetLangString(_szCtrlName, "City", "")
        dgLV.Columns("cstAddr5").HeaderText = mdTools.mdGetLangString(_szCtrlName, "State", "")
        dgLV.Columns("cstAddr6").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Postcode", "")
        dgLV.Columns("cstAddr7").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Country", "")
        dgLV.Columns("cstCitizen").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Citizen", "")
        dgLV.Columns("cstMemo").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Memo", "")
        dgLV.Columns("cstMale").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Female", "")
        dgLV.Columns("cstActive").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Active", "")
        dgLV.Columns("cstEmail").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Email", "")
        dgLV.Columns("cstCardNum").HeaderText = mdTools.mdGetLangString(_szCtrlName, "CardNum", "")

        ' The branch code column is shown only when gnBchid is 9999, the same value DelSelItem
        ' checks before deleting locally.
        If mdConst.gnBchid = 9999 Then
            dgLV.Columns("bchinfoCode").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Branch", "")
            dgLV.Columns("bchinfoCode").Visible = True
        Else
            dgLV.Columns("bchinfoCode").Visible = False
        End If

        dgLV.Columns("cstExpiredDate").HeaderText = mdTools.mdGetLangString(_szCtrlName, "ExpiredDate", "")
        ' Date columns display as day/month/year and are right aligned, with headers aligned to
        ' match.
        dgLV.Columns("cstExpiredDate").DefaultCellStyle.Format = "dd/MM/yyyy"
        dgLV.Columns("cstExpiredDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("cstExpiredDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("cstBirthday").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Birthday", "")
        dgLV.Columns("cstBirthday").DefaultCellStyle.Format = "dd/MM/yyyy"
        dgLV.Columns("cstBirthday").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("cstBirthday").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("cstDateCreated").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Created", "")
        dgLV.Columns("cstDateCreated").DefaultCellStyle.Format = "dd/MM/yyyy"
        dgLV.Columns("cstDateCreated").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("cstDateCreated").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("cstLastModifiedUser").ReadOnly = True
        dgLV.Columns("cstLastModifiedUser").HeaderText = mdTools.mdGetLangString(_szCtrlName, "Modifier", "")

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
        dgLV.DefaultCellStyle.ForeColor = Color.Black

    End Sub


    ''' <summary>
    ''' Builds _dtListEx from TCstColEx ordered by cstcolexColIndex. The row at position n becomes
    ''' column n+1 in three-digit form, so the first is 001 and the tenth is 010, and its
    ''' cstcolexType picks the column type. That 1-based position is the cstdataexCol number used by
    ''' DispCstEx, Save and the combo query, so reordering TCstColEx changes which stored cells land
    ''' in which column.
    ''' </summary>
    Private Sub InitListItemEx()
        Dim ds As DataSet
        Dim dt As DataTable

        _dtListEx = New DataTable()

        ' Bound before any columns are added, so each column added to _dtListEx below also appears
        ' in dgEx, where it is then looked up by name.
        Dim dv As DataView = New DataView(_dtListEx)
        Dim _bs As New BindingSource()
        _bs.DataSource = dv
        dgEx.DataSource = _bs

        ds = New DataSet()
        mdSqlComm.mdSQLFillData(" Select * from TCstColEx order by cstcolexColIndex; ", ds, False, Nothing)
        dt = ds.Tables(0)

        For nCCol As Integer = 0 To dt.Rows.Count - 1
            Dim szCName As String = (nCCol + 1).ToString("000")
            ' Bool maps to Boolean, Int to Int32, String to String, Money to Decimal and Date to
            ' DateTime, while ComboBox becomes a String column shown as a combo box.
            If dt.Rows(nCCol)("cstcolexType") = mdConst.enumColType.TypeBool Then
                _dtListEx.Columns.Add(szCName, Type.GetType("System.Boolean"))
            ElseIf dt.Rows(nCCol)("cstcolexType") = mdConst.enumColType.TypeInt Then
                _dtListEx.Columns.Add(szCName, Type.GetType("System.Int32"))
            ElseIf dt.Rows(nCCol)("cstcolexType") = mdConst.enumColType.TypeString Then
                _dtListEx.Columns.Add(szCName, Type.GetType("System.String"))
            ElseIf dt.Rows(nCCol)("cstcolexType") = mdConst.enumColType.TypeMoney Then
                _dtListEx.Columns.Add(szCName, Type.GetType("System.Decimal"))
            ElseIf dt.Rows(nCCol)("cstcolexType") = mdConst.enumColType.TypeComboBox Then
                ' The combo column is created by hand with Name and DataPropertyName both set to
                ' szCName, so it binds to the String column of the same name added next.
                Dim cbc As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()
                cbc.HeaderText = dt.Rows(nCCol)("cstcolexName")
                cbc.Name = szCName
                cbc.DataPropertyName = szCName
                cbc.ValueType = Type.GetType("System.String")
                cbc.SortMode = DataGridViewColumnSortMode.NotSortable
                dgEx.Columns.Add(cbc)
                _dtListEx.Columns.Add(szCName, Type.GetType("System.String"))

                ' Claims the first unused slot of _lstCstDataCombo; when all 101 slots are filled
                ' the loop finds none and allocates nothing.
                For nIdx As Integer = 0 To _lstCstDataCombo.Length - 1
                    If _lstCstDataCombo(nIdx) Is Nothing Then
                        _lstCstDataCombo(nIdx) = New List(Of String)()
                        Exit For
                    End If
                Next

                ' Offers each distinct string already stored in this column across customers as a
                ' sorted drop-down choice; nCCol+1 matches the 1-based cstdataexCol.
                Dim ddt As DataTable = New DataTable()
                mdSqlComm.mdSQLFillData(" Select distinct cstdataexStr from TCstDataEx where cstdataexCol=" & (nCCol + 1) & " order by cstdataexStr; ", ddt, _bUseLocalConnOnly, Nothing)
                For nC As Integer = 0 To ddt.Rows.Count - 1
                    cbc.Items.Add(ddt.Rows(nC)(0))
                Next

            ElseIf dt.Rows(nCCol)("cstcolexType") = mdConst.enumColType.TypeDate Then
                _dtListEx.Columns.Add(szCName, Type.GetType("System.DateTime"))
                dgEx.Columns(szCName).DefaultCellStyle.Format = "dd/MM/yyyy"
            End If

            dgEx.Columns(szCName).HeaderText = dt.Rows(nCCol)("cstcolexName")

        Next

        dgEx.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
        dgEx.DefaultCellStyle.ForeColor = Color.Black

    End Sub


    ''' <summary>
    ''' Fills the view filter (Active, Inactive, All) and the customer type (Personal, Company);
    ''' DoSearch compares their Text with these literal English strings, so the items and those
    ''' comparisons must change together.
    ''' </summary>
    Private Sub LoadComboBoxCategory()

        pnlSchDate.Hide()

        ' Starts the category on the localized Name string; DoSearch builds a clause only when the
        ' text is one of its literal category names and exits without searching otherwise.
        cbSchCat.Text = mdTools.mdGetLangString(Me.Name, "Name", "")

        cbView.DropDownStyle = ComboBoxStyle.DropDownList
        cbView.Items.Add("Active")
        cbView.Items.Add("Inactive")
        cbView.Items.Add("All")
        cbView.SelectedIndex = 0

        cbCstType.DropDownStyle = ComboBoxStyle.DropDownList
        cbCstType.Items.Add("Personal")
        cbCstType.Items.Add("Company")
        cbCstType.SelectedIndex = 0

    End Sub

    Private Sub ctrlCustList_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Call DoResize()
    End Sub

    ''' <summary>
    ''' Places the split container just under the search text panel and fills the rest of gpList,
    ''' leaving a 2-pixel bottom margin; the second panel is collapsed and hidden on each resize
    ''' after Load.
    ''' </summary>
    Private Sub DoResize()
        If lcInitialized = True Then
            SplitContainer1.Top = pnlSchText.Bottom + 3
            SplitContainer1.Height = gpList.Height - SplitContainer1.Top - 2
            SplitContainer1.Panel2Collapsed = True
            SplitContainer1.Panel2.Hide()
        End If
    End Sub

    Public Sub DoFocus()
        txtSch.Focus()
    End Sub

    ''' <summary>
    ''' Returns the selection through ByRef arguments; lType is always 0, and the id and branch both
    ''' come back 0 when no row is current.
    ''' </summary>
    Public Sub GetSelItem(ByRef lId As Integer, ByRef lType As Integer, ByRef nBchid As Integer)

        Dim lCustid As Integer = GetSelCustId()
        lId = lCustid
        lType = 0   'Cst
        nBchid = GetSelBchidId()

    End Sub

    ''' <summary>
    ''' Reads the hidden ID cell of the current row, or returns 0 when the grid has no current row,
    ''' which callers treat as no customer.
    ''' </summary>
    Public Function GetSelCustId() As Integer
        Dim nCustid As Integer
        If dgLV.CurrentRow Is Nothing Then
            nCustid = 0
        Else
            nCustid = dgLV.CurrentRow.Cells("ID").Value
        End If
        Return nCustid
    End Function

    ''' <summary>
    ''' Converts the hidden bchid cell with mdVal; if that throws, it falls back to the session's
    ''' gnBchid instead of failing.
    ''' </summary>
    Public Function GetSelBchidId() As Integer
        Dim nBchid As Integer

        If dgLV.CurrentRow Is Nothing Then
            nBchid = 0
        Else
            Try
                nBchid = mdUtil.mdVal(dgLV.CurrentRow.Cells("bchid").Value)
            Catch ex As Exception
                nBchid = mdConst.gnBchid
            End Try
        End If
        Return nBchid
    End Function

    Public Function GetSelCustDisp() As String
        Dim szDisp As String
        If dgLV.CurrentRow Is Nothing Then
            szDisp = ""
        Else
            szDisp = dgLV.CurrentRow.Cells("Display").Value
        End If
        Return szDisp
    End Function
    ''' <summary>
    ''' Unlike GetSelBchidId, this returns the branch cell as a String, or an empty string when
    ''' nothing is current; SelChange passes this form to the parent.
    ''' </summary>
    Public Function GetSelBchid() As String
        Dim szBchid As String
        If dgLV.CurrentRow Is Nothing Then
            szBchid = ""
        Else
            szBchid = dgLV.CurrentRow.Cells("bchid").Value
        End If
        Return szBchid
    End Function

    ''' <summary>
    ''' Appends one customer, fetched by id in the current branch, to the end of lcdtList and
    ''' selects it. Because lcdtList has no primary key, Merge adds the row rather than updating a
    ''' matching one, so an already listed customer is refreshed through ReplaceItem instead.
    ''' </summary>
    Public Sub AddItem(ByVal nCustid As Integer)
        Dim szSQL As String
        Dim szSch As String
        Dim ds As DataSet

        Call mdUtil.mdWait(True)

        szSch = "Cstid=" & nCustid

        szSch &= " AND bchid=" & mdConst.gnBchid

        szSQL = String.Format(szSQL_CusList(), szSch, "top 500")

        ds = New DataSet()
        ' Suppresses SelectionChanged while merging; SelChange is called once afterwards.
        _bDataLoading = True
        mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)
        lcdtList.Merge(ds.Tables(1), True, MissingSchemaAction.Ignore)
        lcdtList.AcceptChanges()
        _bDataLoading = False

        If lcdtList.Rows.Count = 0 Then
        Else
            ' With one row or fewer no current cell is set; otherwise the last row becomes current
            ' on a visible cell. Column 0 is the branch code, visible only when gnBchid is 9999,
            ' so under K5YqH it is used when shown, and Display, column 4, is used otherwise.
            If dgLV.RowCount <= 1 Then
            Else
                If clsKeyCode.GetKeyCode = "K5YqH" AndAlso dgLV.Columns(0).Visible Then
                    dgLV.CurrentCell = dgLV.Rows(lcdtList.Rows.Count - 1).Cells(0)
                Else
                    dgLV.CurrentCell = dgLV.Rows(lcdtList.Rows.Count - 1).Cells(4)
                End If
            End If

            Call SelChange()
        End If

        Call mdUtil.mdWait(False)

    End Sub

    ''' <summary>
    ''' Refreshes a listed customer in place: fetches its row without a TOP limit, finds the first
    ''' lcdtList row whose ID equals nCustid and copies each column the query also returned. The
    ''' customer must be present both in the list and in the query result for the current branch.
    ''' </summary>
    Public Sub ReplaceItem(ByVal nCustid As Integer, ByVal nCustdbid As Integer)
        Dim ds As DataSet
        Dim nIndex As Integer = -1

        Dim dgv As DataGridView
        Dim i As Integer
        Dim szSQL As String
        Dim szSch As String

        ds = New DataSet()

        Call mdUtil.mdWait(True)

        szSch = "Cstid=" & nCustid
        szSch &= " AND bchid=" & mdConst.gnBchid

        szSQL = String.Format(szSQL_CusList(), szSch, "")
        mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)

        For i = 0 To lcdtList.Rows.Count - 1
            If lcdtList.Rows(i)("ID") = nCustid Then
                nIndex = i
                Exit For
            End If
        Next

        For i = 0 To lcdtList.Columns.Count - 1
            If ds.Tables(1).Columns.Contains(lcdtList.Columns(i).ColumnName) Then
                lcdtList.Rows(nIndex)(lcdtList.Columns(i).ColumnName) = ds.Tables(1).Rows(0)(lcdtList.Columns(i).ColumnName)
            End If
        Next

        Call mdUtil.mdWait(False)

        Call SelChange()

    End Sub

    ''' <summary>
    ''' Deletes the current customer after confirmation and refuses if any referencing record
    ''' exists. Returns True only after the delete statements run and the grid row is removed; exits
    ''' after mdWait(True), including a blocking count, go through errExit so the wait state is
    ''' cleared and False is returned.
    ''' </summary>
    Public Function DelSelItem() As Boolean
        Dim nCustid As Integer
        Dim nIndex As Integer
        Dim ds As DataSet
        Dim szSQL As String

        DelSelItem = False

        If dgLV.CurrentRow Is Nothing Then
            DelSelItem = False
            Exit Function
        End If

        ' Combining Information with vbOKCancel gives an OK/Cancel box, and only Cancel stops the
        ' delete.
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureYouWantToDelete", ""), MsgBoxStyle.Information Or vbOKCancel) = vbCancel Then
            DelSelItem = False
            Exit Function
        End If

        Call mdUtil.mdWait(True)

        nIndex = dgLV.CurrentRow.Index

        nCustid = dgLV.CurrentRow.Cells("ID").Value

        ds = New DataSet()

        ' For Cst, the six counts run first against the cloud database when customers are
        ' centralized or the key code is AhF7R4, then against the connection chosen by
        ' _bUseLocalConnOnly. A count above zero in any result table on either side blocks the
        ' delete; for example, two TCstPoint rows for the customer make the third table return 2,
        ' and the customer is kept.
        If _nViewType = mdConst.enumTCstViewType.Cst Then
            szSQL = String.Format(szSQL_SQLCustDel, nCustid)
            If (gModuleType And mdConst.enumModuleType.CustomerCentralized) <> 0 OrElse (clsKeyCode.GetKeyCode = "AhF7R4") Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, ds, Nothing)
                For nC As Integer = 0 To ds.Tables.Count - 1
                    If mdVal(ds.Tables(nC)(0)(0)) > 0 Then
                        MsgBox(mdTools.mdGetLangString("Global", "CannotDeleteCustomerAlreadyInUsePleseUseActiveInstead", ""), MsgBoxStyle.Information)
                        GoTo errExit
                    End If
                Next
            End If

            ds = New DataSet()
            mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)

            For nC As Integer = 0 To ds.Tables.Count - 1
                If mdVal(ds.Tables(nC)(0)(0)) > 0 Then
                    MsgBox(mdTools.mdGetLangString("Global", "CannotDeleteCustomerAlreadyInUsePleseUseActiveInstead", ""), MsgBoxStyle.Information)
                    GoTo errExit
                End If
            Next
        ElseIf _nViewType = mdConst.enumTCstViewType.StoDpst Then
            ds = New DataSet()
            szSQL = "select count(*) from TStoDpstHdr Where stodpsthdrCstid=" & nCustid
            mdSqlComm.mdSQLFillData(szSQL, ds, True, Nothing)
            For nC As Integer = 0 To ds.Tables.Count - 1
                If mdVal(ds.Tables(nC)(0)(0)) > 0 Then
                    MsgBox(mdTools.mdGetLangString("Global", "CannotDeleteCustomerAlreadyInUsePleseUseActiveInstead", ""), MsgBoxStyle.Information)
                    GoTo errExit
                End If
            Next

        End If

        ds = New DataSet()

        szSQL = ""

        If _nViewType = mdConst.enumTCstViewType.Cst Then
            szSQL &= " delete from TCst where cstid=" & nCustid & vbCrLf
            szSQL &= " delete from TCstmg where cstid=" & nCustid & vbCrLf
        ElseIf _nViewType = mdConst.enumTCstViewType.StoDpst Then
            szSQL &= " delete from TCstStoDpst where cstid=" & nCustid & vbCrLf
        End If

        ' The batch ends with select 1 so that, run through the fill routine, it returns a result
        ' set.
        szSQL &= " select 1 " & vbCrLf

        ' Centralized or AhF7R4 installations delete in the cloud and also locally unless gnBchid
        ' is 9999; other installations, and store deposit customers, delete only on the local
        ' call.
        If _nViewType = mdConst.enumTCstViewType.Cst Then
            If (gModuleType And mdConst.enumModuleType.CustomerCentralized) <> 0 OrElse (clsKeyCode.GetKeyCode = "AhF7R4") Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, ds, Nothing)
                If gnBchid <> 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
                End If
            Else
                mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
            End If
        ElseIf _nViewType = mdConst.enumTCstViewType.StoDpst Then
            mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
        End If

        ' Removing the grid row deletes the bound lcdtList row through the DataView; nIndex was
        ' taken before the queries ran.
        dgLV.Rows.RemoveAt(nIndex)

        DelSelItem = True

errExit:
        Call mdUtil.mdWait(False)

    End Function

    ''' <summary>
    ''' Parses the trimmed text and gives 0 when it is not an integer, so an entry of abc in the
    ''' year box produces YEAR(...)=0 rather than an error.
    ''' </summary>
    Private Function ToDatePart(ByVal szText As String) As Integer
        Dim nValue As Integer
        Integer.TryParse(szText.Trim, nValue)
        Return nValue
    End Function

    ''' <summary>
    ''' Builds a WHERE clause from the search category, loads up to 500 matches into lcdtList and
    ''' reports the total. The category fragment is wrapped in parentheses before the view, customer
    ''' type and branch filters are added with AND. It exits without touching the list for an empty
    ''' or unknown category, missing text for Tel, Address or State, no date part for the date
    ''' categories, or a malformed age.
    ''' </summary>
    Private Sub DoSearch()
        Dim szSQL As String
        Dim szSch As String
        Dim ds As DataSet

        If lcInitialized = False Then Exit Sub

        Call mdUtil.mdWait(True)

        If cbSchCat.Text = "" Then
            GoTo errExit
        End If

        ' Name matches the text anywhere in either cstName or cstDispName; empty text uses like
        ' '%' on cstName alone.
        If cbSchCat.Text = "Name" Then
            If txtSch.Text = "" Then
                szSch = "(cstName like '%')"
            Else
                szSch = "(cstName like '%" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "%' or cstDispName like '%" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "%')"
            End If
        ElseIf cbSchCat.Text = "Created User" Then
            If txtSch.Text = "" Then
                szSch = "(cstCreatedUser = '%')"
            Else
                szSch = "(cstCreatedUser = '" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "')"
            End If
        ElseIf cbSchCat.Text = "Modified User" Then
            If txtSch.Text = "" Then
                szSch = "(cstLastModifiedUser = '%')"
            Else
                szSch = "(cstLastModifiedUser = '" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "')"
            End If
        ElseIf cbSchCat.Text = "Memo" Then
            If txtSch.Text = "" Then
                szSch = "(cstMemo like '%')"
            Else
                szSch = "(cstMemo like '%" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "%')"
            End If
        ElseIf cbSchCat.Text = "Tel" Then
            If txtSch.Text = "" Then
                lbStatus.Text = "Please input text to search."
                GoTo errExit
            End If
            szSch = "(cstTel like '%" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "%' or cstSMS like '%" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "%')"
        ElseIf cbSchCat.Text = "Address" Then
            If txtSch.Text = "" Then
                lbStatus.Text = "Please input text to search."
                GoTo errExit
            End If
            szSch = "(cstAddr1 like '" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text) & "' or "
            szSch = szSch & " cstAddr2 like '" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text) & "' or "
            szSch = szSch & " cstAddr3 like '" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text) & "' or "
            szSch = szSch & " cstAddr4 like '" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text) & "' ) "
        ElseIf cbSchCat.Text = "State" Then
            If txtSch.Text = "" Then
                lbStatus.Text = "Please input text to search."
                GoTo errExit
            End If
            szSch = "(cstAddr5 like '" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text) & "' or "
            szSch = szSch & " cstAddr6 like '" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text) & "' ) "
        ElseIf cbSchCat.Text = "Birthday" Then
            szSch = ""
            If txtDateYear.Text.Trim <> "" Then
                szSch &= "YEAR(cstBirthday)=" & ToDatePart(txtDateYear.Text)
            End If
            If txtDateDay.Text.Trim <> "" Then
                If szSch <> "" Then szSch &= " AND "
                szSch &= "DAY(cstBirthday)=" & ToDatePart(txtDateDay.Text)
            End If
            If cbDateMonth.Text.Trim <> "" Then
                If szSch <> "" Then szSch &= " AND "
                szSch &= "MONTH(cstBirthday)=" & cbDateMonth.Text
            End If

            If szSch = "" Then
                GoTo errExit
            End If

            szSch = "(" & szSch & ")"
        ElseIf cbSchCat.Text = "Expired Date" Then
            szSch = ""
            If txtDateYear.Text.Trim <> "" Then
                szSch &= "YEAR(cstExpiredDate)=" & ToDatePart(txtDateYear.Text)
            End If
            If txtDateDay.Text.Trim <> "" Then
                If szSch <> "" Then szSch &= " AND "
                szSch &= "DAY(cstExpiredDate)=" & ToDatePart(txtDateDay.Text)
            End If
            If cbDateMonth.Text.Trim <> "" Then
                If szSch <> "" Then szSch &= " AND "
                szSch &= "MONTH(cstExpiredDate)=" & cbDateMonth.Text
            End If

            If szSch = "" Then
                GoTo errExit
            End If

            szSch = "(" & szSch & ")"
        ElseIf cbSchCat.Text = "IC" Then
            szSch = "(cstIC='" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "')"
        ElseIf cbSchCat.Text = "Race" Then
            szSch = "(cstRace like '" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text) & "' ) "
        ElseIf cbSchCat.Text = "Age" Then
            If txtSch.Text.Trim = "" Then
                szSch = "(cstBirthday is null)"
            ElseIf txtSch.Text.Contains("-") Then
                Dim sSep() As String = {"-"}
                Dim sAge() As String
                Dim nMin, nMax As Integer
                sAge = txtSch.Text.Split(sSep, StringSplitOptions.RemoveEmptyEntries)
                If sAge.Length <> 2 OrElse sAge(0).Trim = "" OrElse Not (Integer.TryParse(sAge(0), nMin)) _
                OrElse sAge(1).Trim = "" OrElse Not (Integer.TryParse(sAge(1), nMax)) Then
                    lbStatus.Text = "Error, example 20-25."
                    GoTo errExit
                End If
                szSch = "(YEAR(getdate())-YEAR(cstBirthday)>=" & nMin & ") and (YEAR(getdate())-YEAR(cstBirthday)<=" & nMax & ")"
            Else
                Dim nAges As Integer
                If Not (Integer.TryParse(txtSch.Text, nAges)) Then
                    lbStatus.Text = "Error, example 20-25."
                    GoTo errExit
                End If
                szSch = "(YEAR(getdate())-YEAR(cstBirthday)=" & nAges & ")"
            End If
        ElseIf cbSchCat.Text = "Card Number" Then
            If txtSch.Text = "" Then
                szSch = "(cstCardNum like '%')"
            Else
                szSch = "(cstCardNum like '%" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "%' or cstCardNum like '%" & mdDBUtil.mdSQLMkStr(txtSch.Text) & "%')"
            End If
        Else
            GoTo errExit
        End If

        ' All adds no cstActive condition.
        If cbView.Text = "Active" Then
            szSch &= " AND (cstActive = 1) "
        ElseIf cbView.Text = "Inactive" Then
            szSch &= " AND (cstActive = 0) "
        End If

        ' Anything other than Personal, including an empty selection, filters on cstType=1.
        If cbCstType.Text = "Personal" Then
            szSch &= " AND (cstType=0) "
        Else
            szSch &= " AND (cstType=1) "
        End If
        szSch &= " AND bchid=" & mdConst.gnBchid

        ' _szPrevSch already holds earlier combinations, so three chained searches give first AND
        ' second AND third, each carrying its own view, type and branch filters.
        If ckPrvSch.Checked = True AndAlso _szPrevSch <> "" Then
            szSch = _szPrevSch & " AND " & szSch
        End If

        _szPrevSch = szSch

        lbStatus.Text = "Loading ..."

        ' Only the key code pKhG54 lifts the 500-row cap, and the ~Supplier~ name is excluded from
        ' each search.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            szSQL = String.Format(szSQL_CusList(), szSch & " and cstName<>'~Supplier~'", "")
        Else
            szSQL = String.Format(szSQL_CusList(), szSch & " and cstName<>'~Supplier~'", "top 500")
        End If

        ' Clear empties the rows but keeps the columns from InitListItem, so Merge maps the new
        ' results onto the same schema.
        lcdtList.Clear()
        _bDataLoading = True
        ds = New DataSet()

        dgLV.SuspendLayout()

        mdSqlComm.mdSQLFillData(szSQL, ds, _bUseLocalConnOnly, Nothing)
        lcdtList.Merge(ds.Tables(1), True, MissingSchemaAction.Ignore)
        lcdtList.AcceptChanges()

        dgLV.ResumeLayout()

        _bDataLoading = False

        ' The total comes from the count statement, which has no TOP, so it can exceed the rows
        ' shown; exactly 500 loaded rows is taken as the cap being reached.
        lbStatus.Text = "Total " & ds.Tables(0)(0)(0) & " Items"
        If lcdtList.Rows.Count = 500 Then
            lbStatus.Text &= ", only display top 500 items"
        End If
        If lcdtList.Rows.Count > 0 Then
            Call SelChange()
        End If

errExit:
        Call mdUtil.mdWait(False)

    End Sub

    Private Sub btCustSel_Click(sender As Object, e As EventArgs) Handles btCustSel.Click
        Call DoSearch()
    End Sub

    ''' <summary>
    ''' Skipped during merges and while the control has no parent, because SelChange casts Parent to
    ''' frmCustInfo.
    ''' </summary>
    Private Sub dgLV_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgLV.SelectionChanged
        If _bDataLoading = True OrElse Me.Parent Is Nothing Then Exit Sub

        Call SelChange()
    End Sub

    ''' <summary>
    ''' Tells the parent frmCustInfo about the selection and loads the extra cells. Zero or several
    ''' selected rows hide the parent's info and disable btModify; exactly one passes its id,
    ''' display name and branch to ListSel and calls DispCstEx. DirectCast fails if the parent is
    ''' another form type.
    ''' </summary>
    Private Sub SelChange()
        Dim nCustid As Integer

        Dim custinfo As frmCustInfo = DirectCast(Me.Parent, frmCustInfo)

        If dgLV.SelectedRows.Count <> 1 Then
            custinfo.ShowInfo(False)
            btModify.Enabled = False

            Exit Sub
        End If

        btModify.Enabled = True
        custinfo.ShowInfo(True)

        nCustid = GetSelCustId()

        custinfo.ListSel(nCustid, GetSelCustDisp, GetSelBchid)

        Call DispCstEx(nCustid)

    End Sub

    ''' <summary>
    ''' Loads the customer's TCstDataEx cells into _dtListEx, returning False only when the table
    ''' was never built. Cells arrive ordered by row and column, and a row is appended when the
    ''' 0-based row index equals the current count, so stored row numbers must run 1, 2, 3 without
    ''' gaps, as Save writes them. For example, cstdataexRow 2 and cstdataexCol 3 go to row 1,
    ''' column 2, named 003.
    ''' </summary>
    Public Function DispCstEx(ByVal nCustid As Integer) As Boolean
        If _dtListEx Is Nothing Then
            DispCstEx = False
            Exit Function
        End If

        Dim row As DataRow
        Dim ds As DataSet
        Dim dt As DataTable
        Dim nR As Integer, nC As Integer

        ds = New DataSet()
        mdSqlComm.mdSQLFillData(" Select * from TCstDataEx where cstid=" & nCustid & " order by cstdataexRow,cstdataexCol; ", ds, _bUseLocalConnOnly, Nothing)
        dt = ds.Tables(0)

        _dtListEx.Clear()

        For nCDT As Integer = 0 To dt.Rows.Count - 1
            nR = dt.Rows(nCDT)("cstdataexRow") - 1
            nC = dt.Rows(nCDT)("cstdataexCol") - 1

            If _dtListEx.Rows.Count = nR Then
                row = _dtListEx.NewRow

                _dtListEx.Rows.Add(row)
            End If
            ' The column's type picks which typed value column of TCstDataEx is read; a DBNull
            ' there leaves the cell empty.
            If _dtListEx.Columns(nC).DataType = Type.GetType("System.Boolean") Then
                If IsDBNull(dt.Rows(nCDT)("cstdataexBool")) = False Then
                    _dtListEx.Rows(nR)(nC) = dt.Rows(nCDT)("cstdataexBool")
                End If
            ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.Int32") Then
                If IsDBNull(dt.Rows(nCDT)("cstdataexInt")) = False Then
                    _dtListEx.Rows(nR)(nC) = dt.Rows(nCDT)("cstdataexInt")
                End If

            ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.DateTime") Then
                If IsDBNull(dt.Rows(nCDT)("cstdataexDate")) = False Then
                    _dtListEx.Rows(nR)(nC) = dt.Rows(nCDT)("cstdataexDate")
                End If

            ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.String") Then
                If IsDBNull(dt.Rows(nCDT)("cstdataexStr")) = False Then
                    _dtListEx.Rows(nR)(nC) = dt.Rows(nCDT)("cstdataexStr")
                End If

            ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.Decimal") Then
                If IsDBNull(dt.Rows(nCDT)("cstdataexMoney")) = False Then
                    _dtListEx.Rows(nR)(nC) = dt.Rows(nCDT)("cstdataexMoney")
                End If
            End If
        Next

        DispCstEx = True
    End Function

    ''' <summary>
    ''' Up or Down in the text boxes moves focus to the result grid; the month combo keeps these
    ''' keys so it can change its selection.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSch.KeyDown, txtDateDay.KeyDown, txtDateYear.KeyDown, cbDateMonth.KeyDown
        If Not sender.Equals(cbDateMonth) AndAlso (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up) Then
            e.Handled = True
            dgLV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter (character 13) runs the search from any search box and is marked handled so it goes no
    ''' further.
    ''' </summary>
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSch.KeyPress, txtDateDay.KeyPress, txtDateYear.KeyPress, cbDateMonth.KeyPress
        If e.KeyChar = Chr(&HD) Then
            e.Handled = True
            Call DoSearch()
        End If
    End Sub

    Private Sub cbSchCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSchCat.SelectedIndexChanged
        If cbSchCat.Text = "Birthday" Or cbSchCat.Text = "Expired Date" Then
            pnlSchText.Visible = False
            pnlSchDate.Visible = True
        Else
            pnlSchText.Visible = True
            pnlSchDate.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the Excel export off the UI thread; RunWorkerAsync throws if an export is still
    ''' running.
    ''' </summary>
    Public WithEvents dgwrExportToExcel As New System.ComponentModel.BackgroundWorker

    Public Delegate Sub _CallBackPregressStep(ByVal StepVal As Object)

    Const _nPregressStepMod As Integer = 10

    Public Sub CallBackPregressStep(ByVal StepVal As Object)
        If (StepVal Mod _nPregressStepMod) = 0 Then
        End If
    End Sub

    Dim lcszExcelTitle As String

    ''' <summary>
    ''' Stores the title in lcszExcelTitle for DoWork to read, then hands the grid to the worker as
    ''' its argument; the parameter shadows the dgLV field, so any grid can be exported.
    ''' </summary>
    Public Sub ExportToExcel(ByVal dgLV As DataGridView, ByVal szExcelTitle As String)
        Me.Update()
        lcszExcelTitle = szExcelTitle
        dgwrExportToExcel.RunWorkerAsync(dgLV)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, passing the parent as the owning Form together with the grid
    ''' argument, the title and the progress callback.
    ''' </summary>
    Private Sub dgwrExportToExcel_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles dgwrExportToExcel.DoWork
        Dim callback As New _CallBackPregressStep(AddressOf Me.CallBackPregressStep)
        Call clsExcelCom.Generate(CType(Me.Parent, Form), e.Argument, callback, lcszExcelTitle, False)
    End Sub

    ''' <summary>
    ''' Exceptions thrown in DoWork arrive here as e.Error and are logged under the caption Export
    ''' To Excel.
    ''' </summary>
    Private Sub dgwrExportToExcel_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles dgwrExportToExcel.RunWorkerCompleted
        If e.Error IsNot Nothing Then mdLogException(e.Error, True, False, "Export To Excel")
    End Sub

    Private Sub cmsdgLVExportToExcel_Click(sender As Object, e As EventArgs) Handles cmsdgLVExportToExcel.Click
        Dim szTitle As String
        If dgLV.RowCount = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "EmptyListCannotExport", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        szTitle = "Customer List"
        Call ExportToExcel(dgLV, szTitle)
    End Sub

    ''' <summary>
    ''' Records which row the context menu was opened on; the value is cleared again when the menu
    ''' closes.
    ''' </summary>
    Private Sub dgLV_RowContextMenuStripNeeded(sender As Object, e As DataGridViewRowContextMenuStripNeededEventArgs) Handles dgLV.RowContextMenuStripNeeded
        cmsdgLV.Tag = e.RowIndex
    End Sub

    ''' <summary>
    ''' Send SMS is available only when an SMS key code is configured.
    ''' </summary>
    Private Sub cmLVList_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsdgLV.Opening
        If gszSMSKeyCode = "" Then
            cmsdgLVToSMS.Enabled = False
        Else
            cmsdgLVToSMS.Enabled = True
        End If
    End Sub

    Private Sub cmLVList_Closed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles cmsdgLV.Closed
        cmsdgLV.Tag = Nothing
    End Sub

    Private Sub cmsdgLVToSMS_Click(sender As System.Object, e As System.EventArgs) Handles cmsdgLVToSMS.Click
        Call SendSMS(True)
    End Sub

    ''' <summary>
    ''' Connects to the reader, reads the card, puts its JPN_IC field into the search box and runs
    ''' an IC search. Each call returns 0 on success; on a failure after connecting the reader is
    ''' disconnected, and errExit re-enables the button. The button is disabled during the read so
    ''' it cannot be started twice.
    ''' </summary>
    Private Sub btReadMyCard_Click(sender As System.Object, e As System.EventArgs) Handles btReadMyCard.Click
        Dim nRet As Long
        Dim szCardInfo As String = ""

        If Not IsMyCardReady() Then
            Call MsgBox(mdTools.mdGetLangString("Global", "MyCardReaderError", ""), MsgBoxStyle.Information)
            Exit Sub
        End If

        btReadMyCard.Enabled = False

        lbStatus.Text = "Card Connecting..."
        Me.Refresh()
        nRet = _myid.ConnectReader(_szMyCardReader, 0)
        If nRet <> 0 Then
            Call MsgBox(mdTools.mdGetLangString("Global", "MyCardReaderError", ""), MsgBoxStyle.Information)
            GoTo errExit
        End If
        Dim uType As System.UInt16
        nRet = _myid.ReadMYIDCard(uType)
        If nRet <> 0 Then
            Call MsgBox(mdTools.mdGetLangString("Global", "MyCardReaderError", ""), MsgBoxStyle.Information)
            _myid.DisconnectReader()
            GoTo errExit
        End If

        lbStatus.Text = "Reading Data..."
        Me.Refresh()
        szCardInfo = ""
        nRet = _myid.GetInfo(_myid.JPN_IC, szCardInfo)
        If nRet <> 0 Then
            Dim str As String = nRet.ToString("X")

            Call MsgBox(mdTools.mdGetLangString("Global", "MyCardReaderError", ""), MsgBoxStyle.Information)
            _myid.DisconnectReader()
            GoTo errExit
        End If
        txtSch.Text = szCardInfo

        _myid.DisconnectReader()

        btReadMyCard.Enabled = True

        lbStatus.Text = "Ready"

        ' Switching the category to IC and calling the change handler shows the text panel before
        ' the search button is clicked.
        cbSchCat.Text = "IC"
        cbSchCat_SelectedIndexChanged(Nothing, Nothing)
        btCustSel.PerformClick()
        Exit Sub

errExit:
        'Do NOT read card again, must remove card and insert card again
        lbStatus.Text = "Ready"
        btReadMyCard.Enabled = True

        Exit Sub

    End Sub

    ''' <summary>
    ''' Creates the card objects if needed and lists the readers. A non-zero result discards _myid
    ''' so the next call recreates it, and an exception is shown to the user. On success the first
    ''' comma-separated reader name becomes _szMyCardReader.
    ''' </summary>
    Private Function IsMyCardReady() As Boolean
        Dim szMyCardList As String = ""
        Dim nRet As Long

        If _myid Is Nothing Then
            _myid = New MYIDLib.MyIDCom()
        End If
        If _myidError Is Nothing Then
            _myidError = New MYIDLib.MyIDErrorsCom
        End If

        Try
            nRet = _myid.ListReaders(szMyCardList)
            If nRet <> 0 Then
                _myid = Nothing
                Return False
            End If
        Catch ex2 As Exception
            Call MsgBox(ex2.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try

        Dim szAry() As String = Split(szMyCardList, ",")
        _szMyCardReader = szAry(0)

        Return True
    End Function

    ''' <summary>
    ''' Collects the selected customers that have a valid SMS number and opens dlgSMS for them. The
    ''' selected IDs become an OR list, for example cstid=4 OR cstid=9, queried from TCst or
    ''' TCstStoDpst depending on the view type. Numbers failing clsCommon.ValidTelNum are skipped,
    ''' and if none remain the dialog is not shown.
    ''' </summary>
    Private Sub SendSMS(bShowError As Boolean)
        Dim dlg As dlgSMS
        Dim szOR As String
        Dim dt As DataTable
        Dim szSQL As String
        Dim lstSMSCst As New List(Of dlgSMS.clsSMSCst)
        Dim SMSCst As dlgSMS.clsSMSCst
        Dim szNum As String

        If dgLV.SelectedRows.Count = 0 Then Exit Sub

        szOR = ""

        For nC As Integer = 0 To dgLV.SelectedRows.Count - 1
            If szOR <> "" Then szOR &= " OR "
            szOR += " cstid=" & dgLV.SelectedRows(nC).Cells("ID").Value
        Next

        dlg = New dlgSMS()
        ' The dialog gets the same list object that is filled below, so the customers added later
        ' are the ones it sees.
        dlg._lstCst = lstSMSCst

        dt = New DataTable()
        If _nViewType = mdConst.enumTCstViewType.Cst Then
            szSQL = "select cstid,cstDispName,cstSMS from TCst where " & szOR
        Else
            szSQL = "select cstid,cstDispName,cstSMS from TCstStoDpst where " & szOR
        End If
        mdSqlComm.mdSQLFillData(szSQL, dt, _bUseLocalConnOnly, Nothing)

        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        For nC As Integer = 0 To dt.Rows.Count - 1
            szNum = dt.Rows(nC)("cstSMS")
            If clsCommon.ValidTelNum(szNum) Then
                SMSCst = New dlgSMS.clsSMSCst
                SMSCst.id = dt.Rows(nC)("cstid")
                SMSCst.szName = dt.Rows(nC)("cstDispName")
                SMSCst.szSMS = szNum
                lstSMSCst.Add(SMSCst)
                If dlg.txtNumber.Text <> "" Then dlg.txtNumber.Text &= ","
                dlg.txtNumber.Text &= szNum
            End If
        Next

        If lstSMSCst.Count = 0 Then
            Exit Sub
        End If

        ' The message starts as the {NAME} placeholder.
        dlg.txtMsg.Text = "{NAME}"
        dlg.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Saves the extra cells of the single selected customer and returns the buttons and dgEx to
    ''' view mode.
    ''' </summary>
    Private Sub btSave_Click(sender As System.Object, e As System.EventArgs) Handles btSave.Click
        Dim nId As Integer

        If dgLV.SelectedRows.Count <> 1 Then
            Exit Sub
        End If

        nId = GetSelCustId()

        Save(nId)
        btModify.Enabled = True
        btSave.Enabled = False
        LVEditMode(False)
    End Sub

    ''' <summary>
    ''' Replaces a customer's TCstDataEx rows in one transaction: a delete for the cstid, then one
    ''' insert per cell, numbered from 1 by row and column. For example, 2 rows of 3 columns produce
    ''' 6 inserts, from row 1 col 1 to row 2 col 3. Empty cells still get an insert with only cstid,
    ''' row and column, so the grid shape survives a reload by DispCstEx.
    ''' </summary>
    Public Function Save(nCustid As Integer) As Boolean
        Dim szFld As String, szVlu As String, szSQL As String

        Save = False

        Call mdUtil.mdWait(True)

        ' Commits pending edits and drops rows deleted in the grid, which would otherwise stay as
        ' Deleted rows whose values cannot be read; the remaining rows are then numbered
        ' contiguously.
        _dtListEx.AcceptChanges()

        szSQL = ""
        szSQL &= " begin transaction " & vbCrLf

        mdSqlTSql.mdSQLTransDelete(szSQL, "TCstDataEx", "cstid=" & nCustid)

        For nR As Integer = 0 To _dtListEx.Rows.Count - 1
            ' Stops at the grid's blank new-row position so that placeholder row is not saved.
            If dgEx.NewRowIndex = nR Then Exit For
            For nC As Integer = 0 To _dtListEx.Columns.Count - 1
                szFld = ""
                szVlu = ""

                mdDBUtil.mdDBInstString(szFld, szVlu, "cstid", nCustid, "|", False)
                mdDBUtil.mdDBInstString(szFld, szVlu, "cstdataexRow", nR + 1, "|", False)
                mdDBUtil.mdDBInstString(szFld, szVlu, "cstdataexCol", nC + 1, "|", False)

                If _dtListEx.Rows(nR)(nC) IsNot System.DBNull.Value Then
                    If _dtListEx.Columns(nC).DataType = Type.GetType("System.Boolean") Then
                        mdDBUtil.mdDBInstString(szFld, szVlu, "cstdataexBool", _dtListEx.Rows(nR)(nC), "|", False)
                    ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.Int32") Then
                        mdDBUtil.mdDBInstString(szFld, szVlu, "cstdataexInt", _dtListEx.Rows(nR)(nC), "|", False)
                    ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.DateTime") Then
                        mdDBUtil.mdDBInstString(szFld, szVlu, "cstdataexDate", mdDBUtil.mdSQLDateTime(_dtListEx.Rows(nR)(nC), False), "|", True)
                    ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.String") Then
                        mdDBUtil.mdDBInstString(szFld, szVlu, "cstdataexStr", _dtListEx.Rows(nR)(nC), "|", False)
                    ElseIf _dtListEx.Columns(nC).DataType = Type.GetType("System.Decimal") Then
                        mdDBUtil.mdDBInstString(szFld, szVlu, "cstdataexMoney", _dtListEx.Rows(nR)(nC), "|", False)
                    End If
                End If

                mdSqlTSql.mdSQLTransInsert(szSQL, "TCstDataEx", szFld, szVlu)
            Next
        Next

        szSQL &= " COMMIT TRANSACTION " & vbCrLf

        szSQL &= " Select 1 " & vbCrLf

        ' Sends the whole batch at once, with the trailing Select 1 as its result.
        mdSqlComm.mdSQLTransEndRet(szSQL, _bUseLocalConnOnly)

        Save = True

        Call mdUtil.mdWait(False)

    End Function

    ''' <summary>
    ''' Editor of the cell being edited, set when the editing control appears and cleared after
    ''' validation; CellValidating only rewrites text while it is set.
    ''' </summary>
    Dim _ctrlEditingControl As Control
    Private Sub dgEx_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgEx.CellValidated
        _ctrlEditingControl = Nothing
    End Sub

    ''' <summary>
    ''' Normalizes the typed text before the grid commits it. Dates are tried as d/M/yyyy, then
    ''' d/M/yy, and cleared if neither parses. Int32 text goes through mdVal and is reformatted with
    ''' no decimal places, and Decimal text goes through mdVal. Combo text is added to the column's
    ''' items so the typed value is one of its choices.
    ''' </summary>
    Private Sub dgEx_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgEx.CellValidating
        If IsNothing(_ctrlEditingControl) = False Then
            If _dtListEx.Columns(e.ColumnIndex).DataType = Type.GetType("System.DateTime") Then
                Dim aTest As Boolean = False
                Try

                    _ctrlEditingControl.Text = DateTime.ParseExact(_ctrlEditingControl.Text, "d/M/yyyy", Nothing)
                    aTest = True
                Catch aEx As Exception
                End Try
                If aTest = False Then
                    Try
                        _ctrlEditingControl.Text = DateTime.ParseExact(_ctrlEditingControl.Text, "d/M/yy", Nothing)
                        aTest = True
                    Catch aEx As Exception

                    End Try
                End If
                If aTest = False Then
                    _ctrlEditingControl.Text = ""
                End If
            ElseIf _dtListEx.Columns(e.ColumnIndex).DataType = Type.GetType("System.Int32") Then
                If _ctrlEditingControl.Text <> "" Then
                    _ctrlEditingControl.Text = mdUtil.mdVal(_ctrlEditingControl.Text).ToString("0")
                End If
            ElseIf _dtListEx.Columns(e.ColumnIndex).DataType = Type.GetType("System.Decimal") Then
                If _ctrlEditingControl.Text <> "" Then
                    _ctrlEditingControl.Text = mdUtil.mdVal(_ctrlEditingControl.Text)
                End If
            ElseIf dgEx.Columns(e.ColumnIndex).GetType Is GetType(System.Windows.Forms.DataGridViewComboBoxColumn) Then
                dgEx.EditingControl.Text = _ctrlEditingControl.Text
                CType(dgEx.Columns(e.ColumnIndex), DataGridViewComboBoxColumn).Items.Add(_ctrlEditingControl.Text)
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Remembers the editing control and switches combo editors to DropDown so a value not yet in
    ''' the list can be typed.
    ''' </summary>
    Private Sub dgEx_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgEx.EditingControlShowing
        _ctrlEditingControl = e.Control

        If e.Control.GetType Is GetType(System.Windows.Forms.DataGridViewComboBoxEditingControl) Then
            Dim cb As ComboBox = TryCast(e.Control, ComboBox)

            If Not cb Is Nothing Then
                cb.DropDownStyle = ComboBoxStyle.DropDown
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edit mode shows row headers and allows adding, deleting and editing rows; view mode restores
    ''' the read-only full-row layout set by InitListStyleEx.
    ''' </summary>
    Private Sub LVEditMode(ByVal bEdit As Boolean)
        If bEdit = True Then
            dgEx.RowHeadersVisible = True
            dgEx.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            dgEx.AllowUserToDeleteRows = True
            dgEx.AllowUserToAddRows = True
            dgEx.ReadOnly = False
        Else
            dgEx.RowHeadersVisible = False
            dgEx.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgEx.AllowUserToDeleteRows = False
            dgEx.AllowUserToAddRows = False
            dgEx.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Editing is offered only for exactly one selected customer, matching btSave_Click.
    ''' </summary>
    Private Sub btModify_Click(sender As System.Object, e As System.EventArgs) Handles btModify.Click
        If dgLV.SelectedRows.Count <> 1 Then
            Exit Sub
        End If

        Call LVEditMode(True)
        btModify.Enabled = False
        btSave.Enabled = True
    End Sub

    Private Sub btDel_Click(sender As System.Object, e As System.EventArgs) Handles btDel.Click
        Dim i As Integer

        ' Removes from the last selected row back to the first, since each removal shrinks
        ' SelectedRows.
        For i = dgEx.SelectedRows.Count - 1 To 0 Step -1
            dgEx.Rows.Remove(dgEx.SelectedRows(i))
        Next
    End Sub

    ''' <summary>
    ''' Delete is enabled only in edit mode with at least one row selected.
    ''' </summary>
    Private Sub dgEx_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgEx.SelectionChanged
        If dgEx.ReadOnly = False Then
            If dgEx.SelectedRows.Count > 0 Then
                btDel.Enabled = True
            Else
                btDel.Enabled = False
            End If
        Else
            btDel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Remembers whether the IC column is shown, so the menu check mark matches it when the menu
    ''' reopens.
    ''' </summary>
    Dim _cmsdgColHdr_cstIC As Boolean = True
    Private Sub cmsdgColHdr_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsdgColHdr.Opening
        Dim itm As ToolStripMenuItem = CType(DirectCast(sender, ContextMenuStrip).Items("cstIC"), ToolStripMenuItem)
        If itm.Name = "cstIC" Then
            itm.Checked = _cmsdgColHdr_cstIC
        End If
    End Sub

    ''' <summary>
    ''' Toggles the clicked item's check mark; only the cstIC item also shows or hides its column,
    ''' using the new check state.
    ''' </summary>
    Sub cmsdgColHdr_Click(sender As System.Object, e As System.EventArgs)
        Dim itm As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        itm.Checked = Not itm.Checked
        If itm.Name = "cstIC" Then
            _cmsdgColHdr_cstIC = itm.Checked
            dgLV.Columns("cstIC").Visible = itm.Checked
        End If
    End Sub
End Class

''' <summary>
''' A user control that shows a branch's kitchens and menu categories as a tree and, when a node is
''' selected, fills a grid with that node's active menu items. Start must run after _nRefBachid is
''' set: it styles the grid, gives the item table its columns and binds them, then loads the
''' category rows and builds the tree. Each tree selection refills the shared _dtMnItm table in
''' place and sets its display-only Active column. In TypeSel mode, a double-click on a row passes
''' that item's id and name to the parent form through a late-bound CallBack_Select call.
''' </summary>
Public Class ctrlMnItm
  Private _dtMnItm As New DataTable
  Private _dtCat As New DataTable
  Private _bInit As Boolean = False
  Public _fParent As Form

  Private _lstNode As List(Of TreeNode)
  Public _FormType As enumFormType
  Public _nRefBachid As Integer = 0

  Private Sub ctrlMnItm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

  End Sub

  Public Sub Start()
    InitListStyle()
    InitListItem()
    LoadTree()
  End Sub
  Private Sub InitListStyle()
    dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
    dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
    dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
    dgLV.RowHeadersVisible = False
    dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
    dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
    dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
    dgLV.AllowUserToResizeRows = False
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

  Private Sub InitListItem()
    ' The view wraps the same table, so it sees the columns added below; binding while
    ' AutoGenerateColumns is still True creates one grid column per table column, and the lines
    ' below look those grid columns up by name.
    Dim dv As New DataView(_dtMnItm)

    _dtMnItm.Columns.Add("Active", Type.GetType("System.String"))
    _dtMnItm.Columns.Add("mnitmid", Type.GetType("System.Int32"))
    _dtMnItm.Columns.Add("ktnid", Type.GetType("System.Int32"))
    _dtMnItm.Columns.Add("mncatName", Type.GetType("System.String"))
    _dtMnItm.Columns.Add("mnitmName", Type.GetType("System.String"))
    _dtMnItm.Columns.Add("mnitmPLU", Type.GetType("System.String"))
    _dtMnItm.Columns.Add("mapItmPriceRate", Type.GetType("System.Decimal"))
    _dtMnItm.Columns.Add("mapItmPricePrice", Type.GetType("System.Decimal"))
    _dtMnItm.Columns.Add("mncatid", Type.GetType("System.Int32"))
    _dtMnItm.Columns.Add("mnitmActive", Type.GetType("System.Boolean"))
    _dtMnItm.Columns.Add("mnitmRowVer64", Type.GetType("System.Int64"))

    dv.AllowNew = True
    dgLV.DataSource = dv
    dgLV.AutoGenerateColumns = False


    Dim styZ As DataGridViewCellStyle = dgLV.Columns("Active").DefaultCellStyle

    ' A column style may have no font of its own, so the grid font is cloned here so that its size
    ' and unit can be read.
    If styZ.Font Is Nothing Then
      styZ.Font = CType(dgLV.Font.Clone(), Font)
    End If

    ' The Active column uses the Wingdings 2 symbol font, so the "P" written by LVRefreshHeader
    ' shows as a symbol rather than a letter.
    Dim z As Font = New Font("Wingdings 2", styZ.Font.Size, FontStyle.Bold, styZ.Font.Unit)

    ' The new style is built as a copy of the column's style, and only that copy gets the symbol
    ' font and centring before it is assigned back.
    styZ = New DataGridViewCellStyle(dgLV.Columns("Active").DefaultCellStyle)
    styZ.Font = z
    styZ.Alignment = DataGridViewContentAlignment.MiddleCenter

    dgLV.Columns("Active").DefaultCellStyle = styZ
    dgLV.Columns("Active").HeaderText = "Active"
    dgLV.Columns("ktnid").Visible = False
    dgLV.Columns("mnitmActive").Visible = False
    dgLV.Columns("mnitmid").Visible = False
    dgLV.Columns("mnitmRowVer64").Visible = False
    dgLV.Columns("mncatid").Visible = False

    dgLV.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

    dgLV.Columns("mnitmName").HeaderText = "Name"
    dgLV.Columns("mnitmPLU").HeaderText = "PLU"
    dgLV.Columns("mncatName").HeaderText = "Category"
    dgLV.Columns("mapItmPriceRate").HeaderText = "Rate"
    dgLV.Columns("mapItmPriceRate").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
    dgLV.Columns("mapItmPriceRate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgLV.Columns("mapItmPriceRate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
    dgLV.Columns("mapItmPricePrice").HeaderText = "Price"
    dgLV.Columns("mapItmPricePrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
    dgLV.Columns("mapItmPricePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgLV.Columns("mapItmPricePrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
    dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
  End Sub

  Private Sub LoadTree()
    Dim dt As New DataTable
    ' Rows come sorted by ktnid and then mncatIndex, and the loop below starts a new kitchen node
    ' whenever ktnName changes. Without this order, one kitchen could get several nodes.
    mdSqlComm.mdSQLFillData("select * from VCatHierachy where mncatHierachyActive=1 and bchid=" & _nRefBachid & "  order by ktnid, mncatIndex", _dtCat, False, Nothing)

    _lstNode = New List(Of TreeNode)

    Dim sName As String = ""
    Dim mnKate As TreeNode = Nothing

    For i As Integer = 0 To _dtCat.Rows.Count - 1
      ' Set items' categories (kitchen 0) belong to no kitchen; the items picked into a set's
      ' groups are in the kitchens' categories, so those are left out of the tree.
      If IsDBNull(_dtCat.Rows(i)("ktnName")) Then Continue For
      If sName <> _dtCat.Rows(i)("ktnName") Then
        sName = _dtCat.Rows(i)("ktnName")
        mnKate = tvCat.Nodes.Add(sName)
        mnKate.Tag = New clsCatItem(_dtCat.Rows(i)("ktnid"), 0, i)
        _lstNode.Add(mnKate)
      End If

      ' Root categories (parent 0) hang under the most recent kitchen node. A kitchen node's tag
      ' has mncatid 0, so no child category can match it as a parent.
      If _dtCat.Rows(i)("mncatParentid") = 0 Then
        Dim oNode As TreeNode = mnKate.Nodes.Add(_dtCat.Rows(i)("mncatName"))
        oNode.Tag = New clsCatItem(0, _dtCat.Rows(i)("mncatid"), i)
        _lstNode.Add(oNode)
      End If
    Next

    Dim [oF] As TreeNode
    ' Each of the 8 passes attaches child categories whose parent node already exists. For
    ' example, if a grandchild row comes before its parent's row, pass 0 places the parent and
    ' pass 1 places the grandchild. A category whose parent never enters the tree, such as one
    ' under a skipped set category, is left out.
    For c As Integer = 0 To 7
      For i As Integer = 0 To _dtCat.Rows.Count - 1
        Dim bFind As Boolean = False
        If _dtCat.Rows(i)("mncatParentid") > 0 Then
          For n As Integer = 0 To _lstNode.Count - 1
            [oF] = _lstNode(n)
            ' This check skips categories placed in an earlier pass, so a node is never added
            ' twice.
            If CType([oF].Tag, clsCatItem)._mncatid = _dtCat.Rows(i)("mncatid") Then
              bFind = True
              Exit For
            End If
          Next

          If Not bFind Then
            For n As Integer = 0 To _lstNode.Count - 1
              [oF] = _lstNode(n)
              If CType([oF].Tag, clsCatItem)._mncatid = _dtCat.Rows(i)("mncatParentid") Then
                Dim oNode As TreeNode = [oF].Nodes.Add(_dtCat.Rows(i)("mncatName"))
                oNode.Tag = New clsCatItem(0, _dtCat.Rows(i)("mncatid"), i)
                _lstNode.Add(oNode)
              End If
            Next
          End If

        End If
      Next
    Next
  End Sub

  ''' <summary>
  ''' Node tag: a kitchen node has ktnid &gt; 0 and mncatid 0, and a category node has ktnid 0 and
  ''' its mncatid. _nRowIndex is the node's row in _dtCat.
  ''' </summary>
  Private Class clsCatItem
    Public Sub New(ktnid As Integer, mncatid As Integer, nRowIndex As Integer)
      _mncatid = mncatid
      _ktnid = ktnid
      _nRowIndex = nRowIndex
    End Sub
    Public _mncatid As Integer
    Public _ktnid As Integer
    Public _nRowIndex As Integer
  End Class
  Private Sub DispDetail(sender As TreeNode)
    Dim sWhere As String = ""
    Dim oCat As clsCatItem = sender.Tag


    ' A kitchen node lists its items that have no category. For ktnid 3 the filter starts "
    ' mncatid is null and ktnid=3". A category node lists only items directly in that category,
    ' not in its subcategories.
    If oCat._ktnid > 0 Then
      sWhere = " mncatid is null " &
               "and ktnid=" & oCat._ktnid & " "

    Else
      sWhere = " mncatid =" & oCat._mncatid & " "
    End If

    sWhere = sWhere & " and mnitmActive=1 " &
             "and bchid=" & _nRefBachid

    Dim q As String = "select * from " &
    "VMnItemList where " & sWhere & " Order by mnitmSortOrder "

    ' Clear removes rows but keeps the columns, so the bound view and the styled grid columns stay
    ' valid.
    _dtMnItm.Clear()
    mdSqlComm.mdSQLFillData(q, _dtMnItm, False, Nothing)

    LVRefreshHeader()

    clsLV.LVAutoColumn(dgLV)
  End Sub

  Private Sub LVRefreshHeader()
    For i As Integer = 0 To _dtMnItm.Rows.Count - 1
      ' A null or false flag gives an empty cell; only true gives the symbol.
      If Not IsDBNull(_dtMnItm.Rows(i)("mnitmActive")) AndAlso _dtMnItm.Rows(i)("mnitmActive") = True Then
        _dtMnItm.Rows(i)("Active") = "P"
      Else
        _dtMnItm.Rows(i)("Active") = ""
      End If
    Next

    dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
  End Sub

  Private Sub tvCat_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvCat.AfterSelect
    DispDetail(e.Node)
  End Sub

  Private Sub dgLV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellDoubleClick
    ' Double-click selects an item only in TypeSel mode; TypeNon and TypeEdit ignore it.
    If _FormType = enumFormType.TypeSel Then
      AddItem()
    End If
  End Sub

  Public Sub AddItem()
    If dgLV.CurrentRow IsNot Nothing Then
      ' The call is late-bound through CObj, so the parent form must expose a public
      ' CallBack_Select(Integer, String). Without it, the failure surfaces only at run time, when
      ' the delegate is invoked.
      Dim odCallBack_Select As New CallBack_Select(Sub(mnitmid As Integer, mnitmName As String) CObj(_fParent).CallBack_Select(mnitmid, mnitmName))
      odCallBack_Select(CInt(dgLV.CurrentRow.Cells("mnitmid").Value), CStr(dgLV.CurrentRow.Cells("mnitmName").Value))
    End If
  End Sub

  Private Delegate Sub CallBack_Select(mnitmid As Integer, mnitmName As String)

  Public Enum enumFormType
    TypeNon = 0
    TypeSel = 1
    TypeEdit = 2
  End Enum

End Class

' Lists active menu items with their price-level name, rate and price in an editable grid, and
' writes each changed rate or price back to the database as soon as the edit ends. Loading the
' form styles the grid, builds the in-memory table's columns, binds the grid to it through a
' DataView and fills it from the item view. The two grid events share _bLVDirtyRow: CellValidating
' marks the row whose Rate or Price really changed, and CellEndEdit then sends that row's update
' batch and clears the mark.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization

Public Class frmPriceList

    '********************************************************************************************
    '* frmPrice
    '********************************************************************************************
    Private _dtMnItm As DataTable = New DataTable()
    ''' <summary>
    ''' Pending-update marker holding a row index plus one, so 0 means nothing to save; editing grid
    ''' row 3 stores 4.
    ''' </summary>
    Private _bLVDirtyRow As Integer = 0

    '2020.07.08
    Private Sub frmPriceList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmPriceList))

        ' Order matters: the table's columns must exist and be bound before the grid columns are
        ' looked up by name, and before rows are filled.
        Call InitListStyle()
        Call InitListItem()
        Call DispDetail()
    End Sub

    Private Sub InitListStyle()
        Me.dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        Me.dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        Me.dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        Me.dgLV.RowHeadersVisible = False
        Me.dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        Me.dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        Me.dgLV.AllowUserToResizeRows = False

        Me.dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgLV.MultiSelect = True

        Me.dgLV.AllowUserToOrderColumns = True

        Me.dgLV.StandardTab = False
        Me.dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

        Me.dgLV.ShowCellToolTips = False
        Me.dgLV.AllowUserToDeleteRows = True
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.ReadOnly = False

    End Sub

    Private Sub InitListItem()
        ' The view wraps _dtMnItm itself, so the columns added below and the rows filled later
        ' both appear through it.
        Dim dv As DataView = New DataView(Me._dtMnItm)

        Me._dtMnItm.Columns.Add("mnitmid", System.Type.GetType("System.Int32"))
        Me._dtMnItm.Columns.Add("mnPriceid", System.Type.GetType("System.Int32"))
        Me._dtMnItm.Columns.Add("ktnid", System.Type.GetType("System.Int32"))

        Me._dtMnItm.Columns.Add("mncatName", System.Type.GetType("System.String"))
        Me._dtMnItm.Columns.Add("mnitmName", System.Type.GetType("System.String"))
        Me._dtMnItm.Columns.Add("mnitmPLU", System.Type.GetType("System.String"))

        Me._dtMnItm.Columns.Add("mnPriceName", System.Type.GetType("System.String"))
        Me._dtMnItm.Columns.Add("mapItmPriceRate", System.Type.GetType("System.Decimal"))
        Me._dtMnItm.Columns.Add("mapItmPricePrice", System.Type.GetType("System.Decimal"))

        Me._dtMnItm.Columns.Add("mncatid", System.Type.GetType("System.Int32"))

        Me._dtMnItm.Columns.Add("mnitmRowVer64", System.Type.GetType("System.Int64"))

        dv.AllowNew = True
        Me.dgLV.DataSource = dv

        ' Columns were already generated from the view when DataSource was set; turning generation
        ' off afterwards keeps them, and the name lookups below depend on them.
        Me.dgLV.AutoGenerateColumns = False

        ' Key and row-version columns stay in the table, because the update batch reads mnitmid
        ' and mnPriceid, but they are hidden from the user.
        Me.dgLV.Columns("ktnid").Visible = False
        Me.dgLV.Columns("mnPriceid").Visible = False

        Me.dgLV.Columns("mnitmid").Visible = False
        Me.dgLV.Columns("mnitmRowVer64").Visible = False
        Me.dgLV.Columns("mncatid").Visible = False

        Me.dgLV.Columns("mnitmName").HeaderText = "Name"
        Me.dgLV.Columns("mnitmName").ReadOnly = True

        Me.dgLV.Columns("mnitmPLU").HeaderText = "PLU"
        Me.dgLV.Columns("mnitmPLU").ReadOnly = True

        Me.dgLV.Columns("mncatName").HeaderText = "Category"
        Me.dgLV.Columns("mncatName").ReadOnly = True

        Me.dgLV.Columns("mnPriceName").HeaderText = "P.Name"
        Me.dgLV.Columns("mnPriceName").ReadOnly = True

        ' Rate and Price are the only columns not set read-only, so they are the only ones a user
        ' can edit.
        Me.dgLV.Columns("mapItmPriceRate").HeaderText = "Rate"
        ' Shows 2 to 4 decimals with group separators: 1234.5 appears as 1,234.50 and 0.12345 as
        ' 0.1235.
        Me.dgLV.Columns("mapItmPriceRate").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        Me.dgLV.Columns("mapItmPriceRate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgLV.Columns("mapItmPriceRate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        Me.dgLV.Columns("mapItmPricePrice").HeaderText = "Price"
        Me.dgLV.Columns("mapItmPricePrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        Me.dgLV.Columns("mapItmPricePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dgLV.Columns("mapItmPricePrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        Me.dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    Private Sub DispDetail()
        Dim strSQL As String


        strSQL = "select * from VMnItemList where mnitmActive=1 Order by mnitmSortOrder "

        ' Existing rows are removed first, so a refill shows only the result of this query.
        Me._dtMnItm.Clear()
        Call mdSqlComm.mdSQLFillData(strSQL, Me._dtMnItm, False, Nothing)

        Call clsLV.LVAutoColumn(Me.dgLV)
    End Sub

    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit

        ' Skipped unless CellValidating found that a Rate or Price value differs from the stored
        ' one.
        If Me._bLVDirtyRow > 0 Then
            Dim iRow As DataRow

            ' Converts the stored marker back to the zero-based grid row index.
            Dim iDx = Me._bLVDirtyRow - 1
            With Me.dgLV
                iRow = CType(.Rows(iDx).DataBoundItem, DataRowView).Row()

                ' Updates the rate and price of this item and price-level pair, then, for the
                ' current branch, stamps TCommon row 6 with the server time and increments the
                ' counter in TCommon row 45.
                Dim xSQL As XElement = _
                   <a>
<![CDATA[
declare @mapItmPricePrice smallmoney;
declare @mapItmPriceRate smallmoney;
declare @mnitmid  integer;
declare @mnPriceid  integer;

set @mnitmid ={0};
set @mnPriceid ={1};
set @mapItmPricePrice={2};
set @mapItmPriceRate={3};

Update TMapItmPrice set mapItmPriceRate=@mapItmPriceRate, mapItmPricePrice=@mapItmPricePrice where mnitmid=@mnitmid and mnPriceid=@mnPriceid;
Update TCommon set comDateTime=GetDate() where comid=6 and bchid={4};
Update TCommon set comInt32=comInt32+1 where comid=45 and bchid={4};

     ]]>
                   </a>
                ' Values are placed into the script as text; InvariantCulture keeps the decimal
                ' point as "." whatever culture the form was switched to, so 12.5 stays 12.5
                ' rather than 12,5.
                Dim strSQL As String = String.Format(CultureInfo.InvariantCulture, xSQL.Value, iRow.Item("mnitmid"), iRow.Item("mnPriceid"), iRow.Item("mapItmPricePrice"), iRow.Item("mapItmPriceRate"), gnBchid)

                ' The DataSet only receives the call's result; nothing here reads it.
                Dim dtb As DataSet = New DataSet()
                Call mdSqlComm.mdSQLFillData(strSQL, dtb, False, Nothing)

                ' Clearing the marker stops a later end-edit on an unchanged cell from sending the
                ' update again.
                Me._bLVDirtyRow = 0
            End With
        End If

    End Sub

    Private Sub dgLV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgLV.CellValidating

        If Me.dgLV.EditingControl IsNot Nothing AndAlso _
            (Me.dgLV.Columns(Me.dgLV.CurrentCell.ColumnIndex).Name = "mapItmPriceRate" Or _
             Me.dgLV.Columns(Me.dgLV.CurrentCell.ColumnIndex).Name = "mapItmPricePrice") Then

            ' The row is marked before the comparison, and the mark is undone below if the value
            ' turns out unchanged.
            Me._bLVDirtyRow = Me.dgLV.CurrentCell.RowIndex + 1

            Dim myitmPrice As Decimal = CDec(mdUtil.mdVal(Me.dgLV.EditingControl.Text))
            ' Typing "10" over a stored 10.00 gives an equal Decimal, so nothing is saved.
            If Me.dgLV.CurrentRow.Cells(Me.dgLV.Columns(Me.dgLV.CurrentCell.ColumnIndex).Name).Value = myitmPrice Then
                Me._bLVDirtyRow = 0
            Else
                ' Whatever text parsed to zero is rewritten as "0", so the cell commits a plain
                ' zero.
                If myitmPrice = 0 Then
                    Me.dgLV.EditingControl.Text = "0"
                End If
            End If
        End If

    End Sub

End Class

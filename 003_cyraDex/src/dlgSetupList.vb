Imports System.Data.SqlClient

''' <summary>
''' The setup lists of this branch, edited in one grid: units (TUnit), departments (TKitchen), menu
''' categories (TMnCat), stock categories (TStoItmCat) and the order of the kitchen item categories
''' (TMnKtnDtlCat). Add and Delete change the grid; OK
''' writes the changes in one transaction. A row still used elsewhere is not deleted.
''' </summary>
Public Class dlgSetupList

    Public Enum enumDialogType
        TypeNon
        TypeUnit
        TypeKitchen
        TypeMnCat
        TypeStoItmCat
        TypeKtnDtlCatSort
    End Enum

    Public _DialogType As enumDialogType

    Private _dtList As New DataTable
    Private _szTable As String = ""
    Private _szId As String = ""
    Private _szOrder As String = ""
    ''' <summary>
    ''' The grid's columns after the hidden id: table column, header and kind (S text, I number,
    ''' B tick, K department, R read-only text). The first is the name.
    ''' </summary>
    Private _aCol As String()()
    ''' <summary>The columns a new row gets besides the grid's, with their values.</summary>
    Private _dicDefault As New Dictionary(Of String, Object)
    ''' <summary>Counts the uses of @id in this branch; empty: nothing refers to the row.</summary>
    Private _szInUse As String = ""
    ''' <summary>The condition of this branch's rows; none for the kitchen item categories, which their dialog writes for every branch.</summary>
    Private _szBch As String = " AND bchid=@bchid "

    Private Sub dlgSetupList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSetupList))

        Select Case _DialogType
            Case enumDialogType.TypeUnit
                _szTable = "TUnit" : _szId = "unitID" : _szOrder = "unitIndex, unitName"
                _aCol = {({"unitName", "Unit", "S"}), ({"unitIndex", "Index", "I"})}
                _dicDefault.Add("unitSyncFlag", 0)
                _szInUse = " SELECT COUNT(*) FROM TStoItmAcc WHERE stoitmUnitID=@id AND bchid=@bchid "
            Case enumDialogType.TypeKitchen
                _szTable = "TKitchen" : _szId = "ktnid" : _szOrder = "ktnIndex, ktnName"
                _aCol = {({"ktnName", "Department", "S"}), ({"ktnIndex", "Index", "I"}), ({"ktnActive", "Active", "B"})}
                _dicDefault.Add("ktnOpen", 1)
                _dicDefault.Add("ktnMobile", 0)
                _dicDefault.Add("ktnPntStyle", 0)
                _dicDefault.Add("ktnSyncFlag", 0)
                _szInUse = " SELECT (SELECT COUNT(*) FROM TMnItem WHERE ktnid=@id AND bchid=@bchid) + (SELECT COUNT(*) FROM TStoItmAcc WHERE ktnid=@id AND bchid=@bchid) " &
                           " + (SELECT COUNT(*) FROM TMnCat WHERE ktnid=@id AND bchid=@bchid) + (SELECT COUNT(*) FROM TStoItmCat WHERE ktnid=@id AND bchid=@bchid) "
            Case enumDialogType.TypeMnCat
                _szTable = "TMnCat" : _szId = "mncatid" : _szOrder = "mncatIndex, mncatName"
                _aCol = {({"mncatName", "Category", "S"}), ({"ktnid", "Department", "K"}), ({"mncatIndex", "Index", "I"}), ({"mncatActive", "Active", "B"})}
                _dicDefault.Add("mncatBackColor", gaBackColor(0))
                _dicDefault.Add("mncatForeColor", gaForeColor(0))
                _dicDefault.Add("mncatParentid", 0)
                _dicDefault.Add("mncatSyncFlag", 0)
                _szInUse = " SELECT COUNT(*) FROM TMnItem WHERE mncatid=@id AND bchid=@bchid "
            Case enumDialogType.TypeStoItmCat
                _szTable = "TStoItmCat" : _szId = "stoitmCatid" : _szOrder = "stoitmCatIndex, stoitmCatName"
                _aCol = {({"stoitmCatName", "Category", "S"}), ({"ktnid", "Department", "K"}), ({"stoitmCatIndex", "Index", "I"}), ({"stoitmCatActive", "Active", "B"})}
                _dicDefault.Add("stoitmCatBackColor", gaBackColor(0))
                _dicDefault.Add("stoitmCatForeColor", gaForeColor(0))
                _dicDefault.Add("stoitmCatSyncFlag", 0)
                _szInUse = " SELECT COUNT(*) FROM TStoItmAcc WHERE stoitmCatid=@id AND bchid=@bchid "
            Case enumDialogType.TypeKtnDtlCatSort
                ' Only the order is set here; the categories are added in Kitchen Item Category.
                _szTable = "TMnKtnDtlCat" : _szId = "mnktndtlcatid" : _szOrder = "mnktndtlcatIndex, mnktndtlcatName"
                _aCol = {({"mnktndtlcatName", "Category", "R"}), ({"mnktndtlcatIndex", "Index", "I"})}
                btAdd.Visible = False
                btDel.Visible = False
                _szBch = ""
        End Select

        InitList()
        DispDetail()
    End Sub

    Private Sub InitList()
        dgLV.AutoGenerateColumns = False
        dgLV.RowHeadersVisible = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = True
        dgLV.AllowUserToAddRows = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToResizeRows = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

        Dim ds As New DataSet
        mdSQLFillParam(" SELECT ktnid, ktnName FROM TKitchen WHERE bchid=@bchid ORDER BY ktnIndex, ktnName; ", ds, "@bchid", gnBchid)
        ' Department 0 holds the set items' menu categories.
        If _DialogType = enumDialogType.TypeMnCat Then ds.Tables(0).Rows.Add(0, mdTools.mdGetLangString(Me.Name, "SetItem", "Set Item"))

        _dtList.Columns.Add(_szId, GetType(Integer))
        For Each aCol As String() In _aCol
            Dim col As DataGridViewColumn
            Select Case aCol(2)
                Case "I"
                    _dtList.Columns.Add(aCol(0), GetType(Integer))
                    col = New DataGridViewTextBoxColumn
                Case "B"
                    _dtList.Columns.Add(aCol(0), GetType(Boolean))
                    col = New DataGridViewCheckBoxColumn
                Case "K"
                    _dtList.Columns.Add(aCol(0), GetType(Integer))
                    Dim cb As New DataGridViewComboBoxColumn
                    cb.DataSource = ds.Tables(0)
                    cb.ValueMember = "ktnid"
                    cb.DisplayMember = "ktnName"
                    col = cb
                Case Else
                    _dtList.Columns.Add(aCol(0), GetType(String))
                    col = New DataGridViewTextBoxColumn
                    col.ReadOnly = (aCol(2) = "R")
            End Select
            col.DataPropertyName = aCol(0)
            col.Name = aCol(0)
            col.HeaderText = mdTools.mdGetLangString(Me.Name, aCol(0), aCol(1))
            dgLV.Columns.Add(col)
        Next
        dgLV.DataSource = _dtList
    End Sub

    Private Sub DispDetail()
        Dim szCol As String = _szId
        For Each aCol As String() In _aCol
            szCol &= ", " & aCol(0)
        Next
        _dtList.Clear()
        mdSQLFillParam(" SELECT " & szCol & " FROM " & _szTable & " WHERE 1=1 " & _szBch & " ORDER BY " & _szOrder, _dtList, "@bchid", gnBchid)
        ' Rows read from the table count as unchanged; Save writes only what is edited after.
        _dtList.AcceptChanges()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' Mono's combo cell shows its id, and its commit of a pick fails (the name picked is parsed as
    ''' the id): a department column shows the name of its id, and takes the id picked.
    ''' </summary>
    Private Sub dgLV_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgLV.CellFormatting
        Dim cb As DataGridViewComboBoxColumn = TryCast(dgLV.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        If cb Is Nothing OrElse Not TypeOf e.Value Is Integer Then Exit Sub
        For Each dr As DataRow In CType(cb.DataSource, DataTable).Select(cb.ValueMember & "=" & CInt(e.Value))
            e.Value = dr(cb.DisplayMember)
            e.FormattingApplied = True
        Next
    End Sub

    Private Sub dgLV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgLV.DataError
        Dim cbo As ComboBox = TryCast(dgLV.EditingControl, ComboBox)
        If cbo Is Nothing OrElse cbo.SelectedValue Is Nothing Then Exit Sub
        Dim oValue As Object = cbo.SelectedValue
        dgLV.CancelEdit()
        dgLV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = oValue
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim dr As DataRow = _dtList.NewRow
        dr(_szId) = 0
        For Each aCol As String() In _aCol
            Select Case aCol(2)
                Case "I"
                    ' A new row goes last.
                    dr(aCol(0)) = If(_dtList.Rows.Count = 0, 1, CInt(mdUtil.mdVal(_dtList.Compute("MAX(" & aCol(0) & ")", ""))) + 1)
                Case "B"
                    dr(aCol(0)) = True
                Case "K"
                    Dim dt As DataTable = CType(CType(dgLV.Columns(aCol(0)), DataGridViewComboBoxColumn).DataSource, DataTable)
                    If dt.Rows.Count > 0 Then dr(aCol(0)) = dt.Rows(0)(0)
                Case Else
                    dr(aCol(0)) = ""
            End Select
        Next

        _dtList.Rows.Add(dr)
        dgLV.CurrentCell = dgLV.Rows(dgLV.Rows.Count - 1).Cells(_aCol(0)(0))
        dgLV.BeginEdit(True)
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If dgLV.SelectedRows.Count = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDelete", "Are you sure to delete?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        ' Only marked here; the rows leave the table when Save runs.
        For Each row As DataGridViewRow In dgLV.SelectedRows
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        dgLV.EndEdit()
        BindingContext(_dtList).EndCurrentEdit()
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A name left empty or used twice keeps the dialog open, as does a row still in use; otherwise
    ''' the deleted, edited and added rows are written together.
    ''' </summary>
    Private Function Save() As Boolean
        Dim szNameCol As String = _aCol(0)(0)
        Dim lstName As New List(Of String)
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim sz As String = mdUtil.mdStr(dr(szNameCol)).Trim
            If sz = "" Then
                MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
                Return False
            End If
            If lstName.Contains(sz.ToLower) Then
                MsgBox(mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name already exist.") & " " & sz, MsgBoxStyle.Exclamation)
                Return False
            End If
            lstName.Add(sz.ToLower)
        Next

        mdUtil.mdWait(True)
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                cn.Open()
                Using tr As SqlTransaction = cn.BeginTransaction()
                    For Each dr As DataRow In _dtList.Rows
                        Select Case dr.RowState
                            Case DataRowState.Deleted
                                Dim nId As Integer = CInt(dr(_szId, DataRowVersion.Original))
                                If _szInUse <> "" AndAlso CInt(NewCommand(_szInUse, cn, tr, nId).ExecuteScalar()) > 0 Then
                                    tr.Rollback()
                                    mdUtil.mdWait(False)
                                    MsgBox(mdTools.mdGetLangString("Global", "AlreadyInUse", "Already in use. Cannot delete.") & " " & mdUtil.mdStr(dr(szNameCol, DataRowVersion.Original)), MsgBoxStyle.Exclamation)
                                    Return False
                                End If
                                NewCommand(" DELETE FROM " & _szTable & " WHERE " & _szId & "=@id AND bchid=@bchid ", cn, tr, nId).ExecuteNonQuery()
                            Case DataRowState.Modified
                                Dim szSet As String = ""
                                For i As Integer = 0 To _aCol.Length - 1
                                    szSet &= If(szSet = "", "", ", ") & _aCol(i)(0) & "=@c" & i
                                Next
                                AddValues(NewCommand(" UPDATE " & _szTable & " SET " & szSet & " WHERE " & _szId & "=@id " & _szBch, cn, tr, CInt(dr(_szId))), dr).ExecuteNonQuery()
                            Case DataRowState.Added
                                Dim nId As Integer = CInt(NewCommand(" SELECT ISNULL(MAX(" & _szId & "),0)+1 FROM " & _szTable, cn, tr, 0).ExecuteScalar())
                                Dim szCols As String = _szId & ", bchid"
                                Dim szVals As String = "@id, @bchid"
                                For i As Integer = 0 To _aCol.Length - 1
                                    szCols &= ", " & _aCol(i)(0)
                                    szVals &= ", @c" & i
                                Next
                                For Each szKey As String In _dicDefault.Keys
                                    szCols &= ", " & szKey
                                    szVals &= ", @" & szKey
                                Next
                                Dim cmd As SqlCommand = AddValues(NewCommand(" INSERT INTO " & _szTable & " (" & szCols & ") VALUES (" & szVals & ") ", cn, tr, nId), dr)
                                For Each kv As KeyValuePair(Of String, Object) In _dicDefault
                                    cmd.Parameters.AddWithValue("@" & kv.Key, kv.Value)
                                Next
                                cmd.ExecuteNonQuery()
                        End Select
                    Next
                    ' The categories of this list are top ones: their hierarchy name and state are their own.
                    If _DialogType = enumDialogType.TypeMnCat Then NewCommand(" UPDATE TMnCat SET mncatHierachyName=mncatName, mncatHierachyActive=mncatActive WHERE bchid=@bchid AND ISNULL(mncatParentid,0)=0 ", cn, tr, 0).ExecuteNonQuery()
                    tr.Commit()
                End Using
            End Using
        Catch ex As Exception
            mdUtil.mdWait(False)
            mdLogException(ex, False, False, "dlgSetupList.Save " & _szTable)
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
            Return False
        End Try
        mdUtil.mdWait(False)

        _dtList.AcceptChanges()
        clsCommon.DoSyncNow()
        Return True
    End Function

    Private Function NewCommand(ByVal szSQL As String, ByVal cn As SqlConnection, ByVal tr As SqlTransaction, ByVal nId As Integer) As SqlCommand
        Dim cmd As New SqlCommand(szSQL, cn, tr)
        cmd.Parameters.AddWithValue("@id", nId)
        cmd.Parameters.AddWithValue("@bchid", gnBchid)
        Return cmd
    End Function

    Private Function AddValues(ByVal cmd As SqlCommand, ByVal dr As DataRow) As SqlCommand
        For i As Integer = 0 To _aCol.Length - 1
            Dim o As Object = dr(_aCol(i)(0))
            If TypeOf o Is String Then o = CStr(o).Trim
            cmd.Parameters.AddWithValue("@c" & i, o)
        Next
        Return cmd
    End Function

End Class

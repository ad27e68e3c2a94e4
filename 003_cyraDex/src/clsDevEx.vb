Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Column set-up shared by the grids and the search look-up popups.
''' </summary>
Public Class clsDevEx

    ''' <summary>
    ''' Adds a column for szField to a search look-up's popup view, or takes the one already there
    ''' (the popups are filled again each time their data changes), and returns it.
    ''' </summary>
    Public Shared Function SearchlookupeditAddColumn(ByVal gv As GridView, ByVal szField As String, ByVal szCaption As String, ByVal bVisible As Boolean, Optional ByVal bAllowEdit As Boolean = False) As GridColumn
        Dim col As GridColumn = gv.Columns.ColumnByFieldName(szField)
        If col Is Nothing Then col = gv.Columns.AddField(szField)
        col.Caption = szCaption
        col.Visible = bVisible
        col.OptionsColumn.AllowEdit = bAllowEdit
        Return col
    End Function

    ''' <summary>
    ''' Adds a grid column: its caption, whether it shows and can be edited, its display format
    ''' ("" for none) and a footer summary (SummaryItemType.None for none) in the same format.
    ''' </summary>
    Public Shared Sub GridViewAddColumn(ByVal gv As GridView, ByVal szField As String, ByVal szCaption As String, ByVal bVisible As Boolean, ByVal bAllowEdit As Boolean,
                                        ByVal szFormat As String, ByVal nSummaryType As SummaryItemType, ByVal bReadOnly As Boolean)
        Dim col As GridColumn = gv.Columns.ColumnByFieldName(szField)
        If col Is Nothing Then col = gv.Columns.AddField(szField)
        col.Caption = szCaption
        col.Visible = bVisible
        col.OptionsColumn.AllowEdit = bAllowEdit
        col.OptionsColumn.ReadOnly = bReadOnly
        If szFormat <> "" Then
            col.DisplayFormat.FormatType = FormatType.Custom
            col.DisplayFormat.FormatString = szFormat
        End If
        If nSummaryType <> SummaryItemType.None Then
            col.Summary.Clear()
            col.Summary.Add(nSummaryType, szField, If(szFormat = "", "{0}", "{0:" & szFormat & "}"))
            gv.OptionsView.ShowFooter = True
        End If
    End Sub

    ''' <summary>
    ''' Makes a search look-up find rows whose shown columns contain the typed text anywhere, not
    ''' only at the start.
    ''' </summary>
    Public Sub DoSearchLookUpEditViewColumnFilterContain(ByVal sle As SearchLookUpEdit, ByVal gv As GridView)
        sle.Properties.PopupFilterMode = PopupFilterMode.Contains
    End Sub

End Class

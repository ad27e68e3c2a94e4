''' <summary>
''' A modal picker for choosing a unit of one item. The caller sets _stoitmid before showing it.
''' Load adds one read-only grid column and fills _dtList. OK returns the selected row through
''' _drRet with DialogResult OK. The list joins the item's own unit, given id 0 and rate 1, with its
''' active rows from VStoItmUom, and both parts are filtered by _stoitmid and gnBchid.
''' </summary>
Public Class dlgUomSelect
    Public _stoitmid As Integer

    Public _drRet As DataRow
    Dim _dtList As New DataTable


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' OK does nothing unless exactly one row is selected, so with none or several selected the
        ' dialog stays open; Cancel leaves _drRet untouched.
        If gvList.SelectedRowsCount = 1 Then
            _drRet = gvList.GetDataRow(gvList.GetSelectedRows(0))
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub dlgUomSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "UOM Select"
        mdTools.mdChgCulture(Me, GetType(dlgUomSelect))
        mdUtil.mdEventLogging(Me, True)

        Dim col1 As DevExpress.XtraGrid.Columns.GridColumn

        col1 = gvList.Columns.AddField("unitName")
        With col1
            .FieldName = "unitName"
            .Caption = "Unit"

            .Visible = True
        End With

        InitListStyleReadonly()

        LoadData()

    End Sub
    Private Sub InitListStyleReadonly()
        gvList.OptionsView.ShowGroupPanel = False
        gvList.OptionsView.ShowGroupExpandCollapseButtons = False
        gvList.OptionsView.ShowIndicator = False
        gvList.OptionsBehavior.Editable = False

    End Sub
    Private Sub LoadData()
        Dim _sSql As String = ""
        ' Callers can tell the base unit from the extra unit rows by its stoitmuomid of 0 and its
        ' rate of 1. UNION also drops rows that are exact duplicates.
        _sSql &= " Select CAST(0 as Int) as stoitmuomid, unitName, CAST(1 as float) as 'stoitmuomRate',stoitmMvAvg,stoitmCostPrice,stoitmPrice,stoitmPrice1,stoitmPrice2,stoitmPrice3,stoitmPrice4, stoitmBarCode from VStoItmAcc where stoitmActive=1 and stoitmid=" & _stoitmid & " and bchid=" & gnBchid & " " & vbCrLf
        _sSql &= " UNION " & vbCrLf
        _sSql &= " Select stoitmuomid, unitName, stoitmuomRate,stoitmMvAvg,stoitmCostPrice,stoitmPrice,stoitmPrice1,stoitmPrice2,stoitmPrice3,stoitmPrice4, stoitmBarCode from VStoItmUom where stoitmuomActive=1 and stoitmid=" & _stoitmid & " and bchid=" & gnBchid & ";  " & vbCrLf

        mdSqlComm.mdSQLFillData(_sSql, _dtList, False, Nothing)
        If gcList.DataSource Is Nothing Then

            gcList.DataSource = _dtList
        End If
    End Sub


End Class

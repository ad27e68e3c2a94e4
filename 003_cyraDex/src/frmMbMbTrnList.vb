' Shows a member's point transactions in a read-only grid. Load styles the grid, then builds
' lcdtList with six typed columns and binds it through a DataView. Each search asks the member web
' service for the merchant's rows that match the search text and date range, then refills lcdtList
' in place, so the grid updates without being rebound. A caller can set _szPhoneNumber before the
' form loads to run that search at once.
Imports System.Windows.Forms

Public Class frmMbMbTrnList

    ''' <summary>
    ''' Set by the caller before Load; when non-empty it fills the search box and triggers a search
    ''' automatically.
    ''' </summary>
    Public _szPhoneNumber As String = ""
    Dim lcdtList As DataTable = New DataTable

    Private Sub frmMbMbTrnList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)

        ' Both setup steps must finish before the automatic search below, because GetList fills
        ' lcdtList and the grid must already be bound to it.
        InitListStyle()
        InitListItem()

        If _szPhoneNumber <> "" Then
            txtSch.Text = _szPhoneNumber
            btGO.PerformClick()
        End If
    End Sub
    Private Sub InitListStyle()
        'Data Grid
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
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
        ' The view is made first, but the columns must still be added before it is assigned as
        ' DataSource, since the grid generates its named columns from them at that point.
        Dim dv As New DataView(lcdtList)

        lcdtList.Columns.Add("mbptrecid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("mbinfNickNameDisp", Type.GetType("System.String"))
        lcdtList.Columns.Add("mbinfPhoneNumberDisp", Type.GetType("System.String"))
        lcdtList.Columns.Add("mbpttrnCreateDate", Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("mbpttrnRcpNum", Type.GetType("System.String"))
        lcdtList.Columns.Add("mbpttrnPoint", Type.GetType("System.Int32"))

        dv.AllowNew = True
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("mbptrecid").Visible = False

        dgLV.Columns("mbinfNickNameDisp").HeaderText = mdGetLangString(Me.Name, "mbinfNickName", "Name")
        dgLV.Columns("mbinfPhoneNumberDisp").HeaderText = mdGetLangString(Me.Name, "mbinfPhoneNumber", "Phone Num.")
        dgLV.Columns("mbpttrnRcpNum").HeaderText = mdGetLangString(Me.Name, "mbpttrnRcpNum", "Receipt")
        dgLV.Columns("mbpttrnPoint").HeaderText = mdGetLangString(Me.Name, "mbpttrnPoint", "Point")
        dgLV.Columns("mbpttrnCreateDate").HeaderText = mdGetLangString(Me.Name, "mbpttrnCreateDate", "Generate Date")

        dgLV.Columns("mbpttrnCreateDate").DefaultCellStyle.Format = gszDateTimeShortFormat

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub
    Private Sub GetList()
        Dim wsvc As New MemberWebSvc.Service1
        wsvc.Url = mdGetMemberWebSvcURL(wsvc.Url)
        Dim szDbPath As String = "0.0.0.0"
        Dim ds As DataSet = Nothing

        ' The To date is pushed forward one day, so choosing the 10th sends the 11th and the whole
        ' chosen last day falls inside the range.
        ds = wsvc.MMMchtGetMbPtTrnList(szDbPath, clsCommon.GetMchtCode(), txtSch.Text.Trim(), dpFrom.Value.ToString("yyyy-MM-dd"), dpTo.Value.AddDays(1).ToString("yyyy-MM-dd"))

        ' Cleared first so rows from an earlier search never remain; if the service returns
        ' Nothing the list stays empty.
        lcdtList.Clear()

        If Not ds Is Nothing Then
            ' Ignore drops any returned columns that lcdtList lacks, keeping only the six defined
            ' ones.
            lcdtList.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)
        End If


    End Sub
    Private Sub btGO_Click(sender As Object, e As EventArgs) Handles btGO.Click
        GetList()
    End Sub

End Class

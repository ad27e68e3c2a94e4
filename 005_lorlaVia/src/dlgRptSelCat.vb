''' <summary>
''' Report filter dialog that lists kitchens, users, sales persons or kitchens with transactions,
''' with ALL always first. The public fields act as inputs and outputs. _nViewType, _dtFrom, _dtTo
''' and _bSchTime are read in Load, so they must be set before the form loads. _lstDept is built
''' when OK is clicked.
''' </summary>
Public Class dlgRptSelCat

    ''' <summary>
    ''' Stays Nothing after Cancel. After OK it is empty when ALL was chosen, or holds the one
    ''' selected name.
    ''' </summary>
    Public _lstDept As List(Of String) = Nothing
    Public _nViewType As enumViewType = enumViewType.Kitchen
    ''' <summary>
    ''' Used only by KitchenByDate. Load may replace this and _dtTo with shifted values, which stay
    ''' in the fields after the dialog closes.
    ''' </summary>
    Public _dtFrom As Date
    Public _dtTo As Date
    Public _bSchTime As Boolean
    Public Enum enumViewType
        Kitchen
        User
        KitchenByDate
        SalesPerson
    End Enum
    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        _lstDept = New List(Of String)
        ' ALL is the entry added first in Load. Choosing it leaves the list empty rather than
        ' adding every name.
        If Not lbxList.SelectedItem = "ALL" Then
            _lstDept.Add(lbxList.SelectedItem)
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptSelCat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsData As DataSet

        Me.Text = "Report Category Select"
        mdTools.mdChgCulture(Me, GetType(dlgRptSelCat))
        mdUtil.mdEventLogging(Me, True)

        dsData = New DataSet
        ' Because ALL is added before any query rows, setting SelectedIndex to 0 at the end still
        ' works when a query returns no rows.
        lbxList.Items.Add("ALL")
        If _nViewType = enumViewType.Kitchen Then
            Call mdSqlComm.mdSQLFillData(" Select * from TKitchen where ktnActive=1 and bchid=" & gnBchid & " ORDER BY ktnName ", dsData, False, Nothing)
            For nRow = 0 To dsData.Tables(0).Rows.Count - 1
                lbxList.Items.Add(dsData.Tables(0)(nRow)("ktnName"))
            Next
        ElseIf _nViewType = enumViewType.User Then
            ' Lists active users of the current branch except the Admin account.
            Call mdSqlComm.mdSQLFillData(" Select * from TUser where usrActive=1 and bchid=" & gnBchid & " AND usrName<>'Admin' ORDER BY usrName ", dsData, False, Nothing)
            For nRow = 0 To dsData.Tables(0).Rows.Count - 1
                lbxList.Items.Add(dsData.Tables(0)(nRow)("usrName"))
            Next
        ElseIf _nViewType = enumViewType.KitchenByDate Then
            ' When _bSchTime is False, the start date is shifted with True and the end date with
            ' False.
            If Not _bSchTime Then
                _dtFrom = clsCommon.GetDayShiftedTime(_dtFrom, True)
                _dtTo = clsCommon.GetDayShiftedTime(_dtTo, False)
            End If
            Dim strCriteria As String = ""
            Dim strExcAlter As String = ""
            ' Receipts with the gszRcpPrefix prefix are excluded only when this key code matches
            ' and gbAlternateRcp is False. Single quotes are doubled so the prefix stays a valid
            ' SQL literal.
            If clsKeyCode.GetKeyCode() = "C7yR" AndAlso Not gbAlternateRcp Then
                strExcAlter = " AND trnhdrRcpPrfx<>'" & Replace(gszRcpPrefix, "'", "''") & "' "
            End If
            strCriteria &= " trnhdrType NOT IN (" & 2 & "," & 6 & ")" & strExcAlter
            strCriteria &= " AND trnhdrCreateDate between " & mdSQLDateTime(_dtFrom, True) & " and " & mdSQLDateTime(_dtTo, True)
            ' DISTINCT limits the list to kitchens that have matching transactions in the date
            ' range.
            Call mdSqlComm.mdSQLFillData(" Select DISTINCT ktnName from VTrnFull where " & strCriteria & " ORDER BY ktnName ", dsData, False, Nothing)
            For nRow = 0 To dsData.Tables(0).Rows.Count - 1
                lbxList.Items.Add(dsData.Tables(0)(nRow)("ktnName"))
            Next
        ElseIf _nViewType = enumViewType.SalesPerson Then
            ' refvalid is fetched, but only refvalValue is shown.
            Call mdSqlComm.mdSQLFillData(" select refvalid,refvalValue from TRefVal where refvalName=N'SalesPerson' order by  refvalValue ", dsData, False, Nothing)
            For nRow = 0 To dsData.Tables(0).Rows.Count - 1
                lbxList.Items.Add(dsData.Tables(0)(nRow)("refvalValue"))
            Next
        End If
        lbxList.SelectedIndex = 0
    End Sub
End Class

''' <summary>
''' Functions of the mdGet… kind that only the back office calls.
''' </summary>
Public Module mdConstBack

    ''' <summary>
    ''' The caption of a command button of the retail sales screen, by its control name, in the
    ''' user's language (the retail screen's language strings, with the English caption when the
    ''' language has none).
    ''' </summary>
    Public Function mdGetButtonName(ByVal szBtnName As String) As String
        Dim szDefault As String
        Select Case szBtnName
            Case "btCash" : szDefault = "Cash"
            Case "btInvoice" : szDefault = "Invoice"
            Case "btDelRow" : szDefault = "Delete"
            Case "btAddDiscount" : szDefault = "Discount"
            Case "btOpenDrawer" : szDefault = "Drawer"
            Case "btRpt" : szDefault = "Report"
            Case "btFind" : szDefault = "Find"
            Case "btOpenItem" : szDefault = "Open Item"
            Case "btCstDlg" : szDefault = "Customer"
            Case "btCstList" : szDefault = "Customer List"
            Case "btOther" : szDefault = "Other"
            Case "btStoItmInfo" : szDefault = "Purchase History"
            Case Else : szDefault = szBtnName
        End Select
        Return mdTools.mdGetLangString("frmMainRetailTouch", szBtnName, szDefault)
    End Function

    ''' <summary>
    ''' A date and time as the e-order server takes it: the number yyyyMMddHHmmss, e.g.
    ''' 2000-01-01 21:30 gives 20000101213000.
    ''' </summary>
    Public Function mdConvertDateToLong(ByVal dt As Date) As Long
        Return CLng(dt.ToString("yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture))
    End Function

End Module

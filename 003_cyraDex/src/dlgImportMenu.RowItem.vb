' Holds one parsed import row as a list of key, value and type items and answers the lookups the
' enclosing form makes against it. Column values are found by a case-insensitive key match, and a
' missing column yields an empty string. Price and property entries are addressed by an exact type
' and a zero-based index that counts only entries with a non-empty value. GetPricePropCount
' returns the count that bounds that index.
Imports System
Imports CtrlGlobal.LIB
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports SecuGen.FDxSDKPro.Windows
Imports DevExpress.Spreadsheet
Imports DevExpress.Office
Imports DevExpress.XtraBars
Imports sirPosBack.CConst

Partial Public Class dlgImportMenu
    Inherits Form

    ''' <summary>
    ''' The underlying values are fixed at 0, 1 and 2, and Non is the value an uninitialized
    ''' variable of this enum holds.
    ''' </summary>
    Public Enum enumImportType
        Non = 0
        Catering = 1
        Stock = 2
    End Enum

    Partial Private Class CRowItem
        ''' <summary>
        ''' Every lookup below scans this list from front to back. GetValFromCol and ContainCol stop
        ''' at the first matching key, so a later item with the same key is never seen.
        ''' </summary>
        Public lstItem As List(Of CItem)

        Public Function GetValFromCol(szKey As String) As String
            ' Only the exact lowercase "commission" is forced to "0" before the lookup. Other
            ' casings, such as "Commission", fall through to the case-insensitive search below.
            If szKey = "commission" Then
                Return "0"
            End If
            For nn As Integer = 0 To Me.lstItem.Count - 1
                If Me.lstItem(nn).szKey.ToLower = szKey.ToLower Then
                    Return Me.lstItem(nn).szVal
                End If
            Next
            ' A key with no matching item returns an empty string through every branch here and
            ' through the final return. Callers therefore cannot tell a missing column from a
            ' blank one, but ContainCol makes that distinction.
            If szKey = "Receipt Name 2" Then
                Return ""
            ElseIf szKey.StartsWith("itemcolor") Then
                Return ""
            ElseIf szKey.StartsWith("catcolor") Then
                Return ""
            ElseIf szKey.StartsWith("cat1color") Then
                Return ""
            ElseIf szKey.StartsWith("cat2color") Then
                Return ""
            ElseIf szKey.StartsWith("category_sub1") Then
                Return ""
            ElseIf szKey.StartsWith("category_sub2") Then
                Return ""
            ElseIf szKey.StartsWith("category_sub3") Then
                Return ""
            ElseIf szKey.StartsWith("category_sub") Then
                Return ""
            ElseIf szKey.StartsWith("barcode") Then
                Return ""
            ElseIf szKey.StartsWith("Active") Then
                Return ""
            ElseIf szKey.StartsWith("Supplier") Then
                Return ""
            ElseIf szKey.StartsWith("sprCmpRegNo") Then
                Return ""
            ElseIf szKey.StartsWith("sprGSTNo") Then
                Return ""
            ElseIf szKey.StartsWith("sprInvAddr1") Then
                Return ""
            ElseIf szKey.StartsWith("sprInvAddr2") Then
                Return ""
            ElseIf szKey.StartsWith("sprInvAddr3") Then
                Return ""
            ElseIf szKey.StartsWith("sprInvAddr4") Then
                Return ""
            ElseIf szKey.StartsWith("sprInvAddr5") Then
                Return ""
            ElseIf szKey.StartsWith("sprTel") Then
                Return ""
            ElseIf szKey.StartsWith("sprFax") Then
                Return ""
            ElseIf szKey.StartsWith("sprEmail") Then
                Return ""
            ElseIf szKey.StartsWith("supply gst code") Then
                Return ""
            ElseIf szKey.StartsWith("purchase gst code") Then
                Return ""

            End If
            Return ""
        End Function
        ''' <summary>
        ''' Keys are matched without regard to case, and this returns True even when the item's
        ''' value is empty. The counting and indexed methods below skip such items.
        ''' </summary>
        Public Function ContainCol(szKey As String) As Boolean
            For nn As Integer = 0 To Me.lstItem.Count - 1
                If Me.lstItem(nn).szKey.ToLower = szKey.ToLower Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the nIndex-th (zero-based) item whose szType equals szType exactly and whose
        ''' value is non-empty. For example, with entries of that type A="", B="5" and C="7", index
        ''' 0 gives B and index 1 gives C.
        ''' </summary>
        Public Function GetPriceVal(szType As String, nIndex As Integer, ByRef szKey As String, ByRef szVal As String, ByRef bDefault As Boolean) As Boolean
            Dim nn As Integer = 0
            Dim nStart As Integer = -1
            For n As Integer = 0 To Me.lstItem.Count - 1
                If Me.lstItem(n).szType = szType Then
                    If Me.lstItem(n).szVal = "" Then
                        Continue For
                    End If
                    If nn = nIndex Then
                        nStart = n
                        Exit For
                    End If
                    nn = nn + 1
                End If
            Next
            ' If fewer filled entries exist, nStart stays -1 and False returns with the ByRef
            ' arguments left unchanged.
            If nStart = -1 Then
                Return False
            Else
                szKey = Me.lstItem(nStart).szKey
                szVal = Me.lstItem(nStart).szVal
                ' A key containing "!!" marks the default price. bDefault is set, and the key is
                ' cut at its first "!" and trimmed, so "Retail !!" becomes "Retail".
                If szKey.Contains("!!") Then
                    bDefault = True
                    Dim szAr() As String = szKey.Split("!"c)
                    szKey = szAr(0).Trim
                Else
                    bDefault = False
                End If
                Return True
            End If
        End Function
        ''' <summary>
        ''' Uses the same indexed search as GetPriceVal but has no default-marker handling, so keys
        ''' come back unchanged.
        ''' </summary>
        Public Function GetPropVal(szType As String, nIndex As Integer, ByRef szKey As String, ByRef szVal As String) As Boolean
            Dim nn As Integer = 0
            Dim nStart As Integer = -1
            For n As Integer = 0 To Me.lstItem.Count - 1
                If Me.lstItem(n).szType = szType Then
                    If Me.lstItem(n).szVal = "" Then
                        Continue For
                    End If
                    If nn = nIndex Then
                        nStart = n
                        Exit For
                    End If
                    nn = nn + 1
                End If
            Next
            If nStart = -1 Then
                Return False
            Else
                szKey = Me.lstItem(nStart).szKey
                szVal = Me.lstItem(nStart).szVal
                Return True
            End If
        End Function
        ''' <summary>
        ''' Counts exactly the entries that the two indexed getters can reach, so valid nIndex
        ''' values run from 0 to this count minus one.
        ''' </summary>
        Public Function GetPricePropCount(szType As String) As Integer
            Dim nCnt As Integer = 0
            For n As Integer = 0 To Me.lstItem.Count - 1
                If Me.lstItem(n).szType = szType Then
                    If Me.lstItem(n).szVal = "" Then
                        Continue For
                    End If
                    nCnt = nCnt + 1
                End If
            Next
            Return nCnt
        End Function
    End Class

    Private Delegate Sub DoStuffDelegate(data As String)
End Class

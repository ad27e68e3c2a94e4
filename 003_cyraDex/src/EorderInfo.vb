Imports System.Data.SqlClient

''' <summary>
''' The e-order merchants of the branches that head office (bchid 9999) edits: each branch's
''' e-order merchant code is its TCommon comid 62 (comString). The item screens offer the e-order
''' item info when head office has a sync merchant code and some branch has an e-order merchant.
''' </summary>
Public Class EorderInfo

    ''' <summary>Branch id and e-order merchant code of every branch that has one.</summary>
    Public ReadOnly MerchantList As New List(Of KeyValuePair(Of Integer, String))
    Public ReadOnly CanUse As Boolean

    Public Sub New(ByVal szSyncMchtCode As String)
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT bchid, comString FROM TCommon WHERE comid=62 AND bchid<>9999 AND comString IS NOT NULL AND comString<>'' ORDER BY bchid", cn)
                Using rd As SqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        MerchantList.Add(New KeyValuePair(Of Integer, String)(CInt(rd(0)), CStr(rd(1)).Trim))
                    End While
                End Using
            End Using
        End Using
        CanUse = Not String.IsNullOrEmpty(szSyncMchtCode) AndAlso MerchantList.Count > 0
    End Sub

End Class

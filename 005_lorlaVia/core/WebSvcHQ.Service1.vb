Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebSvcHQ

    ''' <summary>
    ''' SOAP client of the head-office web service (namespace http://tempuri.org/), with the two
    ''' operations the programs call: SQLFillData runs SQL on the head-office database of a merchant
    ''' and RestoreDB restores an uploaded backup there. The callers set Url (mdGetHQWebSvcURL) and
    ''' Timeout.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/")>
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            Me.Url = mdConst.mdGetHQWebSvcURL("")
        End Sub

        ''' <summary>
        ''' Runs szSQL on the merchant's head-office database as nSQLType says; the result sets come
        ''' back in dsFillSet / dtFillTable and any error in szError.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SQLFillData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SQLFillData(ByVal szDBPath As String, ByVal szMchtCode As String, ByVal szSQL As String, ByVal nSQLType As enumSQLType, ByRef dsFillSet As System.Data.DataSet, ByRef dtFillTable As System.Data.DataTable, ByRef szError As String) As Object
            Dim results() As Object = Me.Invoke("SQLFillData", New Object() {szDBPath, szMchtCode, szSQL, nSQLType, dsFillSet, dtFillTable, szError})
            dsFillSet = CType(results(1), System.Data.DataSet)
            dtFillTable = CType(results(2), System.Data.DataTable)
            szError = CType(results(3), String)
            Return results(0)
        End Function

        ''' <summary>
        ''' Restores the backup file szFileName, uploaded before, into the merchant's database
        ''' szDBName; returns the service's message ("error..." when it failed).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RestoreDB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function RestoreDB(ByVal szDBPath As String, ByVal szMchtCode As String, ByVal szDBName As String, ByVal szFileName As String) As String
            Dim results() As Object = Me.Invoke("RestoreDB", New Object() {szDBPath, szMchtCode, szDBName, szFileName})
            Return CType(results(0), String)
        End Function

    End Class

End Namespace

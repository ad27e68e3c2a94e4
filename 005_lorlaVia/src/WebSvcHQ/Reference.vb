Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebSvcHQ
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub TestTimeCompletedEventHandler(ByVal sender As Object, ByVal e As TestTimeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UploadTransactionToHQCompletedEventHandler(ByVal sender As Object, ByVal e As UploadTransactionToHQCompletedEventArgs)
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum enumSQLType
        
        '''<remarks/>
        Non = 0
        
        '''<remarks/>
        FillDataSet = 1
        
        '''<remarks/>
        FillDataTable = 2
        
        '''<remarks/>
        ExecString = 3
        
        '''<remarks/>
        ExecScalar = 4
        
        '''<remarks/>
        TestConnection = 5
        
        '''<remarks/>
        SQLText = 6
        
        '''<remarks/>
        SQLComm = 7
        
        '''<remarks/>
        doReader = 8
        
        '''<remarks/>
        op_others = 9
    End Enum
    
End Namespace

Option Strict Off
Option Explicit On

Partial Public Class dsCom
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TPmtSchdDtlRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschddtlidNull()
            Me(Me.tableTPmtSchdDtl.pmtschddtlidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdhdridNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdhdridColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdhdridNull()
            Me(Me.tableTPmtSchdDtl.pmtschdhdridColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsmncatidNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.mncatidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetmncatidNull()
            Me(Me.tableTPmtSchdDtl.mncatidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsmnitmidNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.mnitmidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetmnitmidNull()
            Me(Me.tableTPmtSchdDtl.mnitmidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsstoitmidNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.stoitmidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetstoitmidNull()
            Me(Me.tableTPmtSchdDtl.stoitmidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsitmgrpidNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.itmgrpidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetitmgrpidNull()
            Me(Me.tableTPmtSchdDtl.itmgrpidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsitmtypeidNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.itmtypeidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetitmtypeidNull()
            Me(Me.tableTPmtSchdDtl.itmtypeidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsstoitmCatidNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.stoitmCatidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetstoitmCatidNull()
            Me(Me.tableTPmtSchdDtl.stoitmCatidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmTypeNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmTypeNull()
            Me(Me.tableTPmtSchdDtl.pmtschdItmTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPricingTypeNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPricingTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPricingTypeNull()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPricingTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookQty1Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookQty1Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookPrice1Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookPrice1Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookQty2Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookQty2Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookPrice2Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookPrice2Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookQty3Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookQty3Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookPrice3Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookPrice3Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookQty4Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookQty4Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookQty4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookPrice4Null() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookPrice4Null()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookPrice4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmSinglePriceNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmSinglePriceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmSinglePriceNull()
            Me(Me.tableTPmtSchdDtl.pmtschdItmSinglePriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmPriceBookUseDiscountNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmPriceBookUseDiscountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmPriceBookUseDiscountNull()
            Me(Me.tableTPmtSchdDtl.pmtschdItmPriceBookUseDiscountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdItmSinglePriceUseDiscountNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdItmSinglePriceUseDiscountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdItmSinglePriceUseDiscountNull()
            Me(Me.tableTPmtSchdDtl.pmtschdItmSinglePriceUseDiscountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDispNameNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.DispNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDispNameNull()
            Me(Me.tableTPmtSchdDtl.DispNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDispTypeNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.DispTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDispTypeNull()
            Me(Me.tableTPmtSchdDtl.DispTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsbchidNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.bchidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetbchidNull()
            Me(Me.tableTPmtSchdDtl.bchidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdhdrBirthDateFromNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdhdrBirthDateFromColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdhdrBirthDateFromNull()
            Me(Me.tableTPmtSchdDtl.pmtschdhdrBirthDateFromColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdhdrBirthDateToNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdhdrBirthDateToColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdhdrBirthDateToNull()
            Me(Me.tableTPmtSchdDtl.pmtschdhdrBirthDateToColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdhdrGenderNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdhdrGenderColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdhdrGenderNull()
            Me(Me.tableTPmtSchdDtl.pmtschdhdrGenderColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdAllItemNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdAllItemColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdAllItemNull()
            Me(Me.tableTPmtSchdDtl.pmtschdAllItemColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IspmtschdhdrBirthdayMonthNull() As Boolean
            Return Me.IsNull(Me.tableTPmtSchdDtl.pmtschdhdrBirthdayMonthColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetpmtschdhdrBirthdayMonthNull()
            Me(Me.tableTPmtSchdDtl.pmtschdhdrBirthdayMonthColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TPmtSchdHdrRow
        Inherits Global.System.Data.DataRow
        
        Private tableTPmtSchdHdr As TPmtSchdHdrDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTPmtSchdHdr = CType(Me.Table,TPmtSchdHdrDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrid() As Integer
            Get
                Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdridColumn),Integer)
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdridColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrActive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrActiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrActive' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrActiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrDateFrom() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrDateFromColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrDateFrom' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrDateFromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrDateTo() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrDateToColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrDateTo' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrDateToColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrTimeFrom() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrTimeFromColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrTimeFrom' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrTimeFromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrTimeTo() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrTimeToColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrTimeTo' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrTimeToColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrDOW() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrDOWColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrDOW' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrDOWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property bchid() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.bchidColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bchid' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.bchidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrName() As String
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrName' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pmtschdhdrIsMbrPmt() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTPmtSchdHdr.pmtschdhdrIsMbrPmtColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtschdhdrIsMbrPmt' in table 'TPmtSchdHdr' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTPmtSchdHdr.pmtschdhdrIsMbrPmtColumn) = value
            End Set
        End Property
        
    End Class
    
End Class

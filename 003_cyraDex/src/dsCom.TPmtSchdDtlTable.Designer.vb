Option Strict Off
Option Explicit On

Partial Public Class dsCom
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class TPmtSchdDtlDataTable
        Inherits Global.System.Data.TypedTableBase(Of TPmtSchdDtlRow)
        
        Private columnpmtschddtlid As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrid As Global.System.Data.DataColumn
        
        Private columnmncatid As Global.System.Data.DataColumn
        
        Private columnmnitmid As Global.System.Data.DataColumn
        
        Private columnstoitmid As Global.System.Data.DataColumn
        
        Private columnitmgrpid As Global.System.Data.DataColumn
        
        Private columnitmtypeid As Global.System.Data.DataColumn
        
        Private columnstoitmCatid As Global.System.Data.DataColumn
        
        Private columnpmtschdItmType As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPricingType As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookQty1 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookPrice1 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookQty2 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookPrice2 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookQty3 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookPrice3 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookQty4 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookPrice4 As Global.System.Data.DataColumn
        
        Private columnpmtschdItmSinglePrice As Global.System.Data.DataColumn
        
        Private columnpmtschdItmPriceBookUseDiscount As Global.System.Data.DataColumn
        
        Private columnpmtschdItmSinglePriceUseDiscount As Global.System.Data.DataColumn
        
        Private columnDispName As Global.System.Data.DataColumn
        
        Private columnDispType As Global.System.Data.DataColumn
        
        Private columnbchid As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrBirthDateFrom As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrBirthDateTo As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrGender As Global.System.Data.DataColumn
        
        Private columnpmtschdAllItem As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrBirthdayMonth As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "TPmtSchdDtl"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschddtlidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschddtlid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdridColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property mncatidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmncatid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property mnitmidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmnitmid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property stoitmidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstoitmid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property itmgrpidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnitmgrpid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property itmtypeidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnitmtypeid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property stoitmCatidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstoitmCatid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPricingTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPricingType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookQty1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookQty1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookPrice1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookPrice1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookQty2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookQty2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookPrice2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookPrice2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookQty3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookQty3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookPrice3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookPrice3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookQty4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookQty4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookPrice4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookPrice4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmSinglePriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmSinglePrice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmPriceBookUseDiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmPriceBookUseDiscount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdItmSinglePriceUseDiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdItmSinglePriceUseDiscount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DispNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDispName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DispTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDispType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property bchidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbchid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrBirthDateFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrBirthDateFrom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrBirthDateToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrBirthDateTo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrGenderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrGender
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdAllItemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdAllItem
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrBirthdayMonthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrBirthdayMonth
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As TPmtSchdDtlRow
            Get
                Return CType(Me.Rows(index),TPmtSchdDtlRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdDtlRowChanging As TPmtSchdDtlRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdDtlRowChanged As TPmtSchdDtlRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdDtlRowDeleting As TPmtSchdDtlRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdDtlRowDeleted As TPmtSchdDtlRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddTPmtSchdDtlRow(ByVal row As TPmtSchdDtlRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddTPmtSchdDtlRow( _
                    ByVal pmtschddtlid As Integer,  _
                    ByVal pmtschdhdrid As Integer,  _
                    ByVal mncatid As Integer,  _
                    ByVal mnitmid As Integer,  _
                    ByVal stoitmid As Integer,  _
                    ByVal itmgrpid As Integer,  _
                    ByVal itmtypeid As Integer,  _
                    ByVal stoitmCatid As Integer,  _
                    ByVal pmtschdItmType As Byte,  _
                    ByVal pmtschdItmPricingType As Byte,  _
                    ByVal pmtschdItmPriceBookQty1 As Double,  _
                    ByVal pmtschdItmPriceBookPrice1 As Decimal,  _
                    ByVal pmtschdItmPriceBookQty2 As Double,  _
                    ByVal pmtschdItmPriceBookPrice2 As Decimal,  _
                    ByVal pmtschdItmPriceBookQty3 As Double,  _
                    ByVal pmtschdItmPriceBookPrice3 As Decimal,  _
                    ByVal pmtschdItmPriceBookQty4 As Double,  _
                    ByVal pmtschdItmPriceBookPrice4 As Decimal,  _
                    ByVal pmtschdItmSinglePrice As Decimal,  _
                    ByVal pmtschdItmPriceBookUseDiscount As Boolean,  _
                    ByVal pmtschdItmSinglePriceUseDiscount As Boolean,  _
                    ByVal DispName As String,  _
                    ByVal DispType As String,  _
                    ByVal bchid As Integer,  _
                    ByVal pmtschdhdrBirthDateFrom As Date,  _
                    ByVal pmtschdhdrBirthDateTo As Date,  _
                    ByVal pmtschdhdrGender As Integer,  _
                    ByVal pmtschdAllItem As Integer,  _
                    ByVal pmtschdhdrBirthdayMonth As Boolean) As TPmtSchdDtlRow
            Dim rowTPmtSchdDtlRow As TPmtSchdDtlRow = CType(Me.NewRow,TPmtSchdDtlRow)
            Dim columnValuesArray() As Object = New Object() {pmtschddtlid, pmtschdhdrid, mncatid, mnitmid, stoitmid, itmgrpid, itmtypeid, stoitmCatid, pmtschdItmType, pmtschdItmPricingType, pmtschdItmPriceBookQty1, pmtschdItmPriceBookPrice1, pmtschdItmPriceBookQty2, pmtschdItmPriceBookPrice2, pmtschdItmPriceBookQty3, pmtschdItmPriceBookPrice3, pmtschdItmPriceBookQty4, pmtschdItmPriceBookPrice4, pmtschdItmSinglePrice, pmtschdItmPriceBookUseDiscount, pmtschdItmSinglePriceUseDiscount, DispName, DispType, bchid, pmtschdhdrBirthDateFrom, pmtschdhdrBirthDateTo, pmtschdhdrGender, pmtschdAllItem, pmtschdhdrBirthdayMonth}
            rowTPmtSchdDtlRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTPmtSchdDtlRow)
            Return rowTPmtSchdDtlRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TPmtSchdDtlDataTable = CType(MyBase.Clone,TPmtSchdDtlDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TPmtSchdDtlDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnpmtschddtlid = MyBase.Columns("pmtschddtlid")
            Me.columnpmtschdhdrid = MyBase.Columns("pmtschdhdrid")
            Me.columnmncatid = MyBase.Columns("mncatid")
            Me.columnmnitmid = MyBase.Columns("mnitmid")
            Me.columnstoitmid = MyBase.Columns("stoitmid")
            Me.columnitmgrpid = MyBase.Columns("itmgrpid")
            Me.columnitmtypeid = MyBase.Columns("itmtypeid")
            Me.columnstoitmCatid = MyBase.Columns("stoitmCatid")
            Me.columnpmtschdItmType = MyBase.Columns("pmtschdItmType")
            Me.columnpmtschdItmPricingType = MyBase.Columns("pmtschdItmPricingType")
            Me.columnpmtschdItmPriceBookQty1 = MyBase.Columns("pmtschdItmPriceBookQty1")
            Me.columnpmtschdItmPriceBookPrice1 = MyBase.Columns("pmtschdItmPriceBookPrice1")
            Me.columnpmtschdItmPriceBookQty2 = MyBase.Columns("pmtschdItmPriceBookQty2")
            Me.columnpmtschdItmPriceBookPrice2 = MyBase.Columns("pmtschdItmPriceBookPrice2")
            Me.columnpmtschdItmPriceBookQty3 = MyBase.Columns("pmtschdItmPriceBookQty3")
            Me.columnpmtschdItmPriceBookPrice3 = MyBase.Columns("pmtschdItmPriceBookPrice3")
            Me.columnpmtschdItmPriceBookQty4 = MyBase.Columns("pmtschdItmPriceBookQty4")
            Me.columnpmtschdItmPriceBookPrice4 = MyBase.Columns("pmtschdItmPriceBookPrice4")
            Me.columnpmtschdItmSinglePrice = MyBase.Columns("pmtschdItmSinglePrice")
            Me.columnpmtschdItmPriceBookUseDiscount = MyBase.Columns("pmtschdItmPriceBookUseDiscount")
            Me.columnpmtschdItmSinglePriceUseDiscount = MyBase.Columns("pmtschdItmSinglePriceUseDiscount")
            Me.columnDispName = MyBase.Columns("DispName")
            Me.columnDispType = MyBase.Columns("DispType")
            Me.columnbchid = MyBase.Columns("bchid")
            Me.columnpmtschdhdrBirthDateFrom = MyBase.Columns("pmtschdhdrBirthDateFrom")
            Me.columnpmtschdhdrBirthDateTo = MyBase.Columns("pmtschdhdrBirthDateTo")
            Me.columnpmtschdhdrGender = MyBase.Columns("pmtschdhdrGender")
            Me.columnpmtschdAllItem = MyBase.Columns("pmtschdAllItem")
            Me.columnpmtschdhdrBirthdayMonth = MyBase.Columns("pmtschdhdrBirthdayMonth")
        End Sub
        
    End Class
    
End Class

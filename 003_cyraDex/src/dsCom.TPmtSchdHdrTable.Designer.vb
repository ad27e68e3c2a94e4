Option Strict Off
Option Explicit On

Partial Class dsCom
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TPmtSchdDtlDataTable
        Inherits Global.System.Data.TypedTableBase(Of TPmtSchdDtlRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnpmtschddtlid = New Global.System.Data.DataColumn("pmtschddtlid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschddtlid)
            Me.columnpmtschdhdrid = New Global.System.Data.DataColumn("pmtschdhdrid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdhdrid)
            Me.columnmncatid = New Global.System.Data.DataColumn("mncatid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmncatid)
            Me.columnmnitmid = New Global.System.Data.DataColumn("mnitmid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmnitmid)
            Me.columnstoitmid = New Global.System.Data.DataColumn("stoitmid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstoitmid)
            Me.columnitmgrpid = New Global.System.Data.DataColumn("itmgrpid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitmgrpid)
            Me.columnitmtypeid = New Global.System.Data.DataColumn("itmtypeid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitmtypeid)
            Me.columnstoitmCatid = New Global.System.Data.DataColumn("stoitmCatid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstoitmCatid)
            Me.columnpmtschdItmType = New Global.System.Data.DataColumn("pmtschdItmType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmType)
            Me.columnpmtschdItmPricingType = New Global.System.Data.DataColumn("pmtschdItmPricingType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPricingType)
            Me.columnpmtschdItmPriceBookQty1 = New Global.System.Data.DataColumn("pmtschdItmPriceBookQty1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookQty1)
            Me.columnpmtschdItmPriceBookPrice1 = New Global.System.Data.DataColumn("pmtschdItmPriceBookPrice1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookPrice1)
            Me.columnpmtschdItmPriceBookQty2 = New Global.System.Data.DataColumn("pmtschdItmPriceBookQty2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookQty2)
            Me.columnpmtschdItmPriceBookPrice2 = New Global.System.Data.DataColumn("pmtschdItmPriceBookPrice2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookPrice2)
            Me.columnpmtschdItmPriceBookQty3 = New Global.System.Data.DataColumn("pmtschdItmPriceBookQty3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookQty3)
            Me.columnpmtschdItmPriceBookPrice3 = New Global.System.Data.DataColumn("pmtschdItmPriceBookPrice3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookPrice3)
            Me.columnpmtschdItmPriceBookQty4 = New Global.System.Data.DataColumn("pmtschdItmPriceBookQty4", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookQty4)
            Me.columnpmtschdItmPriceBookPrice4 = New Global.System.Data.DataColumn("pmtschdItmPriceBookPrice4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookPrice4)
            Me.columnpmtschdItmSinglePrice = New Global.System.Data.DataColumn("pmtschdItmSinglePrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmSinglePrice)
            Me.columnpmtschdItmPriceBookUseDiscount = New Global.System.Data.DataColumn("pmtschdItmPriceBookUseDiscount", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmPriceBookUseDiscount)
            Me.columnpmtschdItmSinglePriceUseDiscount = New Global.System.Data.DataColumn("pmtschdItmSinglePriceUseDiscount", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdItmSinglePriceUseDiscount)
            Me.columnDispName = New Global.System.Data.DataColumn("DispName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDispName)
            Me.columnDispType = New Global.System.Data.DataColumn("DispType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDispType)
            Me.columnbchid = New Global.System.Data.DataColumn("bchid", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbchid)
            Me.columnpmtschdhdrBirthDateFrom = New Global.System.Data.DataColumn("pmtschdhdrBirthDateFrom", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdhdrBirthDateFrom)
            Me.columnpmtschdhdrBirthDateTo = New Global.System.Data.DataColumn("pmtschdhdrBirthDateTo", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdhdrBirthDateTo)
            Me.columnpmtschdhdrGender = New Global.System.Data.DataColumn("pmtschdhdrGender", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdhdrGender)
            Me.columnpmtschdAllItem = New Global.System.Data.DataColumn("pmtschdAllItem", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdAllItem)
            Me.columnpmtschdhdrBirthdayMonth = New Global.System.Data.DataColumn("pmtschdhdrBirthdayMonth", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtschdhdrBirthdayMonth)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewTPmtSchdDtlRow() As TPmtSchdDtlRow
            Return CType(Me.NewRow,TPmtSchdDtlRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TPmtSchdDtlRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TPmtSchdDtlRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.TPmtSchdDtlRowChangedEvent) Is Nothing) Then
                RaiseEvent TPmtSchdDtlRowChanged(Me, New TPmtSchdDtlRowChangeEvent(CType(e.Row,TPmtSchdDtlRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.TPmtSchdDtlRowChangingEvent) Is Nothing) Then
                RaiseEvent TPmtSchdDtlRowChanging(Me, New TPmtSchdDtlRowChangeEvent(CType(e.Row,TPmtSchdDtlRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.TPmtSchdDtlRowDeletedEvent) Is Nothing) Then
                RaiseEvent TPmtSchdDtlRowDeleted(Me, New TPmtSchdDtlRowChangeEvent(CType(e.Row,TPmtSchdDtlRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.TPmtSchdDtlRowDeletingEvent) Is Nothing) Then
                RaiseEvent TPmtSchdDtlRowDeleting(Me, New TPmtSchdDtlRowChangeEvent(CType(e.Row,TPmtSchdDtlRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveTPmtSchdDtlRow(ByVal row As TPmtSchdDtlRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsCom = New dsCom()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "TPmtSchdDtlDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class TPmtSchdHdrDataTable
        Inherits Global.System.Data.TypedTableBase(Of TPmtSchdHdrRow)
        
        Private columnpmtschdhdrid As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrActive As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrDateFrom As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrDateTo As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrTimeFrom As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrTimeTo As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrDOW As Global.System.Data.DataColumn
        
        Private columnbchid As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrName As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrIsMbrPmt As Global.System.Data.DataColumn
        
        Private columnpmtschdrefid As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrBirthDateFrom As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrBirthDateTo As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrGender As Global.System.Data.DataColumn
        
        Private columnpmtschdhdrBirthdayMonth As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "TPmtSchdHdr"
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
        Public ReadOnly Property pmtschdhdridColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrActive
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrDateFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrDateFrom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrDateToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrDateTo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrTimeFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrTimeFrom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrTimeToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrTimeTo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrDOWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrDOW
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
        Public ReadOnly Property pmtschdhdrNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdhdrIsMbrPmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdhdrIsMbrPmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pmtschdrefidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtschdrefid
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As TPmtSchdHdrRow
            Get
                Return CType(Me.Rows(index),TPmtSchdHdrRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdHdrRowChanging As TPmtSchdHdrRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdHdrRowChanged As TPmtSchdHdrRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdHdrRowDeleting As TPmtSchdHdrRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event TPmtSchdHdrRowDeleted As TPmtSchdHdrRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddTPmtSchdHdrRow(ByVal row As TPmtSchdHdrRow)
            Me.Rows.Add(row)
        End Sub
        
    End Class
    
End Class

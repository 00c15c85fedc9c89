' Declares three types that each inherit DataTable, so an instance keeps full table behaviour and
' adds a fixed set of scalar properties on top. Every property only reads or writes its own
' private backing field, with no validation, conversion or change notification. The XmlElement
' attribute on each property gives its position through Order, and each type carries its own XML
' namespace setting. The types share no state and none calls another; being Partial, further
' members could be declared elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AlriVio.Api04
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class cKoneksi
        Inherits System.Data.DataTable
        
        ''' <summary>
        ''' Like the other String fields here, this starts as Nothing until its setter runs, so a
        ''' fresh instance returns Nothing rather than an empty string.
        ''' </summary>
        Private serverField As String
        
        Private userIDField As String
        
        Private passwordField As String
        
        Private databaseField As String
        
        ''' <summary>
        ''' A Decimal, not a Boolean, so any numeric value is accepted; a new instance reads 0 until
        ''' set.
        ''' </summary>
        Private multipleActiveResultSetsField As Decimal
        
        ''' <summary>
        ''' Kept as a String, so nothing here checks that it holds a number.
        ''' </summary>
        Private num_row_returnedField As String
        
        ''' <summary>
        ''' Order runs 0 to 5 in declaration order; XmlSerializer rejects a type where some
        ''' serialized members set Order and others do not, so a new property here needs Order 6.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property server() As String
            Get
                Return Me.serverField
            End Get
            Set
                Me.serverField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property UserID() As String
            Get
                Return Me.userIDField
            End Get
            Set
                Me.userIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The value is stored and returned exactly as given; this class does not mask, encode or
        ''' check it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property database() As String
            Get
                Return Me.databaseField
            End Get
            Set
                Me.databaseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Order 4 puts this element after database and before num_row_returned whatever order the
        ''' members are declared in.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property MultipleActiveResultSets() As Decimal
            Get
                Return Me.multipleActiveResultSetsField
            End Get
            Set
                Me.multipleActiveResultSetsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property num_row_returned() As String
            Get
                Return Me.num_row_returnedField
            End Get
            Set
                Me.num_row_returnedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class cViewsUPBDown
        Inherits System.Data.DataTable
        
        ''' <summary>
        ''' All five fields of this type are Strings defaulting to Nothing, and none of their
        ''' setters trims or validates input.
        ''' </summary>
        Private kdcatField As String
        
        Private plantField As String
        
        Private yearField As String
        
        Private uRLField As String
        
        Private tableField As String
        
        ''' <summary>
        ''' Order here runs 0 to 4; keep the numbers unique when adding or reordering properties.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property kdcat() As String
            Get
                Return Me.kdcatField
            End Get
            Set
                Me.kdcatField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property plant() As String
            Get
                Return Me.plantField
            End Get
            Set
                Me.plantField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property year() As String
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property URL() As String
            Get
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This property is separate from DataTable's own TableName; setting one does not change
        ''' the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property table() As String
            Get
                Return Me.tableField
            End Get
            Set
                Me.tableField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class cBIS_MAPPING
        Inherits System.Data.DataTable
        
        ''' <summary>
        ''' The only value-typed member of this type, so id is never Nothing and reads 0 on a new
        ''' instance.
        ''' </summary>
        Private idField As Decimal
        
        ''' <summary>
        ''' Typed Object, so any value can be stored and readers must cast it; the same holds for
        ''' KODE_REAL, is_last, TABLE and MAP.
        ''' </summary>
        Private kodeMSField As Object
        
        Private kodeREALField As Object
        
        Private isLastField As Object
        
        Private tABLEField As Object
        
        Private cODEColumnField As String
        
        Private nAMEColumnField As String
        
        Private mAPField As Object
        
        ''' <summary>
        ''' Orders 0 to 7 follow declaration order, so a property added to this type needs Order 8.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property id() As Decimal
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property KODE_MS() As Object
            Get
                Return Me.kodeMSField
            End Get
            Set
                Me.kodeMSField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property KODE_REAL() As Object
            Get
                Return Me.kodeREALField
            End Get
            Set
                Me.kodeREALField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property is_last() As Object
            Get
                Return Me.isLastField
            End Get
            Set
                Me.isLastField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property TABLE() As Object
            Get
                Return Me.tABLEField
            End Get
            Set
                Me.tABLEField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CODE_Column and NAME_Column are Strings while the neighbouring code and table members
        ''' are Object, so only these two are typed at compile time.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property CODE_Column() As String
            Get
                Return Me.cODEColumnField
            End Get
            Set
                Me.cODEColumnField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property NAME_Column() As String
            Get
                Return Me.nAMEColumnField
            End Get
            Set
                Me.nAMEColumnField = value
            End Set
        End Property
        
        ''' <summary>
        ''' MAP is last in serialization order; its getter returns whatever object was last
        ''' assigned, or Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property MAP() As Object
            Get
                Return Me.mAPField
            End Get
            Set
                Me.mAPField = value
            End Set
        End Property
    End Class
End Namespace

' Represents one row of dbo.CustomerTypes for LINQ to SQL, with Storage-field mapping and the same
' compare, PropertyChanging, assign, PropertyChanged sequence in every setter. It mixes nullable
' and non-nullable value columns with string columns. Each kind of column uses an equality test
' suited to its type, so only real changes raise events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.CustomerTypes")> _
Public Class CustomerType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Define Variable"
    ''' <summary>
    ''' The Integer primary key is not database-generated, so it stays 0 on a new instance until the
    ''' caller sets it.
    ''' </summary>
    Private _CustomerTypeNo As Integer
    Private _CustomerTypeName As String
    ''' <summary>
    ''' Nullable(Of Byte) mirrors a nullable TinyInt column, so the value is either Nothing or a
    ''' number from 0 through 255.
    ''' </summary>
    Private _PriceLevelNo As System.Nullable(Of Byte)
    Private _DefaultSalesDiscount As String
    Private _DiscountFormula As String
    ''' <summary>
    ''' UseFormula and TaxCalcTypeNo map to NOT NULL columns and are plain value types, so a new
    ''' instance inserts False and 0 unless they are set.
    ''' </summary>
    Private _UseFormula As Boolean
    Private _TaxNo As System.Nullable(Of Integer)
    Private _TaxCalcTypeNo As Byte
    Private _ServiceTaxNo As System.Nullable(Of Integer)
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
#End Region

#Region "Property"
    <Column(Storage:="_CustomerTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property CustomerTypeNo() As Integer
        Get
            Return Me._CustomerTypeNo
        End Get
        Set(ByVal value As Integer)
            If Me._CustomerTypeNo <> value Then
                Me.SendPropertyChanging()
                Me._CustomerTypeNo = value
                Me.SendPropertyChanged("CustomerTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerTypeName() As String
        Get
            Return Me._CustomerTypeName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CustomerTypeName, value) Then
                Me.SendPropertyChanging()
                Me._CustomerTypeName = value
                Me.SendPropertyChanged("CustomerTypeName")
            End If
        End Set
    End Property

    <Column(Storage:="_PriceLevelNo", DbType:="TinyInt")> _
    Public Property PriceLevelNo() As System.Nullable(Of Byte)
        Get
            Return Me._PriceLevelNo
        End Get
        Set(ByVal value As System.Nullable(Of Byte))
            ' Nullable.Equals treats two Nothing values as equal and Nothing against a value as
            ' different. A stored Nothing with 0 assigned raises both events, while a stored 3
            ' with 3 assigned raises none.
            If Not _PriceLevelNo.Equals(value) Then
                Me.SendPropertyChanging()
                Me._PriceLevelNo = value
                Me.SendPropertyChanged("PriceLevelNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DefaultSalesDiscount", DbType:="VarChar(50)")> _
    Public Property DefaultSalesDiscount() As String
        Get
            Return Me._DefaultSalesDiscount
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._DefaultSalesDiscount, value) Then
                Me.SendPropertyChanging()
                Me._DefaultSalesDiscount = value
                Me.SendPropertyChanged("DefaultSalesDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) puts no length limit on the mapping, unlike the VarChar(50)
    ''' DefaultSalesDiscount column. This class holds both as plain text and does no parsing.
    ''' </summary>
    <Column(Storage:="_DiscountFormula", DbType:="VarChar(MAX)")> _
    Public Property DiscountFormula() As String
        Get
            Return Me._DiscountFormula
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._DiscountFormula, value) Then
                Me.SendPropertyChanging()
                Me._DiscountFormula = value
                Me.SendPropertyChanged("DiscountFormula")
            End If
        End Set
    End Property

    <Column(Storage:="_UseFormula", DbType:="Bit NOT NULL")> _
    Public Property UseFormula() As Boolean
        Get
            Return Me._UseFormula
        End Get
        Set(ByVal value As Boolean)
            ' Boolean and Byte columns compare with <>, which is enough because they cannot hold
            ' Nothing.
            If Me._UseFormula <> value Then
                Me.SendPropertyChanging()
                Me._UseFormula = value
                Me.SendPropertyChanged("UseFormula")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxNo", DbType:="Int")> _
    Public Property TaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' TaxNo and ServiceTaxNo use the same Nullable.Equals test as PriceLevelNo, so
            ' clearing a set value to Nothing counts as a change.
            If Not _TaxNo.Equals(value) Then
                Me.SendPropertyChanging()
                Me._TaxNo = value
                Me.SendPropertyChanged("TaxNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxCalcTypeNo", DbType:="TinyInt NOT NULL")> _
    Public Property TaxCalcTypeNo() As Byte
        Get
            Return Me._TaxCalcTypeNo
        End Get
        Set(ByVal value As Byte)
            If Me._TaxCalcTypeNo <> value Then
                Me.SendPropertyChanging()
                Me._TaxCalcTypeNo = value
                Me.SendPropertyChanged("TaxCalcTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceTaxNo", DbType:="Int")> _
    Public Property ServiceTaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._ServiceTaxNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If Not _ServiceTaxNo.Equals(value) Then
                Me.SendPropertyChanging()
                Me._ServiceTaxNo = value
                Me.SendPropertyChanged("ServiceTaxNo")
            End If
        End Set
    End Property

#End Region

#Region "Class Initialize and Terminate"

    ''' <summary>
    ''' LINQ to SQL needs this parameterless constructor to create instances when it reads rows.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Event"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Passes the shared, nameless PropertyChanging arguments before any field changes, so
    ''' listeners see the state before the change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Raises PropertyChanged with the property name after the field is updated. Nothing is raised
    ''' when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region


End Class

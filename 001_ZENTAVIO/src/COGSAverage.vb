' Maps each row of the dbo.COGSAverage table to an object for LINQ to SQL, with a product,
' warehouse and reference, quantities in five-place decimal columns, and amounts in money columns.
' Every column attribute names a private field as its storage, so the data context fills fields
' directly when it reads rows, while code that assigns a property goes through its setter. Each
' setter follows one order: compare with the current value, raise PropertyChanging, write the
' field, then raise PropertyChanged with the property's name. Clone returns a field-by-field copy
' of a row.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.COGSAverage")> _
Public Class COGSAverage
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Variables"
    ''' <summary>
    ''' Holds whatever was assigned (0 by default) until an insert; with AutoSync.OnInsert, LINQ to
    ''' SQL copies the database-generated identity back into this field after the row is submitted.
    ''' </summary>
    Private _No As Long
    ''' <summary>
    ''' Byte matches the TinyInt column, so both sides share the 0 to 255 range.
    ''' </summary>
    Private _SourceNo As Byte
    Private _ProductNo As String
    Private _OrderNo As Integer
    Private _RefNo As String
    Private _RefID As String
    Private _RefDetailNo As String
    Private _WarehouseNo As String
    Private _RefDate As Date
    ''' <summary>
    ''' Quantities map to Decimal(18,5), so at most five places after the point survive a save.
    ''' </summary>
    Private _QtyIn As Decimal
    Private _QtyOut As Decimal
    Private _QtyLeft As Decimal
    ''' <summary>
    ''' Prices and totals map to Money, which keeps four places after the point, so a Decimal with
    ''' more places does not come back unchanged after a save and reload.
    ''' </summary>
    Private _BasePrice As Decimal
    Private _SellPrice As Decimal
    Private _TotalIn As Decimal
    Private _TotalOut As Decimal
    Private _COGS As Decimal
    Private _Remarks As String
    Private _RefName As String
    ''' <summary>
    ''' The only nullable numeric field; Nothing here is stored as NULL, which the Money column
    ''' allows because it has no NOT NULL.
    ''' </summary>
    Private _TotalBalance As Decimal?

#End Region
#Region "Constructors"
    Public Sub New()
    End Sub
#End Region

    ''' <summary>
    ''' IsDbGenerated keeps LINQ to SQL from sending this value on insert, and as the primary key it
    ''' identifies the row in the data context's change tracking.
    ''' </summary>
    <Column(Storage:="_No", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property No() As Long
        Get
            Return _No
        End Get
        Set(ByVal value As Long)
            ' Assigning the value already held raises no events.
            If _No <> value Then
                ' The changing notice must come before the field is written, because a LINQ to SQL
                ' data context tracking this entity uses it to keep the original values it later
                ' compares to build an update.
                Call SendPropertyChanging()
                _No = value
                Call SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")> _
    Public Property SourceNo() As Byte
        Get
            Return _SourceNo
        End Get
        Set(ByVal value As Byte)
            If _SourceNo <> value Then
                Call SendPropertyChanging()
                _SourceNo = value
                Call SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed length, so SQL Server pads shorter values: "A1" saved here reads back as
    ''' "A1" followed by eight spaces.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' Nothing against Nothing raises nothing, while "A1" against its space-padded form
            ' counts as a change.
            If Not String.Equals(_ProductNo, value) Then
                Call SendPropertyChanging()
                _ProductNo = value
                Call SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_OrderNo", DbType:="Int NOT NULL")> _
    Public Property OrderNo() As Integer
        Get
            Return _OrderNo
        End Get
        Set(ByVal value As Integer)
            If _OrderNo <> value Then
                Call SendPropertyChanging()
                _OrderNo = value
                Call SendPropertyChanged("OrderNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property RefNo() As String
        Get
            Return _RefNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_RefNo, value) Then
                Call SendPropertyChanging()
                _RefNo = value
                Call SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property RefID() As String
        Get
            Return _RefID
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_RefID, value) Then
                Call SendPropertyChanging()
                _RefID = value
                Call SendPropertyChanged("RefID")
            End If
        End Set
    End Property

    <Column(Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)> _
    Public Property RefDetailNo() As String
        Get
            Return _RefDetailNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_RefDetailNo, value) Then
                Call SendPropertyChanging()
                _RefDetailNo = value
                Call SendPropertyChanged("RefDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)> _
    Public Property WarehouseNo() As String
        Get
            Return _WarehouseNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_WarehouseNo, value) Then
                Call SendPropertyChanging()
                _WarehouseNo = value
                Call SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column keeps only the day, so any time part set here is lost once the row is saved
    ''' and read back.
    ''' </summary>
    <Column(Storage:="_RefDate", DbType:="Date NOT NULL")> _
    Public Property RefDate() As Date
        Get
            Return _RefDate
        End Get
        Set(ByVal value As Date)
            If _RefDate <> value Then
                Call SendPropertyChanging()
                _RefDate = value
                Call SendPropertyChanged("RefDate")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyIn", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyIn() As Decimal
        Get
            Return _QtyIn
        End Get
        Set(ByVal value As Decimal)
            If _QtyIn <> value Then
                Call SendPropertyChanging()
                _QtyIn = value
                Call SendPropertyChanged("QtyIn")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyOut", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyOut() As Decimal
        Get
            Return _QtyOut
        End Get
        Set(ByVal value As Decimal)
            If _QtyOut <> value Then
                Call SendPropertyChanging()
                _QtyOut = value
                Call SendPropertyChanged("QtyOut")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyLeft", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyLeft() As Decimal
        Get
            Return _QtyLeft
        End Get
        Set(ByVal value As Decimal)
            If _QtyLeft <> value Then
                Call SendPropertyChanging()
                _QtyLeft = value
                Call SendPropertyChanged("QtyLeft")
            End If
        End Set
    End Property

    <Column(Storage:="_BasePrice", DbType:="Money NOT NULL")> _
    Public Property BasePrice() As Decimal
        Get
            Return _BasePrice
        End Get
        Set(ByVal value As Decimal)
            If _BasePrice <> value Then
                Call SendPropertyChanging()
                _BasePrice = value
                Call SendPropertyChanged("BasePrice")
            End If
        End Set
    End Property

    <Column(Storage:="_SellPrice", DbType:="Money NOT NULL")> _
    Public Property SellPrice() As Decimal
        Get
            Return _SellPrice
        End Get
        Set(ByVal value As Decimal)
            If _SellPrice <> value Then
                Call SendPropertyChanging()
                _SellPrice = value
                Call SendPropertyChanged("SellPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalIn", DbType:="Money NOT NULL")> _
    Public Property TotalIn() As Decimal
        Get
            Return _TotalIn
        End Get
        Set(ByVal value As Decimal)
            If _TotalIn <> value Then
                Call SendPropertyChanging()
                _TotalIn = value
                Call SendPropertyChanged("TotalIn")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalOut", DbType:="Money NOT NULL")> _
    Public Property TotalOut() As Decimal
        Get
            Return _TotalOut
        End Get
        Set(ByVal value As Decimal)
            If _TotalOut <> value Then
                Call SendPropertyChanging()
                _TotalOut = value
                Call SendPropertyChanged("TotalOut")
            End If
        End Set
    End Property

    <Column(Storage:="_COGS", DbType:="Money NOT NULL")> _
    Public Property COGS() As Decimal
        Get
            Return _COGS
        End Get
        Set(ByVal value As Decimal)
            If _COGS <> value Then
                Call SendPropertyChanging()
                _COGS = value
                Call SendPropertyChanged("COGS")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other strings, Remarks and RefName lack CanBeNull:=False and their columns allow
    ''' NULL, so Nothing is a valid value for both.
    ''' </summary>
    <Column(Storage:="_Remarks", DbType:="VarChar(MAX)")> _
    Public Property Remarks() As String
        Get
            Return _Remarks
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_Remarks, value) Then
                Call SendPropertyChanging()
                _Remarks = value
                Call SendPropertyChanged("Remarks")
            End If
        End Set
    End Property

    <Column(Storage:="_RefName", DbType:="VarChar(MAX)")> _
    Public Property RefName() As String
        Get
            Return _RefName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_RefName, value) Then
                Call SendPropertyChanging()
                _RefName = value
                Call SendPropertyChanged("RefName")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalBalance", DbType:="Money")> _
    Public Property TotalBalance() As Decimal?
        Get
            Return _TotalBalance
        End Get
        Set(ByVal value As Decimal?)
            ' Nullable Equals works even when the field holds Nothing: Nothing against Nothing is
            ' equal, 5 against Nothing is not, so only a real change raises events.
            If Not _TotalBalance.Equals(value) Then
                Call SendPropertyChanging()
                _TotalBalance = value
                Call SendPropertyChanged("TotalBalance")
            End If
        End Set
    End Property


#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler _
      Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' One shared args instance serves every changing notice of every row, so nothing is allocated
    ''' per change; which property changed is reported by PropertyChanged.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)

    ''' <summary>
    ''' Overridable so a derived class can hook the notice; nothing is raised when no handler is
    ''' attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanged Members"

    Public Event PropertyChanged As PropertyChangedEventHandler _
      Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Creates a new args object for each call, and only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

    ''' <summary>
    ''' A shallow copy, so the running average can keep the previous row's values.
    ''' </summary>
    Public Function Clone() As COGSAverage
        ' MemberwiseClone copies every instance field, including No and the backing fields of both
        ' events, so the copy starts with the same handlers as the source; later assignments to
        ' either object do not affect the other, since every field is a value or an immutable
        ' string.
        Return CType(Me.MemberwiseClone(), COGSAverage)
    End Function

End Class

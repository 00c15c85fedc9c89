' Maps one row of dbo.Prizes for LINQ to SQL. Each row holds a named prize with an optional
' product code, a percentage, a quantity, an optional image string, a suspend flag, and who
' created and last updated it and when. LINQ to SQL loads the private fields directly. Assignments
' made through the setters raise PropertyChanging before and PropertyChanged after the field is
' written, skipping both when the value is unchanged. The audit columns are plain properties that
' nothing here stamps, so callers set them.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Prizes")> _
Public Class Prize
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every pre-change notification from any Prize. Its empty name means handlers must
    ''' treat it as "some column changed".
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
    End Sub

    Private _PrizeNo As Integer

    Private _PrizeName As String

    Private _ProductNo As String

    Private _Percentage As Decimal

    Private _Qty As Integer

    Private _Image As String

    Private _IsSuspend As Boolean

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    ''' <summary>
    ''' Not database-generated, so a new Prize keeps 0 unless the caller assigns a distinct number
    ''' before insert. This value is the identity LINQ to SQL tracks the object by.
    ''' </summary>
    <Column(Storage:="_PrizeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property PrizeNo As Integer
        Get
            Return Me._PrizeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._PrizeNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._PrizeNo = value
                Me.SendPropertyChanged("PrizeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PrizeName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property PrizeName As String
        Get
            Return Me._PrizeName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PrizeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._PrizeName = value
                Me.SendPropertyChanged("PrizeName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable and fixed-width. Nothing is accepted, and stored codes normally read back padded
    ''' with trailing spaces to ten characters, so an unpadded assignment counts as a change.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10)")> _
    Public Property ProductNo As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Decimal and applies no range or scale limit. The column itself holds
    ''' five places after the point and at most thirteen before it.
    ''' </summary>
    <Column(Storage:="_Percentage", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Percentage As Decimal
        Get
            Return Me._Percentage
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Percentage = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Percentage = value
                Me.SendPropertyChanged("Percentage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter applies no lower bound, so zero and negative quantities are stored as given.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Int NOT NULL")> _
    Public Property Qty As Integer
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Integer)
            If ((Me._Qty = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable, unlike PrizeName. Assigning an empty string where Nothing is stored, or the
    ''' reverse, raises both events because String.Equals tells them apart.
    ''' </summary>
    <Column(Storage:="_Image", DbType:="VarChar(250)")> _
    Public Property Image As String
        Get
            Return Me._Image
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Image, value) = False) Then
                Me.SendPropertyChanging()
                Me._Image = value
                Me.SendPropertyChanged("Image")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspend", DbType:="Bit NOT NULL")> _
    Public Property IsSuspend As Boolean
        Get
            Return Me._IsSuspend
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSuspend = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspend = value
                Me.SendPropertyChanged("IsSuspend")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedOn and UpdateOn are non-nullable datetime columns. The default Date value lies below
    ''' the lowest value that type accepts, so both must be set before a new Prize is inserted.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If ((Me._CreatedOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared NOT NULL, so it needs a value even when a Prize is first inserted, not only after
    ''' an update.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Passes the shared empty-name arguments. It fires only when a handler is attached, so a
    ''' detached Prize raises nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Sends the literal name from the setter, which must match the property name for listeners
    ''' that filter on it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

' Maps rows of dbo.ProductUnits, one per product and unit name, to LINQ to SQL entities that
' report each real change of a property. Setters raise PropertyChanging before writing and
' PropertyChanged after, and skip both when the new value equals the stored one.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.ProductUnits")>
Partial Public Class ProductUnit
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ProductNo As String

    Private _UnitName As String

    Private _ConvertionValue As Decimal

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(3) pads shorter names with spaces and holds at most three characters. The setter does
    ''' not check length, so a longer UnitName only meets the column limit when saved.
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set
            If (String.Equals(Me._UnitName, value) = false) Then
                Me.SendPropertyChanging
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set
            ' Equality uses Decimal value comparison, so 1.0 and 1.00000 count as the same and
            ' raise no events; the column keeps five decimal places.
            If ((Me._ConvertionValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' This runs after the field is written, so a handler reading the named property already gets
    ''' the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

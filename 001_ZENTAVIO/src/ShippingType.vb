' Maps rows of dbo.ShippingTypes to objects via LINQ to SQL, holding a one-byte key and a required
' name stored in a 50-character database column. Setters act only when the value differs. They
' raise PropertyChanging before writing the field and PropertyChanged with the property's name
' afterwards.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.ShippingTypes")> _
Public Class ShippingType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ShippingTypeNo As Byte

    Private _ShippingTypeName As String

    Public Sub New()
    End Sub


    <Column(Storage:="_ShippingTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property ShippingTypeNo() As Byte
        Get
            Return Me._ShippingTypeNo
        End Get
        Set(ByVal value As Byte)
            ' Example: changing ShippingTypeNo from 2 to 2 does nothing, while 2 to 4 raises
            ' PropertyChanging, stores 4, then raises PropertyChanged with "ShippingTypeNo".
            If Me._ShippingTypeNo <> value Then
                Me.SendPropertyChanging()
                Me._ShippingTypeNo = value
                Me.SendPropertyChanged("ShippingTypeNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' CanBeNull False marks the column as required for LINQ to SQL; the setter itself still
    ''' accepts Nothing.
    ''' </summary>
    <Column(Storage:="_ShippingTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property ShippingTypeName() As String
        Get
            Return Me._ShippingTypeName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ShippingTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingTypeName = value
                Me.SendPropertyChanged("ShippingTypeName")
            End If
        End Set
    End Property


    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before a field changes, so a listener can record the old value while it is still
    ''' readable.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

' Maps one row of dbo.PaymentMethodDiscountCategories for LINQ to SQL, pairing a payment method
' number with a category number. The two columns form the primary key together, so each pair can
' exist once while either number alone may repeat. The setters follow the same compare, notify,
' store, notify sequence as the other entity classes.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.PaymentMethodDiscountCategories")> _
Public Class PaymentMethodDiscountCategory
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
    End Sub

    Private _PaymentMethodNo As Integer

    Private _CategoryNo As Integer

    ''' <summary>
    ''' Half of a two-column key, which LINQ to SQL uses together with CategoryNo to identify a
    ''' tracked row. Neither half may change once the object is tracked, so moving a pairing means
    ''' deleting the row and inserting a new one.
    ''' </summary>
    <Column(Storage:="_PaymentMethodNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property PaymentMethodNo As Integer
        Get
            Return Me._PaymentMethodNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._PaymentMethodNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._PaymentMethodNo = value
                Me.SendPropertyChanged("PaymentMethodNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property CategoryNo As Integer
        Get
            Return Me._CategoryNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._CategoryNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CategoryNo = value
                Me.SendPropertyChanged("CategoryNo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

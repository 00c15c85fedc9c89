' Maps each row of dbo.FilterJVMethods, a numbered name, to an object for LINQ to SQL. Each setter
' compares the new value with the field, raises PropertyChanging, writes the field, then raises
' PropertyChanged with the property's name.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.FilterJVMethods")> _
Public Class FilterJVMethod
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Variables"

    Private _FilterJVMethodNo As Byte
    Private _FilterJVMethodName As String

#End Region
#Region "Constructors"
    Public Sub New()
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' The key is not database-generated, so the caller must assign it before insert; as a Byte
    ''' over TinyInt it ranges from 0 to 255.
    ''' </summary>
    <Column(Storage:="_FilterJVMethodNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property FilterJVMethodNo() As Byte
        Get
            Return _FilterJVMethodNo
        End Get
        Set(ByVal value As Byte)
            If _FilterJVMethodNo <> value Then
                Call SendPropertyChanging()
                _FilterJVMethodNo = value
                Call SendPropertyChanged("FilterJVMethodNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is NOT NULL, so a row whose name is still Nothing is rejected when saved.
    ''' </summary>
    <Column(Storage:="_FilterJVMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property FilterJVMethodName() As String
        Get
            Return _FilterJVMethodName
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals handles Nothing on either side, so the first assignment over an
            ' unset field counts as a change.
            If Not String.Equals(_FilterJVMethodName, value) Then
                Call SendPropertyChanging()
                _FilterJVMethodName = value
                Call SendPropertyChanged("FilterJVMethodName")
            End If
        End Set
    End Property

#End Region

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler _
      Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Reused for every changing notice of every instance, so no args object is allocated per
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)

    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanged Members"

    Public Event PropertyChanged As PropertyChangedEventHandler _
      Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Skips building the args when no handler is attached.
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class

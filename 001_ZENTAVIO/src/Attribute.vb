' Maps rows of dbo.Attributes to LINQ to SQL entities keyed by AttributeNo. Each setter compares
' the new value with its field and, only when they differ, raises PropertyChanging, stores the
' value, then raises PropertyChanged, so a tracking DataContext can capture the old state before
' the edit.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Attributes")>
Public Class Attribute

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so
    ''' handlers cannot tell from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _AttributeNo As Integer

    Private _AttributeName As String

    Public Sub New()

    End Sub

    <Column(Storage:="_AttributeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property AttributeNo() As Integer

        Get
            Return Me._AttributeNo

        End Get

        Set

            If ((Me._AttributeNo = Value) = False) Then
                Me.SendPropertyChanging()
                Me._AttributeNo = Value
                Me.SendPropertyChanged("AttributeNo")

            End If

        End Set

    End Property

    <Column(Storage:="_AttributeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property AttributeName() As String
        Get
            Return Me._AttributeName

        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and treats two Nothing values as equal, so changing "abc"
            ' to "ABC" raises both events while assigning the same text again raises none.
            If (String.Equals(Me._AttributeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._AttributeName = value
                Me.SendPropertyChanged("AttributeName")

            End If

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        If (Me.PropertyChangingEvent IsNot Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])

        If (Me.PropertyChangedEvent IsNot Nothing) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class

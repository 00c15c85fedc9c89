' Maps rows of dbo.AttributeDetails for LINQ to SQL, keyed by AttributeDetailNo, with AttributeNo
' as a plain required integer column and AttributeValue as required text. Setters notify only on a
' real change, raising PropertyChanging before the field is written and PropertyChanged after,
' through the two Overridable Send methods that a derived class can replace.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.AttributeDetails")>
Public Class AttributeDetail

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _AttributeDetailNo As Integer

    Private _AttributeNo As Integer

    Private _AttributeValue As String

    ''' <summary>
    ''' LINQ to SQL needs this parameterless constructor to create instances; because each Column
    ''' names a Storage field, it fills those fields directly without running the setters or raising
    ''' events.
    ''' </summary>
    Public Sub New()

    End Sub

    <Column(Storage:="_AttributeDetailNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property AttributeDetailNo() As Integer


        Get
            Return Me._AttributeDetailNo

        End Get

        Set

            If ((Me._AttributeDetailNo = Value) = False) Then
                Me.SendPropertyChanging()
                Me._AttributeDetailNo = Value
                Me.SendPropertyChanged("AttributeDetailNo")

            End If

        End Set

    End Property

    <Column(Storage:="_AttributeNo", DbType:="Int NOT NULL")>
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

    ''' <summary>
    ''' The setter does not check length, so the 50-character limit is enforced only by the
    ''' VarChar(50) column, not by this class.
    ''' </summary>
    <Column(Storage:="_AttributeValue", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property AttributeValue() As String

        Get
            Return Me._AttributeValue

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._AttributeValue, value) = False) Then
                Me.SendPropertyChanging()
                Me._AttributeValue = value
                Me.SendPropertyChanged("AttributeValue")

            End If

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        ' PropertyChangingEvent is the hidden backing field VB declares for the event; when no
        ' handler is attached nothing is raised.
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

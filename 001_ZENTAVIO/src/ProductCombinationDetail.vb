' Maps rows of dbo.ProductCombinationDetails for LINQ to SQL, with a composite key of
' CombinationNo and AttributeDetailNo; ProductNo and AttributeNo are ordinary required columns.
' Setters raise PropertyChanging, write the field, then raise PropertyChanged, and skip all three
' when the value is unchanged.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ProductCombinationDetails")>
Public Class ProductCombinationDetail

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Long matches the BigInt key column, so CombinationNo covers the full 64-bit range.
    ''' </summary>
    Private _CombinationNo As Long

    Private _AttributeDetailNo As Integer

    Private _ProductNo As String

    Private _AttributeNo As Integer

    Public Sub New()

    End Sub

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return Me._CombinationNo

        End Get
        Set(ByVal value As Long)
            If ((Me._CombinationNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")

            End If

        End Set

    End Property

    <Column(Storage:="_AttributeDetailNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property AttributeDetailNo() As Integer

        Get
            Return Me._AttributeDetailNo

        End Get
        Set(ByVal value As Integer)
            If ((Me._AttributeDetailNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._AttributeDetailNo = value
                Me.SendPropertyChanged("AttributeDetailNo")

            End If

        End Set

    End Property


    ''' <summary>
    ''' Char(10) is fixed width: SQL Server pads shorter values with spaces, so "P1" is read back as
    ''' "P1" followed by eight spaces, and assigning the unpadded "P1" again counts as a change
    ''' under String.Equals.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductNo() As String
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
    ''' AttributeNo is not part of the key, so it can be edited on a tracked row, unlike the key
    ''' members, which a tracking DataContext does not allow to change after attach.
    ''' </summary>
    <Column(Storage:="_AttributeNo", DbType:="Int NOT NULL")>
    Public Property AttributeNo() As Integer
        Get
            Return Me._AttributeNo

        End Get
        Set(ByVal value As Integer)
            If ((Me._AttributeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._AttributeNo = value
                Me.SendPropertyChanged("AttributeNo")

            End If

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        ' The check on the event's hidden backing field means an instance with no subscribers does
        ' no work beyond the field assignment.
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

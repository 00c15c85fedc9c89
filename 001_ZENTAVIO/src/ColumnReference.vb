' Maps rows of dbo.ColumnReferences for LINQ to SQL. The key is composite: SourceNo and OrderNo
' together identify a row, so two rows may share a SourceNo as long as their OrderNo differs.
' Every setter follows the same compare, notify, assign, notify sequence, and all notifications go
' through SendPropertyChanging and SendPropertyChanged, which derived classes may override.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ColumnReferences")>
Public Class ColumnReference

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Byte fields map to TinyInt, so these values are limited to 0 through 255; assigning a larger
    ''' Integer such as 300 to the property throws an OverflowException in the conversion.
    ''' </summary>
    Private _SourceNo As Byte

    Private _OrderNo As Integer

    Private _ColumnName As String

    Private _ColumnDataType As Byte

    Private _InputTypeNo As Byte

    Private _ComboValues As String

    Public Sub New()

    End Sub

    <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property SourceNo() As Byte

        Get
            Return Me._SourceNo

        End Get

        Set

            ' Value here is the implicit parameter VB supplies when Set declares none.
            If ((Me._SourceNo = Value) = False) Then
                Me.SendPropertyChanging()
                Me._SourceNo = Value
                Me.SendPropertyChanged("SourceNo")

            End If

        End Set

    End Property

    <Column(Storage:="_OrderNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property OrderNo() As Integer


        Get
            Return Me._OrderNo

        End Get

        Set


            If ((Me._OrderNo = Value) = False) Then
                Me.SendPropertyChanging()
                Me._OrderNo = Value
                Me.SendPropertyChanged("OrderNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' VarChar(MAX) lifts the length limit that the other text columns have, but CanBeNull:=False
    ''' still marks the column as required.
    ''' </summary>
    <Column(Storage:="_ColumnName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property ColumnName() As String

        Get
            Return Me._ColumnName

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._ColumnName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ColumnName = value
                Me.SendPropertyChanged("ColumnName")

            End If

        End Set

    End Property

    <Column(Storage:="_ColumnDataType", DbType:="TinyInt NOT NULL")>
    Public Property ColumnDataType() As Byte
        Get
            Return Me._ColumnDataType

        End Get

        Set(ByVal value As Byte)

            If ((Me._ColumnDataType = value) = False) Then
                Me.SendPropertyChanging()
                Me._ColumnDataType = value
                Me.SendPropertyChanged("ColumnDataType")

            End If

        End Set

    End Property

    <Column(Storage:="_InputTypeNo", DbType:="TinyInt NOT NULL")>
    Public Property InputTypeNo() As Byte
        Get
            Return Me._InputTypeNo

        End Get

        Set(ByVal value As Byte)

            If ((Me._InputTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._InputTypeNo = value
                Me.SendPropertyChanged("InputTypeNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Unlike the other text columns, this one has neither NOT NULL nor CanBeNull:=False, so
    ''' Nothing is a valid stored value.
    ''' </summary>
    <Column(Storage:="_ComboValues", DbType:="VarChar(MAX)")>
    Public Property ComboValues() As String

        Get
            Return Me._ComboValues

        End Get

        Set(ByVal value As String)

            ' Nothing compared with Nothing counts as equal, so clearing an already empty
            ' ComboValues raises no events, while switching between Nothing and an empty string
            ' counts as a change.
            If (String.Equals(Me._ComboValues, value) = False) Then
                Me.SendPropertyChanging()
                Me._ComboValues = value
                Me.SendPropertyChanged("ComboValues")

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

    ''' <summary>
    ''' A new PropertyChangedEventArgs is built for each raise because, unlike the shared changing
    ''' args, it carries the specific property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])

        If (Me.PropertyChangedEvent IsNot Nothing) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class

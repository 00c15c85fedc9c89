' Maps one row of the dbo.ColumnDataType table to an object for LINQ to SQL, holding a TinyInt key
' and a text name. Each setter compares the new value with the stored field and acts only when
' they differ. It then raises PropertyChanging, assigns the field and raises PropertyChanged, so a
' listening DataContext can record the row as modified.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ColumnDataType")>
Public Class ColumnDataType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so no arguments object is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ColumnDataTypeNo As Byte

    Private _ColumnDataTypeName As String

    Public Sub New()
        MyBase.New
    End Sub

 
    ''' <summary>
    ''' Storage names the backing field, which LINQ to SQL fills directly when reading rows, so
    ''' loading raises no change events; TinyInt limits keys to 0 through 255.
    ''' </summary>
    <Column(Storage:="_ColumnDataTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property ColumnDataTypeNo() As Byte
        Get
            Return Me._ColumnDataTypeNo
        End Get
        Set
            If ((Me._ColumnDataTypeNo = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._ColumnDataTypeNo = value
                Me.SendPropertyChanged("ColumnDataTypeNo")
            End If

        End Set
    End Property


    <Column(Storage:="_ColumnDataTypeName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
    Public Property ColumnDataTypeName() As String
        Get
            Return Me._ColumnDataTypeName
        End Get
        Set
            If (String.Equals(Me._ColumnDataTypeName, value) = false) Then
                Me.SendPropertyChanging
                Me._ColumnDataTypeName = value
                Me.SendPropertyChanged("ColumnDataTypeName")
            End If

        End Set
    End Property


    Public Event PropertyChanging As PropertyChangingEventHandler _
        Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before the field changes so a listener can still read the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class

' Maps rows of dbo.ProductPhotos to objects through LINQ to SQL attributes and announces each real
' change of a mapped property. A setter compares the new value with the stored one, raises
' PropertyChanging before writing the field and PropertyChanged with the property name after it,
' so a change tracker sees the old value first.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.ProductPhotos")> _
Partial Public Class ProductPhoto
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty name serves every changing notice, so listeners learn that
    ''' something will change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ProductNo As String

    Private _FileName As String

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' ProductNo and FileName are the key, so a product has one row for each of its photos.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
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

    <Column(Storage:="_FileName", DbType:="VarChar(250) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set
            ' String.Equals counts Nothing and "" as different, so setting "" over Nothing raises
            ' both events.
            If (String.Equals(Me._FileName, value) = false) Then
                Me.SendPropertyChanging
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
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

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

' Maps a row of dbo.Brands, a numeric brand key and its name, as a LINQ to SQL entity that
' announces its edits. Each setter ignores an assignment equal to the current value. Otherwise it
' raises PropertyChanging before writing the backing field and PropertyChanged after, so change
' tracking sees the old value first.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Brands")>
Public Class Brand
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _BrandNo As Integer
    Private _BrandName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sole primary key; because Integer defaults to 0, a new Brand carries key 0 until this is
    ''' set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BrandNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property BrandNo() As Integer
        Get
            Return Me._BrandNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._BrandNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._BrandNo = value
                Me.SendPropertyChanged("BrandNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False only describes the column, and the setter itself does not reject Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BrandName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property BrandName() As String
        Get
            Return Me._BrandName
        End Get
        Set(ByVal value As String)
            ' Ordinal comparison means a change in letter case alone, such as "acme" to "Acme",
            ' still raises both events.
            If ((String.Equals(Me._BrandName, value) = False)) Then
                Me.SendPropertyChanging()
                Me._BrandName = value
                Me.SendPropertyChanged("BrandName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can add work around the notification; the shared empty-name args
    ''' say only that something on this object is about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

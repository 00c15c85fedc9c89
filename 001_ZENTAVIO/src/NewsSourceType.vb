' Maps one row of dbo.NewsSourceTypes, a byte key and a name, for LINQ to SQL. Each setter raises
' PropertyChanging, writes the field, then raises PropertyChanged, and does so only when the value
' actually differs, so a tracker sees the entity before its first change.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

<Table([Name]:="dbo.NewsSourceTypes")>
Public Class NewsSourceType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Table Column"

    Private _NewsSourceTypeNo As Byte

    Private _NewsSourceTypeName As String

#End Region

#Region "Constructor"

#End Region

#Region "Properties"

    ''' <summary>
    ''' TinyInt key held as Byte, so at most 256 keys from 0 to 255; it is not database-generated,
    ''' so the caller assigns it before an insert.
    ''' </summary>
    <Column(Storage:="_NewsSourceTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property NewsSourceTypeNo() As Byte
        Get
            Return Me._NewsSourceTypeNo
        End Get

        Set(value As Byte)
            If ((Me._NewsSourceTypeNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._NewsSourceTypeNo = value
                Me.SendPropertyChanged("NewsSourceTypeNo")
            End If

        End Set

    End Property


    <Column(Storage:="_NewsSourceTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property NewsSourceTypeName() As String
        Get
            Return Me._NewsSourceTypeName
        End Get

        Set(value As String)
            ' String.Equals also handles Nothing, so Nothing to an empty string counts as a
            ' change.
            If (String.Equals(Me._NewsSourceTypeName, value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._NewsSourceTypeName = value
                Me.SendPropertyChanged("NewsSourceTypeName")
            End If

        End Set

    End Property

#End Region

#Region "Object Relational Mapping"

#End Region

#Region "Setters"

#End Region

#Region "Serializer"

#End Region

#Region "Utilities"

#End Region

#Region "Interface"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        ' Skipped while no handler is attached, since the implicit event field is Nothing then.
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As String)

        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class

' Maps each row of the dbo.SPT1771IIAccount table to one object that LINQ to SQL can load, track
' and save, and reports edits to listeners. Each setter compares the new value with its private
' field. Only when they differ does it raise PropertyChanging, store the value, then raise
' PropertyChanged with the property's name. LINQ to SQL fills the fields named in Storage
' directly, so loading a row raises no events, while later edits through the setters do.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SPT1771IIAccount")>
Public Class SPT1771IIAccount
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' SPT1771IINo and AccountNo are both marked as primary key, so a row is identified by the
    ''' pair, and the same SPT1771IINo may appear again under a different AccountNo.
    ''' </summary>
    <Column(Storage:="_SPT1771IINo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SPT1771IINo As String
        Get
            Return Me._SPT1771IINo
        End Get
        Set(value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally. So
            ' changing "abc" to "ABC" counts as a change, and a loaded Char(15) value padded with
            ' trailing spaces differs from the same text unpadded.
            If (String.Equals(Me._SPT1771IINo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SPT1771IINo = value
                Me.SendPropertyChanged("SPT1771IINo")
            End If
        End Set
    End Property

    <Column(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property AccountNo As String
        Get
            Return Me._AccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._AccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountNo = value
                Me.SendPropertyChanged("AccountNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' SPTNo is not part of the key, so many rows may share one SPTNo.
    ''' </summary>
    <Column(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SPTNo As String
        Get
            Return Me._SPTNo
        End Get
        Set(value As String)
            If (String.Equals(Me._SPTNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property

    <Column(Storage:="_AccName", DbType:="VarChar(100)")>
    Public Property AccName As String
        Get
            Return Me._AccName
        End Get
        Set(value As String)
            If (String.Equals(Me._AccName, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccName = value
                Me.SendPropertyChanged("AccName")
            End If
        End Set
    End Property

    <Column(Storage:="_AccValue", DbType:="Money")>
    Public Property AccValue As Decimal?
        Get
            Return Me._AccValue
        End Get
        Set(value As Decimal?)
            ' Nullable Equals treats Nothing as equal only to Nothing, so going from Nothing to 0
            ' raises both events, while 1.0 to 1.00 is equal as Decimal and raises none.
            If (Me._AccValue.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._AccValue = value
                Me.SendPropertyChanged("AccValue")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _SPT1771IINo As String
    Private _AccountNo As String
    Private _SPTNo As String
    Private _AccName As String
    Private _AccValue As Decimal?

    ''' <summary>
    ''' One shared args object, created once for the class, is passed for every property of every
    ''' instance, so raising the changing event allocates nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class

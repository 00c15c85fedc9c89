' Maps rows of dbo.SPT1771IVBagianB to objects that LINQ to SQL can load, track and save, with fgv
' as the key and SPTNo, No, JenisPenghasilan and PenghasilanBruto as plain columns. Each setter
' compares the new value with its field. On a difference it raises PropertyChanging, assigns, then
' raises PropertyChanged naming the property. The two Send methods are Overridable, so a subclass
' can change how notifications go out.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SPT1771IVBagianB")>
Public Class SPT1771IVBagianB
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' One instance serves every changing notification of every object of this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _fgv As String
    Private _SPTNo As String
    Private _No As String
    Private _JenisPenghasilan As String
    Private _PenghasilanBruto As Decimal

    ''' <summary>
    ''' Storage makes LINQ to SQL read and write _fgv directly, so loading a row raises
    ''' no change events. This is the sole key column and must be set before insert.
    ''' </summary>
    <Column(Storage:="_fgv", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property fgv As String
        Get
            Return Me._fgv
        End Get
        Set(value As String)
            ' Ordinal String.Equals treats Nothing as equal only to Nothing, so the first
            ' assignment of any key to a new object raises both events.
            If (String.Equals(Me._fgv, value) = False) Then
                Me.SendPropertyChanging()
                Me._fgv = value
                Me.SendPropertyChanged("fgv")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not part of the key, so many rows may share one SPTNo.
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

    ''' <summary>
    ''' Like the other string columns here, No starts as Nothing but maps to a NOT NULL column, so
    ''' it must be set before insert.
    ''' </summary>
    <Column(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property No As String
        Get
            Return Me._No
        End Get
        Set(value As String)
            If (String.Equals(Me._No, value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property


    <Column(Storage:="_JenisPenghasilan", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property JenisPenghasilan As String
        Get
            Return Me._JenisPenghasilan
        End Get
        Set(value As String)
            If (String.Equals(Me._JenisPenghasilan, value) = False) Then
                Me.SendPropertyChanging()
                Me._JenisPenghasilan = value
                Me.SendPropertyChanged("JenisPenghasilan")
            End If
        End Set
    End Property

    <Column(Storage:="_PenghasilanBruto", DbType:="Money NOT NULL")>
    Public Property PenghasilanBruto As Decimal
        Get
            Return Me._PenghasilanBruto
        End Get
        Set(value As Decimal)
            ' Decimal equality ignores scale, so 10.0 replacing 10 raises nothing, while 10
            ' replacing 0, the starting value, raises both events.
            If (Me._PenghasilanBruto <> value) Then
                Me.SendPropertyChanging()
                Me._PenghasilanBruto = value
                Me.SendPropertyChanged("PenghasilanBruto")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The check on the hidden event field means no event is raised while no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' New args are built on each call so every PropertyChanged names its property, unlike the
    ''' changing event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class

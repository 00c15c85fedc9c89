' Maps rows of dbo.SPT1771IVBagianA to objects that LINQ to SQL can load, track and save.
' SPT1771IVBagianANo is the sole key, and SPTNo, No, JenisPenghasilan, DasarPajak, Tarif and PPH
' are plain columns. Every setter raises PropertyChanging, assigns, then raises PropertyChanged,
' and skips all three when the new value equals the stored one. The class computes nothing: PPH is
' stored as given and is not derived from DasarPajak and Tarif here.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SPT1771IVBagianA")>
Public Class SPT1771IVBagianA
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' Created once for the class and passed for every changing notification, so no args object is
    ''' allocated per edit.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _SPT1771IVBagianANo As String
    Private _SPTNo As String
    Private _No As String
    Private _JenisPenghasilan As String
    Private _DasarPajak As Decimal
    Private _Tarif As Decimal
    Private _PPH As Decimal

    ''' <summary>
    ''' Only this column is the primary key, so two rows may share an SPTNo but never an
    ''' SPT1771IVBagianANo.
    ''' </summary>
    <Column(Storage:="_SPT1771IVBagianANo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SPT1771IVBagianANo As String
        Get
            Return Me._SPT1771IVBagianANo
        End Get
        Set(value As String)
            ' Ordinal String.Equals treats Nothing as equal only to Nothing, so the first
            ' non-Nothing assignment to a new object always raises both events.
            If (String.Equals(Me._SPT1771IVBagianANo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SPT1771IVBagianANo = value
                Me.SendPropertyChanged("SPT1771IVBagianANo")
            End If
        End Set
    End Property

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

    ''' <summary>
    ''' DasarPajak, Tarif and PPH are plain Decimal fields starting at 0, so a row saved without
    ''' setting them stores zeros in these NOT NULL columns.
    ''' </summary>
    <Column(Storage:="_DasarPajak", DbType:="Money NOT NULL")>
    Public Property DasarPajak As Decimal
        Get
            Return Me._DasarPajak
        End Get
        Set(value As Decimal)
            ' Decimal <> compares numeric value only, so 1000 and 1000.00 are equal and raise
            ' nothing.
            If (Me._DasarPajak <> value) Then
                Me.SendPropertyChanging()
                Me._DasarPajak = value
                Me.SendPropertyChanged("DasarPajak")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds up to 13 digits before the decimal point and five after it, which is finer
    ''' than the four places of the Money columns beside it.
    ''' </summary>
    <Column(Storage:="_Tarif", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Tarif As Decimal
        Get
            Return Me._Tarif
        End Get
        Set(value As Decimal)
            If (Me._Tarif <> value) Then
                Me.SendPropertyChanging()
                Me._Tarif = value
                Me.SendPropertyChanged("Tarif")
            End If
        End Set
    End Property

    <Column(Storage:="_PPH", DbType:="Money NOT NULL")>
    Public Property PPH As Decimal
        Get
            Return Me._PPH
        End Get
        Set(value As Decimal)
            If (Me._PPH <> value) Then
                Me.SendPropertyChanging()
                Me._PPH = value
                Me.SendPropertyChanged("PPH")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden delegate field VB declares for the PropertyChanging
    ''' event. It is Nothing while no handler is attached, and then nothing is raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not Me.PropertyChangedEvent Is Nothing) Then
            ' A new args object names the changed property, so handlers can tell which column was
            ' edited.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class

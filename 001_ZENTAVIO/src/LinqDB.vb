' LINQ to SQL entity classes that map two dbo tables to objects that report their own edits. The
' column attributes name the private fields as storage, so rows read from the database are written
' straight into those fields and no events fire. The public setters are the only path that
' notifies: each compares old and new values and, only on a difference, raises PropertyChanging,
' stores the value, then raises PropertyChanged with the property name. Each table has a two-part
' primary key built on SPTNo.
#Region " SPTKoreksiFiskal "
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPTKoreksiFiskal")> _
Public Class SPTKoreksiFiskal
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty property name is reused for every changing notification,
    ''' so no object is allocated per set, but listeners are not told which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _SPTNo As String
    
    Private _AccountNo As String
    
    Private _SaldoFiskal As Decimal
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Together with AccountNo this forms the composite key. Char(10) is fixed width, so a shorter
    ''' value comes back padded with trailing spaces and will not equal its unpadded original.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' "a" replacing "A" counts as a change while assigning the same text raises no events.
            If (String.Equals(Me._SPTNo, value) = false) Then
                ' Announcing the change before the field is overwritten lets a change tracker
                ' record the original value first.
                Me.SendPropertyChanging
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property AccountNo() As String
        Get
            Return Me._AccountNo
        End Get
        Set
            If (String.Equals(Me._AccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._AccountNo = value
                Me.SendPropertyChanged("AccountNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal cannot hold Nothing, so no null flag is needed. Money keeps four decimal places, so
    ''' finer values are rounded when saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SaldoFiskal", DbType:="Money NOT NULL")> _
    Public Property SaldoFiskal() As Decimal
        Get
            Return Me._SaldoFiskal
        End Get
        Set
            ' Decimal equality is numeric, so replacing 1.0 with 1.00 is treated as no change and
            ' raises nothing.
            If ((Me._SaldoFiskal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SaldoFiskal = value
                Me.SendPropertyChanged("SaldoFiskal")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event; Nothing means no
        ' handler is attached, so the event is skipped.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' A fresh argument object is built per call because it carries the changed property's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region

#Region " SPTAktivaTetap "
''' <summary>
''' Same pattern as SPTKoreksiFiskal, keyed on SPTNo plus FixedAssetNo.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPTAktivaTetap")> _
Public Class SPTAktivaTetap
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _SPTNo As String
    
    Private _FixedAssetNo As String
    
    Private _PercentageDiPerbolehkan As Decimal
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set
            If (String.Equals(Me._SPTNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property FixedAssetNo() As String
        Get
            Return Me._FixedAssetNo
        End Get
        Set
            If (String.Equals(Me._FixedAssetNo, value) = false) Then
                Me.SendPropertyChanging
                Me._FixedAssetNo = value
                Me.SendPropertyChanged("FixedAssetNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places, so 12.345678 is stored as 12.34568.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageDiPerbolehkan", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property PercentageDiPerbolehkan() As Decimal
        Get
            Return Me._PercentageDiPerbolehkan
        End Get
        Set
            If ((Me._PercentageDiPerbolehkan = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PercentageDiPerbolehkan = value
                Me.SendPropertyChanged("PercentageDiPerbolehkan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Raises the shared empty-name argument only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Overridable so a subclass can intercept or extend change notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region

''' <summary>
''' Maps each row of dbo.CustomerPaymentDP to an object for LINQ to SQL. Each row pairs a payment
''' number and a down-payment number with an optional sales number and two Money amounts. Every
''' setter follows the same sequence: compare with the stored value, raise PropertyChanging, store
''' the value, then raise PropertyChanged with the property name. A DataContext tracking the object
''' therefore hears of each real change before it happens and can write the new values back on
''' submit.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.CustomerPaymentDP")>
Public Class CustomerPaymentDP
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is passed to every PropertyChanging event of
    ''' every object, so handlers learn only that some property is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _CustomerPaymentDPNo As String

    Private _CustomerPaymentNo As String

    Private _CustomerDownPaymentNo As String

    Private _SalesNo As String

    Private _DPUsed As Decimal

    Private _DPInput As Decimal

    ''' <summary>
    ''' CustomerPaymentDPNo is the only key column, so LINQ to SQL finds and updates the row by this
    ''' value. Char(15) pads stored values with spaces to 15 characters, and String.Equals compares
    ''' exactly, so assigning "P1" over a read-back "P1" plus 13 spaces counts as a change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerPaymentDPNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerPaymentDPNo() As String
        Get
            Return Me._CustomerPaymentDPNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerPaymentDPNo, value) = False) Then
                ' This is raised before the field is overwritten so a change tracker can still
                ' copy the old value; raised after the assignment, the tracker would record the
                ' new value as the original.
                Me.SendPropertyChanging()
                Me._CustomerPaymentDPNo = value
                Me.SendPropertyChanged("CustomerPaymentDPNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerPaymentNo() As String
        Get
            Return Me._CustomerPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerPaymentNo = value
                Me.SendPropertyChanged("CustomerPaymentNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerDownPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerDownPaymentNo() As String
        Get
            Return Me._CustomerDownPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerDownPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerDownPaymentNo = value
                Me.SendPropertyChanged("CustomerDownPaymentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the only column of the class without NOT NULL, so Nothing is accepted and stored as
    ''' NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10)")>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPUsed", DbType:="Money NOT NULL")>
    Public Property DPUsed() As Decimal
        Get
            Return Me._DPUsed
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so assigning 5.00 over a stored 5.0 raises no events
            ' and marks nothing for update.
            If ((Me._DPUsed = value) = False) Then
                Me.SendPropertyChanging()
                Me._DPUsed = value
                Me.SendPropertyChanged("DPUsed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPInput", DbType:="Money NOT NULL")>
    Public Property DPInput() As Decimal
        Get
            Return Me._DPInput
        End Get
        Set(ByVal value As Decimal)
            If ((Me._DPInput = value) = False) Then
                Me.SendPropertyChanging()
                Me._DPInput = value
                Me.SendPropertyChanged("DPInput")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field VB creates for the event, and it
        ' stays Nothing until a handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

' Maps one row of dbo.RecurringDetails for LINQ to SQL: a 15-character key, the 10-character
' number of the recurring entry it belongs to, a due date, an amount and two flags. It has the
' same columns as FixedAssetDetail except for the sequence number. Setters compare first and raise
' PropertyChanging before and PropertyChanged after each real change, both through the overridable
' Send methods. Loading from the database writes the Storage fields directly and raises no events.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RecurringDetails")>  _
Public Class RecurringDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared across instances; listeners to PropertyChanging receive an empty property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _RecurringDetailNo As String
    
    Private _RecurringNo As String
    
    Private _DueDate As Date
    
    Private _Amount As Decimal
    
    Private _IsProceed As Boolean
    
    Private _IsStop As Boolean
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' As the primary key, this value identifies the object in a DataContext, and LINQ to SQL
    ''' rejects changing it on a tracked object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property RecurringDetailNo() As String
        Get
            Return Me._RecurringDetailNo
        End Get
        Set
            If (String.Equals(Me._RecurringDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RecurringDetailNo = value
                Me.SendPropertyChanged("RecurringDetailNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' No association is mapped, so the owning row is found only by matching this string.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property RecurringNo() As String
        Get
            Return Me._RecurringNo
        End Get
        Set
            If (String.Equals(Me._RecurringNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RecurringNo = value
                Me.SendPropertyChanged("RecurringNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A new instance holds Date.MinValue until set. The Date column drops any time of day, so
    ''' equal calendar dates with different times compare unequal here but store the same.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DueDate", DbType:="Date NOT NULL")>  _
    Public Property DueDate() As Date
        Get
            Return Me._DueDate
        End Get
        Set
            If ((Me._DueDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._DueDate = value
                Me.SendPropertyChanged("DueDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money NOT NULL")>  _
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set
            If ((Me._Amount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsProceed", DbType:="Bit NOT NULL")>  _
    Public Property IsProceed() As Boolean
        Get
            Return Me._IsProceed
        End Get
        Set
            ' Both flags start False on a new instance. Setting True over True raises nothing.
            If ((Me._IsProceed = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsProceed = value
                Me.SendPropertyChanged("IsProceed")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsStop", DbType:="Bit NOT NULL")>  _
    Public Property IsStop() As Boolean
        Get
            Return Me._IsStop
        End Get
        Set
            If ((Me._IsStop = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsStop = value
                Me.SendPropertyChanged("IsStop")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' The generated PropertyChangingEvent field stays Nothing until a handler attaches, so
    ''' unattached objects raise nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' The property name passed in becomes the event's PropertyName, so it must match the
    ''' property's spelling for listeners that filter by name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

' Maps one row of the dbo.FixedAssetDetails table for LINQ to SQL, with one property per column: a
' 15-character key, the 10-character number of the owning asset, a sequence number, a due date, an
' amount and two flags. Each setter does nothing when the value is unchanged. Otherwise it raises
' PropertyChanging before storing and PropertyChanged after, so a DataContext's change tracker
' sees the entity before its old state is overwritten. Both events go through the two overridable
' Send methods at the end of the class.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FixedAssetDetails")>  _
Public Class FixedAssetDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so
    ''' setters allocate nothing for it. Listeners learn only that some property is about to change,
    ''' not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _FixedAssetDetailNo As String
    
    Private _FixedAssetNo As String
    
    Private _No As Integer
    
    Private _DueDate As Date
    
    Private _Amount As Decimal
    
    Private _IsProceed As Boolean
    
    Private _IsStop As Boolean
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Because Storage names the private field, LINQ to SQL fills _FixedAssetDetailNo directly when
    ''' loading rows and bypasses this setter, so loading raises no events. As the primary key it
    ''' identifies the entity to the DataContext, and LINQ to SQL rejects a change to it on an
    ''' entity it already tracks.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property FixedAssetDetailNo() As String
        Get
            Return Me._FixedAssetDetailNo
        End Get
        Set
            ' String.Equals is ordinal and case-sensitive, and a Char(15) column pads shorter
            ' values with trailing spaces. Assigning "FA1" to a loaded "FA1" plus padding
            ' therefore counts as a change.
            If (String.Equals(Me._FixedAssetDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._FixedAssetDetailNo = value
                Me.SendPropertyChanged("FixedAssetDetailNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' No association is mapped in this class, so the parent asset is reached only by querying on
    ''' this value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="Int NOT NULL")>  _
    Public Property No() As Integer
        Get
            Return Me._No
        End Get
        Set
            If ((Me._No = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A Date column keeps no time of day, so a due date set with a time part comes back at
    ''' midnight after saving and reloading.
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
            ' Decimal equality is by value, so replacing 100.0 with 100.00 raises no events. The
            ' Money column keeps four decimal places, so 12.34567 is stored as 12.3457.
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
    ''' PropertyChangingEvent is the delegate field Visual Basic generates behind the event. It is
    ''' Nothing until a handler attaches, so an object nobody listens to raises nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

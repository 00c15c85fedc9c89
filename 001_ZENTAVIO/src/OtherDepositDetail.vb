' Maps one row of dbo.OtherDepositDetails for LINQ to SQL: a 15-character key, the 10-character
' number of the deposit it belongs to, an account number, an amount and an optional description.
' Setters compare before writing, so assigning an equal value is silent. A real change raises
' PropertyChanging, then PropertyChanged, through the overridable Send methods. Loading rows fills
' the backing fields named in each Storage setting directly and raises no events.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.OtherDepositDetails")>  _
Public Class OtherDepositDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by all instances; the empty name tells PropertyChanging listeners that something will
    ''' change without saying which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _OtherDepositDetailNo As String
    
    Private _OtherDepositNo As String
    
    Private _AccountNo As String
    
    Private _Amount As Decimal
    
    Private _Description As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherDepositDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property OtherDepositDetailNo() As String
        Get
            Return Me._OtherDepositDetailNo
        End Get
        Set
            If (String.Equals(Me._OtherDepositDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._OtherDepositDetailNo = value
                Me.SendPropertyChanged("OtherDepositDetailNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' No association attribute links this to a parent row. The value is a plain string key that
    ''' calling code must keep matching the deposit it belongs to.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherDepositNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property OtherDepositNo() As String
        Get
            Return Me._OtherDepositNo
        End Get
        Set
            If (String.Equals(Me._OtherDepositNo, value) = false) Then
                Me.SendPropertyChanging
                Me._OtherDepositNo = value
                Me.SendPropertyChanged("OtherDepositNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull is false, so the mapping expects a value here, yet a new instance still holds
    ''' Nothing until the caller assigns one.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money NOT NULL")>  _
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set
            ' Decimal compares by value: changing 50.5 to 50.50 raises no events, while 50.5 to
            ' 50.49 does.
            If ((Me._Amount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Without NOT NULL, this column accepts Nothing. String.Equals counts Nothing and "" as
    ''' different, so changing a description from Nothing to "" raises both events and saves an
    ''' empty string rather than NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Overridable so a derived class can add to or replace the notification; setters call it
    ''' before the field is written.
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

' Maps one row of dbo.OtherPaymentDetails for LINQ to SQL: a 15-character key, the 10-character
' number of the payment it belongs to, an account number, an amount and an optional description.
' Each setter compares the new value with the stored one and, only on a difference, raises
' PropertyChanging, writes the field, then raises PropertyChanged. The event order lets a
' DataContext capture the original state before it changes. The column shape matches
' OtherDepositDetail, so edits to one often belong in the other.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.OtherPaymentDetails")>  _
Public Class OtherPaymentDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' The same args object is reused for every PropertyChanging raise, with an empty property
    ''' name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _OtherPaymentDetailNo As String
    
    Private _OtherPaymentNo As String
    
    Private _AccountNo As String
    
    Private _Amount As Decimal
    
    Private _Description As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The key identifies the object in a DataContext's identity cache. Once the object is
    ''' attached, LINQ to SQL rejects reassigning it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPaymentDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property OtherPaymentDetailNo() As String
        Get
            Return Me._OtherPaymentDetailNo
        End Get
        Set
            If (String.Equals(Me._OtherPaymentDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._OtherPaymentDetailNo = value
                Me.SendPropertyChanged("OtherPaymentDetailNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property OtherPaymentNo() As String
        Get
            Return Me._OtherPaymentNo
        End Get
        Set
            ' The comparison is ordinal, so "P1" and "p1" differ. A value read from the padded
            ' Char(10) column carries trailing spaces, so a trimmed value would count as a change.
            If (String.Equals(Me._OtherPaymentNo, value) = false) Then
                Me.SendPropertyChanging
                Me._OtherPaymentNo = value
                Me.SendPropertyChanged("OtherPaymentNo")
            End If
        End Set
    End Property
    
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
    
    ''' <summary>
    ''' The Money column keeps four decimal places, so an amount like 9.99995 is rounded when saved.
    ''' </summary>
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            ' Nothing and "" count as different here, so clearing to "" raises both events.
            ' Setting Nothing over Nothing raises none.
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Each raise creates new args carrying the property name, so listeners can tell which column
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

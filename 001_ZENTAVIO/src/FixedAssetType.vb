' Maps dbo.FixedAssetTypes for LINQ to SQL as a lookup of an integer key and a name, with the same
' guarded setters and change events as the other entity classes shown. Unlike them it compiles
' with Option Strict On, so implicit narrowing conversions are rejected here.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FixedAssetTypes")>  _
Public Class FixedAssetType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _FixedAssetTypeNo As Integer
    
    Private _FixedAssetTypeName As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The key has no IsDbGenerated setting, so the caller must supply the number before inserting;
    ''' a new instance starts at 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property FixedAssetTypeNo() As Integer
        Get
            Return Me._FixedAssetTypeNo
        End Get
        Set
            If ((Me._FixedAssetTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FixedAssetTypeNo = value
                Me.SendPropertyChanged("FixedAssetTypeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property FixedAssetTypeName() As String
        Get
            Return Me._FixedAssetTypeName
        End Get
        Set
            ' The column is NOT NULL, but a new instance holds Nothing until set. String.Equals
            ' treats Nothing and "" as different, so setting "" on a fresh object raises both
            ' events.
            If (String.Equals(Me._FixedAssetTypeName, value) = false) Then
                Me.SendPropertyChanging
                Me._FixedAssetTypeName = value
                Me.SendPropertyChanged("FixedAssetTypeName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raising is skipped while no handler is attached to the event.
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

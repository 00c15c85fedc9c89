' Holds one row of dbo.OtherModules for LINQ to SQL: an integer key and a name of up to 100
' characters, each behind a setter that notifies listeners. A setter acts only on a different
' value. It raises PropertyChanging, stores the value, then raises PropertyChanged named after the
' property, so listeners see the old state first and the new one after.
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.OtherModules")>
Public Class OtherModule
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances, so every PropertyChanging this class raises carries this same
    ''' argument object with an empty name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _OtherModuleNo As Integer

    Private _OtherModuleName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherModuleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property OtherModuleNo As Integer
        Get
            Return _OtherModuleNo
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current key again fails this test and raises nothing.
            If (_OtherModuleNo <> value) Then
                SendPropertyChanging()
                _OtherModuleNo = value
                SendPropertyChanged("OtherModuleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does no length or null check; only the VarChar(100) NOT NULL column limits what
    ''' the database will store.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherModuleName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property OtherModuleName As String
        Get
            Return _OtherModuleName
        End Get
        Set(ByVal value As String)
            If (String.Equals(_OtherModuleName, value) = False) Then
                SendPropertyChanging()
                _OtherModuleName = value
                SendPropertyChanged("OtherModuleName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable so a subclass can add work before each change; an override that stops raising
    ''' the event leaves listeners without warning.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A fresh argument object is built per call because each one carries a different property
    ''' name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

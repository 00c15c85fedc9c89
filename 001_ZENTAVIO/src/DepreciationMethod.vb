' Maps rows of the dbo.DepreciationMethods table to objects through LINQ to SQL attributes,
' pairing a one-byte key with a required name. Each property setter compares the new value with
' the stored one and acts only on a real change. It then raises PropertyChanging before the field
' is written and PropertyChanged after, so a change tracker listening to both sees the old and new
' state in order.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.DepreciationMethods")> _
Public Class DepreciationMethod
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty property name serves every PropertyChanging event,
    ''' so no allocation happens per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _DepreciationMethodNo As Byte

    Private _DepreciationMethodName As String

    Public Sub New()
    End Sub


    ''' <summary>
    ''' Storage names the backing field, so LINQ to SQL loads and reads the value through the field
    ''' without running the setter; TinyInt holds 0 to 255, matching Byte.
    ''' </summary>
    <Column(Storage:="_DepreciationMethodNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property DepreciationMethodNo() As Byte
        Get
            Return Me._DepreciationMethodNo
        End Get
        Set(ByVal value As Byte)
            If Me._DepreciationMethodNo <> value Then
                Me.SendPropertyChanging()
                Me._DepreciationMethodNo = value
                Me.SendPropertyChanged("DepreciationMethodNo")
            End If
        End Set
    End Property


    <Column(Storage:="_DepreciationMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property DepreciationMethodName() As String
        Get
            Return Me._DepreciationMethodName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DepreciationMethodName, value) = False) Then
                Me.SendPropertyChanging()
                Me._DepreciationMethodName = value
                Me.SendPropertyChanged("DepreciationMethodName")
            End If
        End Set
    End Property


    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

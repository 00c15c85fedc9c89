' Maps rows of dbo.POSRequestInfo to objects for LINQ to SQL, pairing an Integer key with a name
' of up to 200 characters. Each setter raises PropertyChanging, stores the value and raises
' PropertyChanged only when the new value differs, while loaded rows fill the Storage fields
' directly without events.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.POSRequestInfo")> _
Public Class POSRequestInfo
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _POSRequestInfoNo As Integer
    
    Private _POSRequestName As String

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The key is not database-generated, so callers must assign a unique number before inserting;
    ''' LINQ to SQL rejects changes to this identity member on an object it already tracks.
    ''' </summary>
    <Column(Storage:="_POSRequestInfoNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property POSRequestInfoNo() As Integer
        Get
            Return Me._POSRequestInfoNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._POSRequestInfoNo = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._POSRequestInfoNo = value
                Me.SendPropertyChanged("POSRequestInfoNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull false only describes the column to the mapping; this setter still accepts Nothing,
    ''' which the NOT NULL column refuses when changes are submitted.
    ''' </summary>
    <Column(Storage:="_POSRequestName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property POSRequestName() As String
        Get
            Return Me._POSRequestName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._POSRequestName, value) = false) Then  
                Me.SendPropertyChanging
                Me._POSRequestName = value
                Me.SendPropertyChanged("POSRequestName")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging() 
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

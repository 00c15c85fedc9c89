' Maps one row of dbo.JournalTemplateDetails to a tracked object holding a fifteen-character key,
' an integer JournalTemplateNo and a ten-character AccountNo. Setters raise PropertyChanging
' before and PropertyChanged after storing a changed value, and skip both when the value is equal.
Imports System.ComponentModel
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.JournalTemplateDetails")>  _
Public Class JournalTemplateDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every PropertyChanging notice; the empty name names no specific property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _JournalTemplateDetailNo As String

    Private _JournalTemplateNo As Integer

    Private _AccountNo As String

    ''' <summary>
    ''' Unlike the other entity classes here, no extensibility methods are declared and the
    ''' constructor calls no OnCreated hook.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalTemplateDetailNo", DBType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property JournalTemplateDetailNo() As String
        Get
            Return Me._JournalTemplateDetailNo
        End Get
        Set
            If (String.Equals(Me._JournalTemplateDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._JournalTemplateDetailNo = value
                Me.SendPropertyChanged("JournalTemplateDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' JournalTemplateNo is an Int while this row's own key is Char(15); plain = on integers needs
    ''' no Nothing handling, and a new object starts at 0.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalTemplateNo", DBType:="Int NOT NULL")>  _
    Public Property JournalTemplateNo() As Integer
        Get
            Return Me._JournalTemplateNo
        End Get
        Set
            If ((Me._JournalTemplateNo = value) = false) Then
                Me.SendPropertyChanging
                Me._JournalTemplateNo = value
                Me.SendPropertyChanged("JournalTemplateNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10): an AccountNo such as "A1" reads back padded to ten characters, so it compares
    ''' unequal to "A1" unless trimmed.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DBType:="Char(10) NOT NULL", CanBeNull:=false)>  _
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

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Both senders check for subscribers first, so an object outside any tracking context raises
    ''' nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

' Maps each row of dbo.FilterReportMethods, a numbered name, to an object for LINQ to SQL. Setters
' raise PropertyChanging before writing a new value and PropertyChanged after it, and stay silent
' when the value is unchanged.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.FilterReportMethods")> _
Public Class FilterReportMethod
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Variables"

    Private _FilterReportMethodNo As Byte
    Private _FilterReportMethodName As String

#End Region
#Region "Constructors"
    Public Sub New()
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Not generated by the database, so the caller supplies the key before insert; Byte and
    ''' TinyInt both limit it to 0 through 255.
    ''' </summary>
    <Column(Storage:="_FilterReportMethodNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property FilterReportMethodNo() As Byte
        Get
            Return _FilterReportMethodNo
        End Get
        Set(ByVal value As Byte)
            If _FilterReportMethodNo <> value Then
                Call SendPropertyChanging()
                _FilterReportMethodNo = value
                Call SendPropertyChanged("FilterReportMethodNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With CanBeNull:=False and a NOT NULL column, leaving the name as Nothing makes the save
    ''' fail.
    ''' </summary>
    <Column(Storage:="_FilterReportMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property FilterReportMethodName() As String
        Get
            Return _FilterReportMethodName
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals compares ordinally and accepts Nothing on either side, so a
            ' change in letter case alone still raises both events.
            If Not String.Equals(_FilterReportMethodName, value) Then
                Call SendPropertyChanging()
                _FilterReportMethodName = value
                Call SendPropertyChanged("FilterReportMethodName")
            End If
        End Set
    End Property

#End Region

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler _
      Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' One args instance, shared across all instances, serves every changing notice.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)

    ''' <summary>
    ''' Overridable so a derived class can intercept the notice before any field is written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanged Members"

    Public Event PropertyChanged As PropertyChangedEventHandler _
      Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Only builds and raises the args when at least one handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class

' Maps each row of dbo.OtherDepositImages to an object for LINQ to SQL: a string key, a
' ten-character deposit number and a file name. Each setter skips unchanged values; otherwise it
' raises PropertyChanging, writes the field and raises PropertyChanged with its name. No
' association attribute is declared, so LINQ to SQL sees no relationship from this class to any
' other table.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.OtherDepositImages")> _
Public Class OtherDepositImage
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Variables"

    Private _OtherDepositImageNo As String
    Private _OtherDepositNo As String
    Private _FileName As String

#End Region
#Region "Constructors"
    Public Sub New()
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' The key is a Char(15) string the caller must supply before insert; a shorter value reads
    ''' back padded with spaces, so "IMG1" returns as "IMG1" plus eleven spaces.
    ''' </summary>
    <Column(Storage:="_OtherDepositImageNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property OtherDepositImageNo() As String
        Get
            Return _OtherDepositImageNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_OtherDepositImageNo, value) Then
                Call SendPropertyChanging()
                _OtherDepositImageNo = value
                Call SendPropertyChanged("OtherDepositImageNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) pads the same way, so compare stored values with that padding in mind.
    ''' </summary>
    <Column(Storage:="_OtherDepositNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property OtherDepositNo() As String
        Get
            Return _OtherDepositNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_OtherDepositNo, value) Then
                Call SendPropertyChanging()
                _OtherDepositNo = value
                Call SendPropertyChanged("OtherDepositNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) NOT NULL keeps any length of name without padding, but Nothing is rejected when
    ''' the row is saved.
    ''' </summary>
    <Column(Storage:="_FileName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals handles Nothing on either side, so setting the first name on a
            ' new object always raises both events.
            If Not String.Equals(_FileName, value) Then
                Call SendPropertyChanging()
                _FileName = value
                Call SendPropertyChanged("FileName")
            End If
        End Set
    End Property

#End Region

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler _
      Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Shared by every instance and reused for each changing notice, so no args object is allocated
    ''' per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)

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
    ''' Builds a new args object carrying the given name, and only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class

' Maps one row of the dbo.CustomReports table to an object that LINQ to SQL can load, track and
' save. Each setter compares the new value with its field. Only when they differ does it raise
' PropertyChanging, write the field, then raise PropertyChanged with the property's name. The
' Column attributes point Storage at the private fields, so rows loaded by LINQ to SQL fill the
' fields directly without raising events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.CustomReports")>
Public Class CustomReport
    Implements INotifyPropertyChanging, INotifyPropertyChanged
#Region "Properties"

    Private _ReportNo As Integer
    ''' <summary>
    ''' ReportNo is the primary key and has no IsDbGenerated flag, so code must assign it before an
    ''' insert; a new instance starts at 0.
    ''' </summary>
    <Column(DBType:="Int NOT NULL", IsPrimaryKey:=True, Storage:="_ReportNo")>
    Public Property ReportNo() As Integer
        Get
            Return _ReportNo
        End Get
        Set(ByVal value As Integer)
            If Not _ReportNo = value Then
                SendPropertyChanging()
                _ReportNo = value
                SendPropertyChanged("ReportNo")
            End If
        End Set
    End Property

    Private _ReportName As String
    <Column(DBType:="VarChar(200) NOT NULL", CanBeNull:=False, Storage:="_ReportName")>
    Public Property ReportName() As String
        Get
            Return _ReportName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals treats Nothing and Nothing as equal, so assigning Nothing
            ' to an unset name raises no events, but Nothing against an empty string counts as a
            ' change.
            If Not String.Equals(_ReportName, value) Then
                SendPropertyChanging()
                _ReportName = value
                SendPropertyChanged("ReportName")
            End If
        End Set
    End Property

    Private _ReportCategoryNo As Integer
    <Column(DBType:="Int NOT NULL", Storage:="_ReportCategoryNo")>
    Public Property ReportCategoryNo() As Integer
        Get
            Return _ReportCategoryNo
        End Get
        Set(ByVal value As Integer)
            If Not _ReportCategoryNo = value Then
                SendPropertyChanging()
                _ReportCategoryNo = value
                SendPropertyChanged("ReportCategoryNo")
            End If
        End Set
    End Property

    Private _FileName As String
    <Column(DBType:="VarChar(200) NOT NULL", CanBeNull:=False, Storage:="_FileName")>
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_FileName, value) Then
                SendPropertyChanging()
                _FileName = value
                SendPropertyChanged("FileName")
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' One shared args object with an empty name serves every PropertyChanging raise, because
    ''' listeners learn only that some property is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

' Maps one row of the dbo.Reports table to an object for LINQ to SQL. The Column attributes name
' the private fields as storage, so rows read from the database fill those fields directly. Code
' that assigns a property goes through its setter instead. On a real change the setter raises
' PropertyChanging, writes the field, then raises PropertyChanged with the property's name.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Reports")> _
Public Class Report
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " Properties "
    Private _ReportNo As Integer
    Private _ReportName As String
    Private _ReportCategoryNo As Integer
    Private _FileName As String


    ''' <summary>
    ''' LINQ to SQL identifies the row by ReportNo when it updates or deletes it, so each Report
    ''' needs a distinct number before it is submitted.
    ''' </summary>
    <Column(Storage:="_ReportNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property ReportNo() As Integer
        Get
            Return Me._ReportNo
        End Get
        Set(value As Integer)
            ' Integers compare by value, so writing 5 over 5 raises no events and leaves the
            ' entity unchanged.
            If ((Me._ReportNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._ReportNo = value
                Me.SendPropertyChanged("ReportNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ReportName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property ReportName() As String
        Get
            Return Me._ReportName
        End Get
        Set(value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally. "Sales"
            ' over "sales" counts as a change; Nothing over Nothing does not.
            If (Not String.Equals(Me._ReportName, value)) Then
                Me.SendPropertyChanging()
                Me._ReportName = value
                Me.SendPropertyChanged("ReportName")
            End If
        End Set
    End Property

    <Column(Storage:="_ReportCategoryNo", DbType:="Int NOT NULL")> _
    Public Property ReportCategoryNo() As Integer
        Get
            Return Me._ReportCategoryNo
        End Get
        Set(value As Integer)
            If ((Me._ReportCategoryNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._ReportCategoryNo = value
                Me.SendPropertyChanged("ReportCategoryNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FileName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(value As String)
            If (Not String.Equals(Me._FileName, value)) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#End Region

#Region " Methods "

    ''' <summary>
    ''' One shared instance with an empty name serves every changing event of every Report, because
    ''' the notice only says that some property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Runs before the field is written, so a listener still sees the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' The check skips building an event args object when no handler is attached.
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub


#End Region
End Class

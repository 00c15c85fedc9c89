' Maps one row of the dbo.QueueDepartments table for LINQ to SQL: a queue department with a name,
' a starting number, a current number and an optional initial code. Each setter raises
' PropertyChanging, writes its field and raises PropertyChanged, but only when the value actually
' changes. A change tracker listening to these events therefore records the original values before
' any edit.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.QueueDepartments")>
Public Class QueueDepartment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Table Property"
    Private _QueueDepartmentNo As Integer
    ''' <summary>
    ''' Primary key not marked as generated, so the number must be assigned before insert; the same
    ''' number appears as QueueDepartmentNo on Queue and QueueCurrent rows.
    ''' </summary>
    <Column(Storage:="_QueueDepartmentNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property QueueDepartmentNo() As Integer
        Get
            Return Me._QueueDepartmentNo
        End Get
        Set(value As Integer)
            If (Me._QueueDepartmentNo <> value) Then
                Me.SendPropertyChanging()
                Me._QueueDepartmentNo = value
                Me.SendPropertyChanged("QueueDepartmentNo")
            End If
        End Set
    End Property

    Private _QueueDepartmentName As String
    ''' <summary>
    ''' CanBeNull:=False marks the column non-nullable for LINQ to SQL, though the setter does not
    ''' check for Nothing.
    ''' </summary>
    <Column(Storage:="_QueueDepartmentName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property QueueDepartmentName() As String
        Get
            Return Me._QueueDepartmentName
        End Get
        Set(value As String)
            ' Ordinal comparison, so renaming "Pharmacy" to "PHARMACY" still counts as a change
            ' and raises both events.
            If (String.Equals(Me._QueueDepartmentName, value) = False) Then
                Me.SendPropertyChanging()
                Me._QueueDepartmentName = value
                Me.SendPropertyChanged("QueueDepartmentName")
            End If
        End Set
    End Property

    Private _StartingNumber As Integer
    <Column(Storage:="_StartingNumber", DbType:="Int NOT NULL")>
    Public Property StartingNumber() As Integer
        Get
            Return Me._StartingNumber
        End Get
        Set(value As Integer)
            If (Me._StartingNumber <> value) Then
                Me.SendPropertyChanging()
                Me._StartingNumber = value
                Me.SendPropertyChanged("StartingNumber")
            End If
        End Set
    End Property

    Private _CurrentNo As Integer
    ''' <summary>
    ''' The setter accepts any Integer, including values below StartingNumber; any ordering between
    ''' the two is left to callers.
    ''' </summary>
    <Column(Storage:="_CurrentNo", DbType:="Int NOT NULL")>
    Public Property CurrentNo() As Integer
        Get
            Return Me._CurrentNo
        End Get
        Set(value As Integer)
            If (Me._CurrentNo <> value) Then
                Me.SendPropertyChanging()
                Me._CurrentNo = value
                Me.SendPropertyChanged("CurrentNo")
            End If
        End Set
    End Property

    Private _InitialCode As String
    <Column(Storage:="_InitialCode", DbType:="VarChar(50)")>
    Public Property InitialCode() As String
        Get
            Return Me._InitialCode
        End Get
        Set(value As String)
            If (String.Equals(Me._InitialCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._InitialCode = value
                Me.SendPropertyChanged("InitialCode")
            End If
        End Set
    End Property
#End Region

#Region "Function"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        ' Skips raising when no handler is attached, since the hidden event field is then Nothing.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If (Not (Me.PropertyChangedEvent) Is Nothing) Then

            ' A new args object carries the property name each time, for example "CurrentNo" after
            ' CurrentNo changes from 4 to 5.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

#End Region

End Class

' Maps one row of dbo.UserLogs: a database-generated long key, a user name, a time, an action
' number, optional source and reference values, a description and an optional XML snapshot. Mapped
' setters share the compare, announce-changing, assign, announce-changed path of the other entity
' classes. The class also exposes three read-only aliases of the key and defines equality by key:
' CompareTo tests one entry against another, and the = and <> operators build on it, handling
' Nothing themselves.
Imports System.ComponentModel
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.UserLogs")>  _
Public Class UserLog
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _LogNo As Long

    Private _UserName As String

    Private _LogTime As Date

    Private _ActionNo As Integer

    Private _SourceNo As System.Nullable(Of Short)

    Private _ActionValue As String

    Private _Description As String

    Private _RefNo As String

    Private _OldObject As System.Xml.Linq.XElement

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    Public Sub New()
        MyBase.New
        OnCreated()
    End Sub

    ''' <summary>
    ''' With IsDbGenerated and AutoSync.OnInsert, the value is not sent on insert, and the identity
    ''' the database assigns is read back into _LogNo after submit, so it stays 0 until then.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LogNo", DBType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, IsDbGenerated:=true)>  _
    Public Property LogNo() As Long
        Get
            Return Me._LogNo
        End Get
        Set
            If ((Me._LogNo = value) = false) Then
                Me.SendPropertyChanging
                Me._LogNo = value
                Me.SendPropertyChanged("LogNo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserName", DBType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set
            If (String.Equals(Me._UserName, value) = false) Then
                Me.SendPropertyChanging
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL datetime keeps time of day but rounds to about a three-hundredth of a second, so a value
    ''' read back can differ in ticks from the one assigned, and Date.Compare then sees a change.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LogTime", DBType:="DateTime NOT NULL")>  _
    Public Property LogTime() As Date
        Get
            Return Me._LogTime
        End Get
        Set
            If ((Date.Compare(Me._LogTime, value) = 0) = false) Then
                Me.SendPropertyChanging
                Me._LogTime = value
                Me.SendPropertyChanged("LogTime")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActionNo", DBType:="Int NOT NULL")>  _
    Public Property ActionNo() As Integer
        Get
            Return Me._ActionNo
        End Get
        Set
            If ((Me._ActionNo = value) = false) Then
                Me.SendPropertyChanging
                Me._ActionNo = value
                Me.SendPropertyChanged("ActionNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Equals treats two empty values as equal but an empty value and 0 as different, so
    ''' setting 0 on a fresh object raises both events.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SourceNo", DBType:="SmallInt")>  _
    Public Property SourceNo() As System.Nullable(Of Short)
        Get
            Return Me._SourceNo
        End Get
        Set
            If (Me._SourceNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._SourceNo = value
                Me.SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike most columns, ActionValue and RefNo are not NOT NULL, so Nothing is a valid stored
    ''' value.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActionValue", DBType:="VarChar(250)")>  _
    Public Property ActionValue() As String
        Get
            Return Me._ActionValue
        End Get
        Set
            If (String.Equals(Me._ActionValue, value) = false) Then
                Me.SendPropertyChanging
                Me._ActionValue = value
                Me.SendPropertyChanged("ActionValue")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DBType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DBType:="VarChar(50)")>  _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set
            If (String.Equals(Me._RefNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Object.Equals on XElement compares references, so a new element with identical content
    ''' raises both events, while editing the stored element in place raises none. UpdateCheck.Never
    ''' keeps the XML out of the update conflict check.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OldObject", DBType:="Xml", UpdateCheck:=System.Data.Linq.Mapping.UpdateCheck.Never)>  _
    Public Property OldObject() As System.Xml.Linq.XElement
        Get
            Return Me._OldObject
        End Get
        Set
            If (Object.Equals(Me._OldObject, value) = false) Then
                Me.SendPropertyChanging
                Me._OldObject = value
                Me.SendPropertyChanged("OldObject")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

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

    ''' <summary>
    ''' The names the program uses for LogNo, the key of one log entry (0 until it is stored).
    ''' </summary>
    Public ReadOnly Property UserLogID() As Long
        Get
            Return Me._LogNo
        End Get
    End Property

    ''' <summary>
    ''' Not mapped to a column, so reading it never touches the database and it raises no change
    ''' events.
    ''' </summary>
    Public ReadOnly Property ID() As Long
        Get
            Return Me._LogNo
        End Get
    End Property

    Public ReadOnly Property XID() As Long
        Get
            Return Me._LogNo
        End Get
    End Property

    ''' <summary>
    ''' True when other is the same log entry: forms that show one entry are matched by it.
    ''' </summary>
    Public Function CompareTo(other As UserLog) As Boolean
        ' Two entries never stored both hold LogNo 0, so they count as the same entry here; a
        ' stored entry with key 42 matches only another object whose key is 42.
        Return other IsNot Nothing AndAlso other._LogNo = Me._LogNo
    End Function

    Public Shared Operator =(a As UserLog, b As UserLog) As Boolean
        ' The reference checks with Is avoid calling this operator again. Both Nothing gives True,
        ' and exactly one Nothing gives False.
        If a Is Nothing OrElse b Is Nothing Then Return a Is b
        Return a.CompareTo(b)
    End Operator

    Public Shared Operator <>(a As UserLog, b As UserLog) As Boolean
        ' Not binds looser than =, so this is Not (a = b) and reuses the Nothing handling above.
        Return Not a = b
    End Operator
End Class

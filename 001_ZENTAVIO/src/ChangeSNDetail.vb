' Maps one row of dbo.ChangeSNDetail, holding an old and a new serial identifier, an OrderNo and
' remarks, and tied to a ChangeSN row through the shared ten-character ChangeSNNo value. No
' association attribute links the two classes here, so the relation exists only as matching string
' values that callers keep in step. Setters follow the same sequence: compare, announce, assign,
' announce. PropertyChanging is sent before the field changes, and PropertyChanged, carrying the
' name, is sent after.
Imports System.ComponentModel
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ChangeSNDetail")>  _
Public Class ChangeSNDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances and reused, because the empty name carries no per-call data.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ChangeSNDetailNo As String

    Private _ChangeSNNo As String

    Private _ProductSerialNumberNo As String

    Private _OldProductSerialNumberID As String

    Private _NewProductSerialNumberID As String

    Private _OrderNo As Integer

    Private _Remarks As String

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
    ''' The detail key is Char(15) while ChangeSNNo is Char(10); both are fixed width, so short
    ''' values read back padded with trailing spaces and compare unequal to the unpadded form.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeSNDetailNo", DBType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ChangeSNDetailNo() As String
        Get
            Return Me._ChangeSNDetailNo
        End Get
        Set
            If (String.Equals(Me._ChangeSNDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ChangeSNDetailNo = value
                Me.SendPropertyChanged("ChangeSNDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not a key in this table; it holds a ChangeSN key value, so its Char(10) width matches that
    ''' table's key column.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeSNNo", DBType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ChangeSNNo() As String
        Get
            Return Me._ChangeSNNo
        End Get
        Set
            If (String.Equals(Me._ChangeSNNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ChangeSNNo = value
                Me.SendPropertyChanged("ChangeSNNo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DBType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Up to 200 variable-length characters, so unlike the Char columns these values read back
    ''' without padding.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OldProductSerialNumberID", DBType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property OldProductSerialNumberID() As String
        Get
            Return Me._OldProductSerialNumberID
        End Get
        Set
            If (String.Equals(Me._OldProductSerialNumberID, value) = false) Then
                Me.SendPropertyChanging
                Me._OldProductSerialNumberID = value
                Me.SendPropertyChanged("OldProductSerialNumberID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewProductSerialNumberID", DBType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property NewProductSerialNumberID() As String
        Get
            Return Me._NewProductSerialNumberID
        End Get
        Set
            If (String.Equals(Me._NewProductSerialNumberID, value) = false) Then
                Me.SendPropertyChanging
                Me._NewProductSerialNumberID = value
                Me.SendPropertyChanged("NewProductSerialNumberID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer comparison; a new object starts at 0, so assigning 0 to it raises no events because
    ''' the value is unchanged.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNo", DBType:="Int NOT NULL")>  _
    Public Property OrderNo() As Integer
        Get
            Return Me._OrderNo
        End Get
        Set
            If ((Me._OrderNo = value) = false) Then
                Me.SendPropertyChanging
                Me._OrderNo = value
                Me.SendPropertyChanged("OrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text NOT NULL but the field starts as Nothing, so a value must be assigned before inserting.
    ''' UpdateCheck.Never keeps it out of the conflict check, as Text values cannot be compared in a
    ''' SQL WHERE clause.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DBType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=System.Data.Linq.Mapping.UpdateCheck.Never)>  _
    Public Property Remarks() As String
        Get
            Return Me._Remarks
        End Get
        Set
            If (String.Equals(Me._Remarks, value) = false) Then
                Me.SendPropertyChanging
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The Is Nothing test reads the hidden PropertyChangingEvent field VB creates for the event,
    ''' which stays Nothing until a handler subscribes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Sends the exact property name so bound listeners can refresh one value rather than the whole
    ''' row.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

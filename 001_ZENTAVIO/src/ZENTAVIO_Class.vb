''' <summary>
''' Maps rows of five tables (role-to-report links, custom modules, other modules,
''' role-to-other-module permissions and material-result serial numbers) to entity classes that LINQ
''' to SQL can load, track and write back. Each class repeats the same pattern: a mapped property
''' wraps a private field named in its ColumnAttribute Storage, and the setter acts only when the
''' new value differs from the stored one. On a change it raises PropertyChanging, writes the field,
''' then raises PropertyChanged with the property name. A DataContext listens to these events to
''' snapshot and detect modified entities, so the order of those three steps matters. Because LINQ
''' to SQL fills the Storage fields directly when it materializes rows, loading from the database
''' raises no events.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleCustomReports")>
Public Class RoleCustomReport : Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' LINQ to SQL needs a parameterless constructor to create instances during materialization;
    ''' every field starts at its type default, 0 for the keys and Nothing for strings.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' RoleNo and ReportNo are both marked IsPrimaryKey, so an entity's identity is the pair; role
    ''' 3 with report 7 and role 3 with report 8 are distinct rows.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>
    Public Property RoleNo As Integer
        Get
            Return Me._RoleNo
        End Get
        Set
            ' Assigning the value already held raises nothing, so writing 5 over 5 leaves the
            ' entity unmodified in the change tracker.
            If ((Me._RoleNo = Value)  _
                        = false) Then
                ' Changing must fire before the field is written, because a listener that
                ' snapshots the entity at this point still sees the old value.
                Me.SendPropertyChanging()
                Me._RoleNo = value
                ' The name passed here must match the property name exactly, or bound listeners
                ' will not refresh that property.
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Named in the Storage argument above, so LINQ to SQL reads and writes this field directly and
    ''' bypasses the setter's checks and events.
    ''' </summary>
    Private _RoleNo As Integer

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>
    Public Property ReportNo As Integer
        Get
            Return Me._ReportNo
        End Get
        Set
            If ((Me._ReportNo = Value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._ReportNo = value
                Me.SendPropertyChanged("ReportNo")
            End If
        End Set
    End Property

    Private _ReportNo As Integer

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name is reused for every changing
    ''' notification from every instance, so a handler cannot tell from it which property is about
    ''' to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic generates for the event;
        ' it is Nothing until some handler, such as a DataContext, subscribes.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notification, a new args object is created on each call so that it can
    ''' carry the specific property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Single-key entity: ModuleNo alone identifies a row, and ModuleName is its required text.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.CustomModules")>
Public Class CustomModule : Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ModuleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>
    Public Property ModuleNo As Integer
        Get
            Return Me._ModuleNo
        End Get
        Set
            If ((Me._ModuleNo = Value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._ModuleNo = value
                Me.SendPropertyChanged("ModuleNo")
            End If
        End Set
    End Property

    Private _ModuleNo As Integer

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ModuleName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>
    Public Property ModuleName As String
        Get
            Return Me._ModuleName
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' Nothing to Nothing is no change, while Nothing to an empty string, or "abc" to
            ' "ABC", counts as a change.
            If ((String.Equals(Me._ModuleName, value) = false)  _
                        = true) Then
                Me.SendPropertyChanging()
                ' The setter accepts Nothing and strings longer than 200 characters; the NOT NULL
                ' and length limits in the mapping are not checked here.
                Me._ModuleName = value
                Me.SendPropertyChanged("ModuleName")
            End If
        End Set
    End Property

    Private _ModuleName As String

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Same shape as CustomModule, with OtherModuleNo as the sole key; that number is the one
''' RoleCustomOtherModule links to a role.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.CustomOtherModules")>
Public Class CustomOtherModule : Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherModuleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>
    Public Property OtherModuleNo As Integer
        Get
            Return Me._OtherModuleNo
        End Get
        Set
            If ((Me._OtherModuleNo = Value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._OtherModuleNo = value
                Me.SendPropertyChanged("OtherModuleNo")
            End If
        End Set
    End Property

    Private _OtherModuleNo As Integer

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherModuleName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>
    Public Property OtherModuleName As String
        Get
            Return Me._OtherModuleName
        End Get
        Set
            ' Ordinal, Nothing-tolerant comparison as in the other string setters, so changing
            ' only the letter case still raises both events.
            If ((String.Equals(Me._OtherModuleName, value) = false)  _
                        = true) Then
                Me.SendPropertyChanging()
                Me._OtherModuleName = value
                Me.SendPropertyChanged("OtherModuleName")
            End If
        End Set
    End Property

    Private _OtherModuleName As String

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Composite key of RoleNo and OtherModuleNo with one non-key flag, so each role and other-module
''' pair holds at most one IsAllowed value.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleCustomOtherModules")>
Public Class RoleCustomOtherModule : Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>
    Public Property RoleNo As Integer
        Get
            Return Me._RoleNo
        End Get
        Set
            If ((Me._RoleNo = Value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    Private _RoleNo As Integer

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherModuleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>
    Public Property OtherModuleNo As Integer
        Get
            Return Me._OtherModuleNo
        End Get
        Set
            ' Changing a key property goes through the same events as any other column; the setter
            ' does nothing to stop a key change on an entity that is already tracked.
            If ((Me._OtherModuleNo = Value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._OtherModuleNo = value
                Me.SendPropertyChanged("OtherModuleNo")
            End If
        End Set
    End Property

    Private _OtherModuleNo As Integer

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsAllowed", DbType:="Bit NOT NULL")>
    Public Property IsAllowed As Boolean
        Get
            Return Me._IsAllowed
        End Get
        Set
            ' Boolean comparison, so setting False on a default or loaded False raises nothing,
            ' and only a real flip from False to True or back marks the row modified.
            If ((Me._IsAllowed = Value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._IsAllowed = value
                Me.SendPropertyChanged("IsAllowed")
            End If
        End Set
    End Property

    Private _IsAllowed As Boolean

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Keyed by the pair MaterialResultDetailNo and ProductSerialNumberNo, with MaterialResultNo and
''' Qty as plain columns, so one detail number can appear with many serial numbers.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.MaterialResultSN")>
Public Class MaterialResultSN : Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Char(15) is fixed length, so SQL Server pads a shorter value such as "D1" with trailing
    ''' spaces. When the row is loaded back, the field holds the padded text, and a later assignment
    ''' of "D1" counts as a change under the ordinal comparison.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialResultDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>
    Public Property MaterialResultDetailNo As String
        Get
            Return Me._MaterialResultDetailNo
        End Get
        Set
            If ((String.Equals(Me._MaterialResultDetailNo, value) = false)  _
                        = true) Then
                Me.SendPropertyChanging()
                Me._MaterialResultDetailNo = value
                Me.SendPropertyChanged("MaterialResultDetailNo")
            End If
        End Set
    End Property

    Private _MaterialResultDetailNo As String

    ''' <summary>
    ''' Char(10) pads the same way; keep values at ten characters or trim consistently when
    ''' comparing keys held in memory with loaded ones.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>
    Public Property ProductSerialNumberNo As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If ((String.Equals(Me._ProductSerialNumberNo, value) = false)  _
                        = true) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    Private _ProductSerialNumberNo As String

    ''' <summary>
    ''' Not part of the key, so rows for different serial numbers can share one MaterialResultNo.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialResultNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>
    Public Property MaterialResultNo As String
        Get
            Return Me._MaterialResultNo
        End Get
        Set
            If ((String.Equals(Me._MaterialResultNo, value) = false)  _
                        = true) Then
                Me.SendPropertyChanging()
                Me._MaterialResultNo = value
                Me.SendPropertyChanged("MaterialResultNo")
            End If
        End Set
    End Property

    Private _MaterialResultNo As String

    ''' <summary>
    ''' Decimal(18,5) allows up to 13 digits before the point and 5 after; the setter keeps whatever
    ''' scale .NET holds, so a value such as 1.234567 is adjusted only when the database stores it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty As Decimal
        Get
            Return Me._Qty
        End Get
        Set
            ' Decimal equality is numeric and ignores scale, so assigning 2.50000 over 2.5 is not
            ' a change and raises no events.
            If ((Me._Qty = Value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Private _Qty As Decimal

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.empty)

    ''' <summary>
    ''' Like every class here, this overridable notifier can be replaced by a subclass, which must
    ''' still raise the events for change tracking to work.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Maps one row of the dbo.Budgets table for LINQ to SQL, with each property bound to a column
''' through the private storage field named in its Column attribute. Every setter follows the same
''' path: it compares the new value with the stored one, and only on a difference calls
''' SendPropertyChanging, writes the field, then calls SendPropertyChanged with the property name.
''' The changing notice goes out before the field is written, so a listener that tracks changes can
''' still read the old value; a set with an equal value raises nothing.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Budgets")> _
Public Class Budget

    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notice from
    ''' every Budget, so no allocation happens per set, but listeners learn only that the object is
    ''' about to change, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _BudgetNo As String

    Private _BudgetID As String

    Private _IsConsolidation As Boolean

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _BranchNo As Global.System.Nullable(Of Integer)

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Primary key column; Char(10) is fixed-length, so SQL Server pads shorter keys with trailing
    ''' spaces and a key read back can differ from the one set, for example "B1" returns followed by
    ''' eight spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BudgetNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property BudgetNo() As String
        Get
            Return Me._BudgetNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side, so setting Nothing over Nothing
            ' raises no events; the comparison is ordinal and case-sensitive, so changing "b1" to
            ' "B1" counts as a change.
            If (String.Equals(Me._BudgetNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BudgetNo = value
                Me.SendPropertyChanged("BudgetNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BudgetID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property BudgetID() As String
        Get
            Return Me._BudgetID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BudgetID, value) = False) Then
                Me.SendPropertyChanging()
                Me._BudgetID = value
                Me.SendPropertyChanged("BudgetID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsConsolidation", DbType:="Bit NOT NULL")> _
    Public Property IsConsolidation() As Boolean
        Get
            Return Me._IsConsolidation
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsConsolidation = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsConsolidation = value
                Me.SendPropertyChanged("IsConsolidation")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The mapping marks the column NOT NULL, but the setter itself takes Nothing without any
    ''' check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' Date equality compares the full value down to ticks, so a time differing only by a
            ' millisecond still counts as a change and raises both events.
            If ((Me._CreatedOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")> _
    Public Property BranchNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any number, so Nothing to 0 raises both events while Nothing to Nothing raises
            ' none.
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the event;
        ' the check skips raising when no handler is attached.
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can change how notices go out; each call builds fresh args
    ''' carrying the name passed by the setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Maps three tables for LINQ to SQL: dbo.Promo holds a named promotion with a date range, a
''' suspension flag and audit fields, dbo.PromoDetails holds formula rows for a promotion, and
''' dbo.FormulaTypes names the kinds of formula. A detail row refers to its promotion through
''' PromoNo and to its formula kind through FormulaTypeNo, but no association is declared, so
''' queries must relate rows by comparing these numbers. Each class keeps its own shared
''' PropertyChanging argument and repeats the same setter sequence: compare, announce, store,
''' report. That sequence lets a DataContext record original values before the first change and send
''' only changed columns on submit.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Promo")>
Public Class Promo
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every Promo, so a PropertyChanging
    ''' handler cannot tell which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _PromoNo As Integer

    Private _PromoName As String

    Private _StartDate As Date

    Private _ToDate As Date

    Private _IsSuspended As Boolean

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    ''' <summary>
    ''' PromoNo is the key but is not marked as generated by the database, so the program must
    ''' assign it before an insert. Two new Promo objects with the same number are treated as the
    ''' same row by the DataContext.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PromoNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property PromoNo() As Integer
        Get
            Return Me._PromoNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._PromoNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._PromoNo = value
                Me.SendPropertyChanged("PromoNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column refuses NULL, so leaving PromoName as Nothing makes the insert or update fail in
    ''' the database. Text longer than 100 characters also fails there.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PromoName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property PromoName() As String
        Get
            Return Me._PromoName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PromoName, value) = False) Then
                Me.SendPropertyChanging()
                Me._PromoName = value
                Me.SendPropertyChanged("PromoName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' StartDate and ToDate bound the promotion period. Nothing in this class checks that ToDate is
    ''' not before StartDate; that ordering is left to callers.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartDate", DbType:="Date NOT NULL")>
    Public Property StartDate() As Date
        Get
            Return Me._StartDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares the full tick count, so midnight and 09:30 on the same day
            ' differ and raise change events, even though the Date column keeps only the day.
            If ((Me._StartDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._StartDate = value
                Me.SendPropertyChanged("StartDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToDate", DbType:="Date NOT NULL")>
    Public Property ToDate() As Date
        Get
            Return Me._ToDate
        End Get
        Set(ByVal value As Date)
            If ((Me._ToDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._ToDate = value
                Me.SendPropertyChanged("ToDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            ' Only a real flip between True and False raises events; assigning the current value
            ' does nothing.
            If ((Me._IsSuspended = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text columns cannot be compared with = in SQL Server, so UpdateCheck.Never keeps Description
    ''' out of the optimistic-concurrency WHERE clause. As a result, a concurrent edit to this
    ''' column alone is not detected as a conflict.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    ''' <summary>
    ''' A Date left unset holds Date.MinValue, in year 1, which lies outside the SQL Server datetime
    ''' range that starts in 1753. CreatedOn and UpdateOn must therefore be assigned before a new
    ''' Promo is submitted, or the insert fails.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateBy is NOT NULL as well, so a new Promo needs it filled at creation time and not only
    ''' on later edits.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event, and it is Nothing
        ' while no handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Holds one formula row of a promotion. PromoNo carries the same number as Promo.PromoNo, and
''' FormulaTypeNo the same number as FormulaType.FormulaTypeNo. Since no association is mapped,
''' deleting or renumbering a Promo through this class leaves its detail rows untouched.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PromoDetails")>
Public Class PromoDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Unlike Promo, the key here is text (VarChar(50)), and it must be unique across all detail
    ''' rows, not just within one promotion.
    ''' </summary>
    Private _PromoDetailNo As String
    Private _PromoNo As Integer
    Private _FormulaTypeNo As Integer
    Private _Formula As String
    Private _Description As String

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PromoDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property PromoDetailNo() As String
        Get
            Return Me._PromoDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PromoDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PromoDetailNo = value
                Me.SendPropertyChanged("PromoDetailNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PromoNo", DbType:="Int NOT NULL")>
    Public Property PromoNo() As Integer
        Get
            Return Me._PromoNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._PromoNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._PromoNo = value
                Me.SendPropertyChanged("PromoNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FormulaTypeNo", DbType:="Int NOT NULL")>
    Public Property FormulaTypeNo() As Integer
        Get
            Return Me._FormulaTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._FormulaTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._FormulaTypeNo = value
                Me.SendPropertyChanged("FormulaTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column refuses NULL, so Formula must be at least an empty string before submit. Like
    ''' Description, it is a Text column and is therefore excluded from concurrency checks.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Formula", DbType:="Text NOT NULL", CanBeNull:=False, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property Formula() As String
        Get
            Return Me._Formula
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Formula, value) = False) Then
                Me.SendPropertyChanging()
                Me._Formula = value
                Me.SendPropertyChanged("Formula")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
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

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Maps a lookup table that pairs a formula-type number with a display name. PromoDetail rows point
''' here by FormulaTypeNo.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FormulaTypes")>
Public Class FormulaType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Dim in a class body declares Private fields, the same as the other backing fields. The
    ''' Storage arguments below refer to these names as strings, so renaming a field without
    ''' updating Storage breaks the mapping at run time.
    ''' </summary>
    Dim _FormulaTypeNo As Integer
    Dim _FormulaTypeName As String

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FormulaTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property FormulaTypeNo() As Integer
        Get
            Return Me._FormulaTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._FormulaTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._FormulaTypeNo = value
                Me.SendPropertyChanged("FormulaTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FormulaTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property FormulaTypeName() As String
        Get
            Return Me._FormulaTypeName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FormulaTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FormulaTypeName = value
                Me.SendPropertyChanged("FormulaTypeName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The name passed here must match the property's own name, because data binding and listeners
    ''' look properties up by this string; for example, "FormulaTypeName" for the setter above.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

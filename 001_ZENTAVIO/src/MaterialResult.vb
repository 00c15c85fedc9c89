' Maps one row of the dbo.MaterialResults table to an object that LINQ to SQL loads, tracks and
' saves. Each Column attribute names the backing field, so rows read from the database are written
' straight into the fields without passing through the setters or raising events. Changes made
' through a setter go in a fixed order: the value is compared with the field, PropertyChanging
' fires, the field is assigned, and PropertyChanged fires with the property name. Setting a
' property to the value it already holds does nothing at all.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.MaterialResults")>
Public Class MaterialResult
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every PropertyChanging event by all instances; because its property name is
    ''' empty, listeners know only that some property of the sender is changing, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Primary key held in a Char(10) column, where a shorter value such as "RS7" is padded with
    ''' trailing spaces to ten characters when stored and read back.
    ''' </summary>
    Dim _MaterialResultNo As String
    Dim _MaterialResultID As String
    Dim _MaterialResultTitle As String
    ''' <summary>
    ''' The Date column drops any time part, so only the day set here survives a save.
    ''' </summary>
    Dim _ResultDate As Date
    Dim _WorkOrderNo As String
    Dim _TotalPrint As Integer
    Dim _Description As String


    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
    ''' <summary>
    ''' Money keeps four decimal places; more precise values are rounded when stored.
    ''' </summary>
    Dim _GrandTotal As Decimal
    Dim _BranchNo As Nullable(Of Integer)
    ''' <summary>
    ''' LINQ to SQL identifies this entity's row by this key when it generates update and delete
    ''' statements.
    ''' </summary>
    <Column(Storage:="_MaterialResultNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property MaterialResultNo() As String
        Get
            Return Me._MaterialResultNo
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and tolerates Nothing on either side, so Nothing
            ' replaced by Nothing raises no events while Nothing replaced by an empty string does.
            If (String.Equals(Me._MaterialResultNo, value) = False) Then
                ' Fired while the field still holds the old value, which is what a change tracker
                ' needs to record the original.
                Me.SendPropertyChanging()
                Me._MaterialResultNo = value
                ' Fired only after the new value is in place, so handlers reading the property see
                ' it.
                Me.SendPropertyChanged("MaterialResultNo")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Declared NOT NULL with CanBeNull False, so the row cannot be inserted while this property is
    ''' still Nothing.
    ''' </summary>
    <Column(Storage:="_MaterialResultID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property MaterialResultID() As String
        Get
            Return Me._MaterialResultID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MaterialResultID, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialResultID = value
                Me.SendPropertyChanged("MaterialResultID")
            End If
        End Set
    End Property
    <Column(Storage:="_MaterialResultTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property MaterialResultTitle() As String
        Get
            Return Me._MaterialResultTitle
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MaterialResultTitle, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialResultTitle = value
                Me.SendPropertyChanged("MaterialResultTitle")
            End If
        End Set
    End Property
    <Column(Storage:="_ResultDate", DbType:="Date NOT NULL")>
    Public Property ResultDate() As Date
        Get
            Return Me._ResultDate
        End Get
        Set(ByVal value As Date)
            ' <> also compares the time of day, so setting the same day at another time still
            ' raises both events although the stored date stays the same.
            If (Me._ResultDate <> value) Then
                Me.SendPropertyChanging()
                Me._ResultDate = value
                Me.SendPropertyChanged("ResultDate")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same Char(10) type as the key of WorkOrders; with no association declared here, a result is
    ''' tied to its work order only by matching this value.
    ''' </summary>
    <Column(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderNo() As String
        Get
            Return Me._WorkOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderNo = value
                Me.SendPropertyChanged("WorkOrderNo")
            End If
        End Set
    End Property
    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property
    ''' <summary>
    ''' No NOT NULL and no CanBeNull setting, so NULL is allowed and Nothing is saved as NULL.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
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

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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
    ''' DateTime keeps the time of day as well as the date, unlike ResultDate.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
    <Column(Storage:="_GrandTotal", DbType:="Money NOT NULL")>
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set(ByVal value As Decimal)
            If (Me._GrandTotal <> value) Then
                Me.SendPropertyChanging()
                Me._GrandTotal = value
                Me.SendPropertyChanged("GrandTotal")
            End If
        End Set
    End Property
    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Equals on a Nullable(Of Integer) handles the empty case: Nothing against Nothing
            ' skips the events, while Nothing against 5 or 5 against 6 raises them.
            If ((Me._BranchNo.Equals(value) = False)) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raises PropertyChanging only if a handler is attached; an override in a derived class that
    ''' skips this version stops every setter from notifying.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' PropertyChangedEvent is the delegate field Visual Basic generates for the event;
        ' checking it avoids building event arguments when nobody is listening.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class

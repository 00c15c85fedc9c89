' Maps one row of dbo.Categories to an object that LINQ to SQL can load, track and update. Each
' Column attribute names a private field through Storage, so loaded rows fill the fields directly,
' while code that assigns a property goes through its setter. Every setter compares the new value
' with the stored one. Only when they differ does it raise PropertyChanging, write the field, then
' raise PropertyChanged with the property name. Raising PropertyChanging before the write lets a
' change tracker capture the entity before its first change.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

<Table([Name]:="dbo.Categories")>
Public Class Category
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name serves every PropertyChanging raised by
    ''' any Category, so nothing is allocated per change, but listeners learn nothing about which
    ''' property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Table Column"

    Private _CategoryNo As Integer

    Private _CategoryName As String

    Private _ShowOnPOSCafe As Boolean

    Private _ParentCategoryNo As System.Nullable(Of Integer)

    Private _TotalChild As Integer

    Private _LevelNo As Integer

    Private _FileName As String

    Private _ShowOnWeb As Boolean

    Private _UsePOSPrinter As Boolean

    Private _PrinterNo As System.Nullable(Of Integer)

    Private _PrintPosTypeNo As System.Nullable(Of Byte)

    Private _ShowOnTicket As Boolean

#End Region

#Region "Constructor"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Primary key without IsDbGenerated, so the caller must assign it before an insert; LINQ to
    ''' SQL identifies the row by this value for updates and deletes.
    ''' </summary>
    <Column(Storage:="_CategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property CategoryNo() As Integer
        Get
            Return Me._CategoryNo
        End Get

        Set(value As Integer)
            ' The comparison gates both events: assigning 3 over a stored 3 raises nothing and
            ' leaves the entity unmodified.
            If ((Me._CategoryNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CategoryNo = value
                Me.SendPropertyChanged("CategoryNo")
            End If

        End Set

    End Property


    <Column(Storage:="_CategoryName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CategoryName() As String
        Get
            Return Me._CategoryName
        End Get

        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side, so Nothing to Nothing is no
            ' change, but Nothing to an empty string counts as one and raises both events.
            If (String.Equals(Me._CategoryName, value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CategoryName = value
                Me.SendPropertyChanged("CategoryName")
            End If

        End Set

    End Property


    <Column(Storage:="_ShowOnPOSCafe", DbType:="Bit NOT NULL")>
    Public Property ShowOnPOSCafe() As Boolean
        Get
            Return Me._ShowOnPOSCafe
        End Get

        Set(value As Boolean)
            If ((Me._ShowOnPOSCafe = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ShowOnPOSCafe = value
                Me.SendPropertyChanged("ShowOnPOSCafe")
            End If

        End Set

    End Property


    <Column(Storage:="_ParentCategoryNo", DbType:="Int")>
    Public Property ParentCategoryNo() As System.Nullable(Of Integer)
        Get
            Return Me._ParentCategoryNo
        End Get

        Set(value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and compares the numbers when
            ' both are set: Nothing to Nothing raises nothing, while Nothing to 5 or 5 to Nothing
            ' raises both events.
            If (Me._ParentCategoryNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ParentCategoryNo = value
                Me.SendPropertyChanged("ParentCategoryNo")
            End If

        End Set

    End Property


    <Column(Storage:="_TotalChild", DbType:="Int NOT NULL")>
    Public Property TotalChild() As Integer
        Get
            Return Me._TotalChild
        End Get

        Set(value As Integer)
            ' The setter only stores the count; nothing in this class recomputes TotalChild or
            ' LevelNo from ParentCategoryNo or other rows.
            If ((Me._TotalChild = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TotalChild = value
                Me.SendPropertyChanged("TotalChild")
            End If

        End Set

    End Property


    <Column(Storage:="_LevelNo", DbType:="Int NOT NULL")>
    Public Property LevelNo() As Integer
        Get
            Return Me._LevelNo
        End Get

        Set(value As Integer)
            If ((Me._LevelNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._LevelNo = value
                Me.SendPropertyChanged("LevelNo")
            End If

        End Set

    End Property


    <Column(Storage:="_FileName", DbType:="VarChar(50)")>
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get

        Set(value As String)
            If (String.Equals(Me._FileName, value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If

        End Set

    End Property


    <Column(Storage:="_ShowOnWeb", DbType:="Bit NOT NULL")>
    Public Property ShowOnWeb() As Boolean
        Get
            Return Me._ShowOnWeb
        End Get

        Set(value As Boolean)
            If ((Me._ShowOnWeb = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ShowOnWeb = value
                Me.SendPropertyChanged("ShowOnWeb")
            End If

        End Set

    End Property


    <Column(Storage:="_UsePOSPrinter", DbType:="Bit NOT NULL")>
    Public Property UsePOSPrinter() As Boolean
        Get
            Return Me._UsePOSPrinter
        End Get

        Set(value As Boolean)
            If ((Me._UsePOSPrinter = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._UsePOSPrinter = value
                Me.SendPropertyChanged("UsePOSPrinter")
            End If

        End Set

    End Property


    <Column(Storage:="_PrinterNo", DbType:="Int")>
    Public Property PrinterNo() As System.Nullable(Of Integer)
        Get
            Return Me._PrinterNo
        End Get

        Set(value As System.Nullable(Of Integer))
            If (Me._PrinterNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._PrinterNo = value
                Me.SendPropertyChanged("PrinterNo")
            End If

        End Set

    End Property


    ''' <summary>
    ''' TinyInt maps to Byte, so only 0 through 255 or Nothing fit.
    ''' </summary>
    <Column(Storage:="_PrintPosTypeNo", DbType:="TinyInt")>
    Public Property PrintPosTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._PrintPosTypeNo
        End Get

        Set(value As System.Nullable(Of Byte))
            If (Me._PrintPosTypeNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._PrintPosTypeNo = value
                Me.SendPropertyChanged("PrintPosTypeNo")
            End If

        End Set

    End Property


    <Column(Storage:="_ShowOnTicket", DbType:="Bit NOT NULL")>
    Public Property ShowOnTicket() As Boolean
        Get
            Return Me._ShowOnTicket
        End Get

        Set(value As Boolean)
            If ((Me._ShowOnTicket = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ShowOnTicket = value
                Me.SendPropertyChanged("ShowOnTicket")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Storage names a field declared lower down beside the events; LINQ to SQL looks it up by
    ''' name, so renaming the field breaks the mapping.
    ''' </summary>
    <Column(Storage:="_CategoryType", DbType:="TinyInt")> _
    Public Property CategoryType() As System.Nullable(Of Byte)
        Get
            Return Me._CategoryType
        End Get
        Set(ByVal value As System.Nullable(Of Byte))
            If ((Me._CategoryType.Equals(value) = False)) Then
                Me.SendPropertyChanging()
                Me._CategoryType = value
                Me.SendPropertyChanged("CategoryType")
            End If
        End Set
    End Property

#End Region

#Region "Object Relational Mapping"

#End Region

#Region "Setters"

#End Region

#Region "Serializer"

#End Region

#Region "Utilities"

#End Region

#Region "Interface"

    Private _CategoryType As System.Nullable(Of Byte)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before each field write; an override that skips the base call silences the
    ''' notification the tracker relies on.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        ' PropertyChangingEvent is VB's implicit delegate field behind the event; it stays Nothing
        ' until a handler attaches, and the raise is skipped then.
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As String)

        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            ' A new args object is built for each change because it carries the changed property's
            ' name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class

' Maps one row of dbo.TransactionOrder for LINQ to SQL, linking an order number to a reference
' record through a source number, reference number, reference ID and date. Each column is stored
' in a private field named by its Column attribute, and rows read from the database fill those
' fields directly. Code assignments go through setters that skip equal values. When a value really
' changes, the setter raises PropertyChanging before the write and PropertyChanged with the
' property name after it.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.TransactionOrder")> _
Public Class TransactionOrder
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " Properties "
    Private _No As Long
    Private _RefDate As Date
    Private _OrderNo As Long
    Private _SourceNo As Byte
    Private _RefNo As String
    Private _RefID As String


    ''' <summary>
    ''' The BigInt primary key maps to Long, and LINQ to SQL identifies the row by it. The default 0
    ''' stays in place unless the caller assigns a value.
    ''' </summary>
    <Column(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set(value As Long)
            If ((Me._No = value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Date column keeps only the day. An unset value is year 1, which the Date type still
    ''' accepts, so it saves without error.
    ''' </summary>
    <Column(Storage:="_RefDate", DbType:="Date NOT NULL")> _
    Public Property RefDate() As Date
        Get
            Return Me._RefDate
        End Get
        Set(value As Date)
            If ((Me._RefDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._RefDate = value
                Me.SendPropertyChanged("RefDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' BigInt NOT NULL, so a new object carries 0 until the caller assigns a real order number.
    ''' </summary>
    <Column(Storage:="_OrderNo", DbType:="BigInt NOT NULL")> _
    Public Property OrderNo() As Long
        Get
            Return Me._OrderNo
        End Get
        Set(value As Long)
            If ((Me._OrderNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._OrderNo = value
                Me.SendPropertyChanged("OrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte and TinyInt both cover 0 to 255; a larger number cannot be represented here at all.
    ''' </summary>
    <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")> _
    Public Property SourceNo() As Byte
        Get
            Return Me._SourceNo
        End Get
        Set(value As Byte)
            If ((Me._SourceNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._SourceNo = value
                Me.SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fixed-width Char(10): a value read back is space padded to ten characters, and the ordinal
    ''' String.Equals counts the padding, so "R1" over its padded form raises events.
    ''' </summary>
    <Column(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._RefNo, value)) Then
                Me.SendPropertyChanging()
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing is refused by the NOT NULL column when the row is submitted.
    ''' </summary>
    <Column(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property RefID() As String
        Get
            Return Me._RefID
        End Get
        Set(value As String)
            If (Not String.Equals(Me._RefID, value)) Then
                Me.SendPropertyChanging()
                Me._RefID = value
                Me.SendPropertyChanged("RefID")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#End Region

#Region " Methods "

    ''' <summary>
    ''' One shared instance whose empty name serves every changing notice from every
    ''' TransactionOrder.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Must run before the field is written so listeners can still read the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' Skips allocating event args when no handler is attached.
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub


#End Region
End Class

' Maps one row of dbo.OtherPaymentImages for LINQ to SQL, pairing a fifteen-character image key
' with the ten-character number of its payment and a file name. Every setter follows one order:
' skip if unchanged, raise PropertyChanging, assign the field, then raise PropertyChanged with the
' property's name.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.OtherPaymentImages")>
Partial Public Class OtherPaymentImage
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _OtherPaymentImageNo As String

    Private _OtherPaymentNo As String

    Private _FileName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Char(15) is fixed width, so the database pads shorter keys with trailing spaces; a value
    ''' read back can differ from the shorter one assigned in code and register as a change.
    ''' </summary>
    <Column(Storage:="_OtherPaymentImageNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property OtherPaymentImageNo() As String
        Get
            Return Me._OtherPaymentImageNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._OtherPaymentImageNo, value) = False) Then
                ' PropertyChanging fires before the assignment so a listener can still read the
                ' old value; swapping these two steps would hand it the new one instead.
                Me.SendPropertyChanging()
                Me._OtherPaymentImageNo = value
                Me.SendPropertyChanged("OtherPaymentImageNo")
            End If
        End Set
    End Property

    <Column(Storage:="_OtherPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property OtherPaymentNo() As String
        Get
            Return Me._OtherPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._OtherPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._OtherPaymentNo = value
                Me.SendPropertyChanged("OtherPaymentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) sets no fixed length on the name, but NOT NULL means the row cannot be saved
    ''' while this is still Nothing, which is its starting value.
    ''' </summary>
    <Column(Storage:="_FileName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class

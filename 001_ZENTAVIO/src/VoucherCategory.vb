' Maps rows of dbo.VoucherCategories for LINQ to SQL as pairs of VoucherNo and CategoryNo that
' together form the key, so each pair can occur only once in the table. Each setter notifies only
' when its value differs from the stored one, raising PropertyChanging before and PropertyChanged
' after the write.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.VoucherCategories")>
Public Class VoucherCategory

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances, so the same args object is reused for every PropertyChanging
    ''' raise instead of one being allocated per edit.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _VoucherNo As Long

    Private _CategoryNo As Integer

    Public Sub New()

    End Sub

    <Column(Storage:="_VoucherNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property VoucherNo() As Long

        Get
            Return Me._VoucherNo

        End Get

        Set

            If ((Me._VoucherNo = Value) = False) Then
                Me.SendPropertyChanging()
                Me._VoucherNo = Value
                Me.SendPropertyChanged("VoucherNo")

            End If

        End Set

    End Property


    ''' <summary>
    ''' Both columns carry IsPrimaryKey; once a DataContext tracks the row, changing either one is
    ''' rejected, so a different pair needs a new object.
    ''' </summary>
    <Column(Storage:="_CategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property CategoryNo() As Integer


        Get
            Return Me._CategoryNo

        End Get

        Set(ByVal value As Integer)

            If ((Me._CategoryNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._CategoryNo = value
                Me.SendPropertyChanged("CategoryNo")

            End If

        End Set

    End Property


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        If (Me.PropertyChangingEvent IsNot Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])

        If (Me.PropertyChangedEvent IsNot Nothing) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class

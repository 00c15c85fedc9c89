<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPT1771VBagianA")> _
Public Class SPT1771VBagianA
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _SPT1771VBagianANo As String

    Private _SPTNo As String

    Private _No As String

    Private _NamaDanAlamat As String

    Private _NPWP As String

    Private _ModalDiSetor As Decimal

    Private _Percentage As Decimal

    Private _Dividen As Decimal

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPT1771VBagianANo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property SPT1771VBagianANo() As String
        Get
            Return Me._SPT1771VBagianANo
        End Get
        Set
            If (String.Equals(Me._SPT1771VBagianANo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPT1771VBagianANo = value
                Me.SendPropertyChanged("SPT1771VBagianANo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set
            If (String.Equals(Me._SPTNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property No() As String
        Get
            Return Me._No
        End Get
        Set
            If (String.Equals(Me._No, value) = false) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NamaDanAlamat", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)> _
    Public Property NamaDanAlamat() As String
        Get
            Return Me._NamaDanAlamat
        End Get
        Set
            If (String.Equals(Me._NamaDanAlamat, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaDanAlamat = value
                Me.SendPropertyChanged("NamaDanAlamat")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NPWP", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NPWP() As String
        Get
            Return Me._NPWP
        End Get
        Set
            If (String.Equals(Me._NPWP, value) = false) Then
                Me.SendPropertyChanging
                Me._NPWP = value
                Me.SendPropertyChanged("NPWP")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ModalDiSetor", DbType:="Money NOT NULL")> _
    Public Property ModalDiSetor() As Decimal
        Get
            Return Me._ModalDiSetor
        End Get
        Set
            If ((Me._ModalDiSetor = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ModalDiSetor = value
                Me.SendPropertyChanged("ModalDiSetor")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Percentage", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Percentage() As Decimal
        Get
            Return Me._Percentage
        End Get
        Set
            If ((Me._Percentage = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Percentage = value
                Me.SendPropertyChanged("Percentage")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Dividen", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Dividen() As Decimal
        Get
            Return Me._Dividen
        End Get
        Set
            If ((Me._Dividen = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Dividen = value
                Me.SendPropertyChanged("Dividen")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

' Pairs a product's identifying fields with an IsChecked selection flag. Every property is a plain
' get/set wrapper over a private field.
Namespace AlriVio
Public Class ProductChecked
    ''' <summary>
    ''' Starts False, so a new instance is unticked until a caller sets it.
    ''' </summary>
    Private _IsChecked As Boolean
    Private _ProductNo As String
    ''' <summary>
    ''' ProductNo and ProductID are independent Strings. Nothing here keeps them consistent with
    ''' each other or with CategoryNo.
    ''' </summary>
    Private _ProductID As String
    Private _ProductName As String
    ''' <summary>
    ''' CategoryNo is an Integer, so an unset category reads as 0.
    ''' </summary>
    Private _CategoryNo As Integer

    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    Public Property ProductID() As String
        Get
            Return _ProductID
        End Get
        Set(ByVal value As String)
            _ProductID = value
        End Set
    End Property
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal value As String)
            _ProductNo = value
        End Set
    End Property
    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal value As String)
            _ProductName = value
        End Set
    End Property
    Public Property CategoryNo() As Integer
        Get
            Return _CategoryNo
        End Get
        Set(ByVal value As Integer)
            _CategoryNo = value
        End Set
    End Property
End Class
End Namespace

''' <summary>
''' Holds a result in four parts. Success and Message are typed Object, so any value fits. Error
''' text is held in errors, backed by _error, and a List(Of Object) is held in Data. Data starts as
''' Nothing, not an empty list, so it must be checked before it is enumerated.
''' </summary>
Public Class JsonClass

    Private _Success As Object
    Public Property Success() As Object
        Get
            Return _Success
        End Get
        Set(ByVal value As Object)
            _Success = value
        End Set
    End Property

    Private _error As String
    Public Property errors() As String
        Get
            Return _error
        End Get
        Set(ByVal value As String)
            _error = value
        End Set
    End Property

    Private _message As Object
    Public Property Message() As Object
        Get
            Return _message
        End Get
        Set(ByVal value As Object)
            _message = value
        End Set
    End Property

    Private _Data As List(Of Object)
    Public Property Data() As List(Of Object)
        Get
            Return _Data
        End Get
        Set(ByVal value As List(Of Object))
            _Data = value
        End Set
    End Property



End Class

''' <summary>
''' Pairs a reference number with a source code and an arbitrary object. SourceNo is a Byte, so only
''' 0 to 255 fit, and RefObject needs a cast before typed use.
''' </summary>
Public Class RefProcess
    Private _SourceNo As Byte
    Private _RefNo As String
    Private _RefObj As Object

    Public Property SourceNo() As Byte
        Get
            Return _SourceNo
        End Get
        Set(ByVal value As Byte)
            _SourceNo = value
        End Set
    End Property
    Public Property RefNo() As String
        Get
            Return _RefNo
        End Get
        Set(ByVal value As String)
            _RefNo = value
        End Set
    End Property
    Public Property RefObject() As Object
        Get
            Return _RefObj
        End Get
        Set(ByVal value As Object)
            _RefObj = value
        End Set
    End Property
End Class

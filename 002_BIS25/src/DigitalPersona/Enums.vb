' Event argument types that carry fingerprint data out of enrollment and capture. One reports the
' template built so far, how many more samples are needed, and whether enrollment is in progress,
' succeeded or failed. The other carries a captured image together with its raw sample bytes.
' Their constructors are Friend, so only this assembly can create them, and callers can only read
' the values.
Namespace DigitalPersona
Public Class EnrollmentEventArgs
    Inherits EventArgs
    Private _FingerTemplate As Byte()
    Private _FingerSampleNeeded As UInteger
    Private _EnrollStatus As EnrollStatus
    Friend Sub New(ByVal FingerTemplate As Byte(), ByVal FingerSampleNeeded As UInteger, ByVal _state As EnrollmentEventArgs.EnrollStatus)
        _FingerTemplate = FingerTemplate
        _FingerSampleNeeded = FingerSampleNeeded
        _EnrollStatus = _state
    End Sub

    ''' <summary>
    ''' Values start at 1, so an unset value of zero matches none of them.
    ''' </summary>
    Public Enum EnrollStatus
        InProgress = 1
        Success = 2
        Failed = 3
    End Enum

    Public ReadOnly Property FingerTemplate() As Byte()
        Get
            Return _FingerTemplate
        End Get
    End Property

    Public ReadOnly Property SampleNeeded() As UInteger
        Get
            Return _FingerSampleNeeded
        End Get
    End Property

    Public ReadOnly Property State() As EnrollmentEventArgs.EnrollStatus
        Get
            Return _EnrollStatus
        End Get
    End Property
End Class

Public Class FingerCapturedEventArgs
    Inherits EventArgs
    Private _Bitmap As System.Drawing.Bitmap
    Private _Array As Byte()
    Public ReadOnly Property Bitmap() As System.Drawing.Bitmap
        Get
            Return _Bitmap
        End Get
    End Property

    Public ReadOnly Property SampleArray() As Byte()
        Get
            Return _Array
        End Get
    End Property

    Friend Sub New(ByVal bmp As System.Drawing.Bitmap, ByVal arr() As Byte)
        MyBase.New()
        _Bitmap = bmp
        _Array = arr
    End Sub
End Class
End Namespace

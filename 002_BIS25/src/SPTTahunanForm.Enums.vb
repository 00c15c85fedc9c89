' Declares nested enums for the form's editing mode and the annual return's parts, plus a delegate
' for announcing mode changes.
Imports DevExpress.XtraEditors.Controls
Imports BIS.PPHBadan

Partial Public Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Values start at 1, so a zero byte matches no member.
    ''' </summary>
    Public Enum EnumSptTahunan As Byte
        Spt1771 = 1
        Spt1771I = 2
        Spt1771II = 3
        Spt1771III = 4
        Spt1771IV = 5
        Spt1771V = 6
        Spt1771VI = 7
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

End Class

' Holds the form's add, edit, view or none mode values, a handler signature that passes such a
' mode with its sender, and an image check based only on a file's extension.
Imports BIS.SQLProvider
Imports BISFramework
Imports DevExpress.Office.Utils
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraRichEdit.API.Native
Imports IxroRel
Imports IxroRel.SharPreview

Partial Public Class ProductDetailForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum StatusForm As Integer
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As ProductDetailForm.StatusForm)

#Region "Function"
    ''' <summary>
    ''' Upper-casing makes the match case-insensitive, so "photo.Png" passes. Only .jpg, .png and
    ''' .jpeg count, and the file's contents are never read.
    ''' </summary>
    Private Function IsImage(ByVal fi As System.IO.FileInfo) As Boolean
        If fi.Extension.ToUpper = ".JPG" Then
            Return True
        End If
        If fi.Extension.ToUpper = ".PNG" Then
            Return True
        End If
        If fi.Extension.ToUpper = ".JPEG" Then
            Return True
        End If
        Return False
    End Function
#End Region

End Class

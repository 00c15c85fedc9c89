Imports System.IO
Imports IxroRel.Data
Namespace Extension
    Public Class FInfo
        Inherits ST_Node(Of FileInfo)
        ''' <summary>
        ''' Only the base constructor runs here. No extra properties or child objects are
        ''' registered.
        ''' </summary>
        Sub New(fi As FileInfo)

            MyBase.New(fi)

        End Sub
    End Class
End Namespace

Imports System.IO
Imports IxroRel.Data
Namespace Extension
    Public Class FInfo
        Inherits ST_Node(Of FileInfo)
        ''' <summary>
        ''' Only the base constructor runs here, naming the node by the file's Name and keying it by
        ''' its FullName, as DirInfo does. No extra properties or child objects are registered.
        ''' </summary>
        Sub New(fi As FileInfo)

            MyBase.New(fi, "Name", "FullName")

        End Sub
    End Class
End Namespace

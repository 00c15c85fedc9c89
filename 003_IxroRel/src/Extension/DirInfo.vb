' Builds a tree node for a directory. The node records the directory's attributes, creation time
' and files, with each file's name and creation time. While the level is 2 or less, it also adds a
' child DirInfo for each subdirectory, keyed by full path. Starting at level 0, the recursion
' stops at level 3.
Imports System.IO
Imports IxroRel.Data
Namespace Extension
    Public Class DirInfo
        Inherits ST_Node(Of DirectoryInfo)

        Sub New(PathDir As String, dirLevel As Integer)
            Me.New(New DirectoryInfo(PathDir), dirLevel)

        End Sub
        Sub New(dir As DirectoryInfo, dirLevel As Integer)
            MyBase.New(dir, "Name", "FullName")

            Me.Level = dirLevel

            Me.AddProperty("Attributes")
            Me.AddProperty("CreationTime")
            Dim HFile = Me.AddObjects("GetFiles()", "Name", "FullName")
            HFile.AddPropertyToValues("Name")
            HFile.AddPropertyToValues("CreationTime")

            Dim HDir As New HashTableAddRecursiveObjects()
            ' Nodes above level 2 get no Directories entry, which bounds recursion depth.
            If dirLevel > 2 Then
            Else
                Dim nextLevel As Integer = Me.Level + 1
                For Each d In dir.GetDirectories()

                    HDir.Add(d.FullName, CType(New DirInfo(d.FullName, nextLevel), INode))
                Next
                Me.AddObject("Directories", HDir)
            End If
        End Sub

    End Class
End Namespace

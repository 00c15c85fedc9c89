' Flattens an ST_Node tree into a list of ST_Node_Serializer wrappers, writes it as XML and reads
' such XML back. The constructor walks the tree depth first. It adds the root, then, for each
' sub-node group, only the group's first child and that child's own first descendants. The
' XmlSerializer is created once per T.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Extension
Public Class HierarchySerializer(Of T As Class)
    Private Shared _xs As Serialization.XmlSerializer

    Public Sub New()



    End Sub

    Private nodesList As List(Of Object) = New List(Of Object)


    Private Sub AddRecursive(ByVal i As INode)
        Dim node = New ST_Node_Serializer(i)


        nodesList.Add(node)

        For Each subn As Hashtable In i.SubNodes.Values
            For Each k As INode In subn.Values
                AddRecursive(k)
                Exit For
            Next
        Next
    End Sub

    Public Sub New(ByVal initial As ST_Node(Of T))
        Me.New()
        AddRecursive(initial)

    End Sub

    Private Shared ReadOnly Property xmls() As Serialization.XmlSerializer
        Get
            If HierarchySerializer(Of T)._xs Is Nothing Then
                ' ST_Node_Serializer is passed as an extra known type because Nodes is typed
                ' Object(); otherwise the serializer could not handle those elements.
                HierarchySerializer(Of T)._xs = New Serialization.XmlSerializer(GetType(HierarchySerializer(Of T)), New Type() {GetType(ST_Node_Serializer)})
            End If
            Return HierarchySerializer(Of T)._xs

        End Get

    End Property
    Public Function Serialize() As String
        Dim stream As IO.MemoryStream = New IO.MemoryStream()

        Dim tw As XmlTextWriter = New XmlTextWriter(stream, System.Text.Encoding.UTF8)
        xmls.Serialize(tw, Me)
        stream = DirectCast(tw.BaseStream, IO.MemoryStream)

        Return utilitiesString.UTF8ByteArrayToString(stream.ToArray())
    End Function
    Public Shared Function DeserializeObject(ByVal XML As String) As HierarchySerializer(Of T)
        Dim stream As IO.MemoryStream = New IO.MemoryStream(utilitiesString.StringToUTF8ByteArray(XML))

        Dim tw As XmlTextWriter = New XmlTextWriter(stream, System.Text.Encoding.UTF8)

        Dim newThing As Object = xmls.Deserialize(stream)
        Return TryCast(newThing, HierarchySerializer(Of T))


    End Function
    ''' <summary>
    ''' The serializer reads the list through this getter and, when deserializing, replaces its
    ''' contents through the setter.
    ''' </summary>
    <XmlArray(ElementName:="Nodes")>
    Public Property Nodes As Object()
        Get
            nodesList.TrimExcess()
            Return nodesList.ToArray()
        End Get
        Set(value As Object())
            nodesList.Clear()
            nodesList.AddRange(value)
        End Set
    End Property
End Class
End Namespace

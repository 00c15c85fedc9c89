' Records a node's runtime type name and the key names of its Properties and SubNodes as
' semicolon-joined strings. It round-trips that record through XML with one lazily built
' serializer shared by all instances. GenReflectNode builds an ST_Node`1 closed over an object's
' runtime type by reflection and returns it as INode.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text

Imports IxroRel.Collection
Imports IxroRel.Utilities

Namespace Extension
	<Serializable()> _
	Public Class ST_Node_Serializer

		''' <summary>
		''' Built on the first read of xmls and reused afterwards; the root element is named
		''' ST_Node_Serializer.
		''' </summary>
		Private Shared _xs As XmlSerializer

		Private Shared ReadOnly Property xmls As XmlSerializer
			Get
				If _xs Is Nothing Then
					_xs = New XmlSerializer(GetType(ST_Node_Serializer), New XmlRootAttribute("ST_Node_Serializer"))
				End If
				Return _xs
			End Get
		End Property

		Public Function Serialize() As String
			Dim m As New MemoryStream
			Dim xtw As New XmlTextWriter(m, Encoding.UTF8)
			xmls.Serialize(xtw, Me)
			m = CType(xtw.BaseStream, MemoryStream)
			Return utilitiesString.UTF8ByteArrayToString(m.ToArray())
		End Function
		Public Shared Function DeserializeObject(ByVal XML As String) As ST_Node_Serializer
			Dim m As New MemoryStream(utilitiesString.StringToUTF8ByteArray(XML))
			Dim xtw As New XmlTextWriter(m, Encoding.UTF8)
			' Reads straight from the byte stream; TryCast gives Nothing when the result is not an
			' ST_Node_Serializer.
			Return TryCast(xmls.Deserialize(m), ST_Node_Serializer)
		End Function

		''' <summary>
		''' XmlSerializer needs this parameterless constructor to rebuild instances.
		''' </summary>
		Public Sub New()


		End Sub
		Public Sub New(ByVal initial As INode)
			Me.New

			Me.NodeType = initial.GetType.FullName
			For Each item As String In initial.Properties.Keys
				' Each key gets a trailing semicolon, so keys Name and Id give "Name;Id;"; with no
				' keys the property stays Nothing.
				Me.Properties &= item & ";"
			Next

			For Each item As String In initial.SubNodes.Keys
				Me.ObjectsProps &= item & ";"
			Next

		End Sub


		Public Property NodeType As String
			Get
				Return Me.m_NodeType
			End Get
			Set(value As String)
				Me.m_NodeType = value
			End Set
		End Property
		Public Property ObjectsProps As String
			Get
				Return Me.m_ObjectsProps
			End Get
			Set(value As String)
				Me.m_ObjectsProps = value
			End Set
		End Property
		Public Property Properties As String
			Get
				Return Me.m_Properties
			End Get
			Set(value As String)
				Me.m_Properties = value
			End Set
		End Property

		Private m_NodeType As String
		Private m_ObjectsProps As String
		Private m_Properties As String

	End Class

	Public Class GenReflectNode

		Public Sub New()

		End Sub

		Public Shared Function CreateExporter(ByVal oLoop As Object, ByVal NameProp As String, ByVal DefaultID As String) As INode
			Dim _cType As Type

			' The `1 suffix names the generic definition with one type parameter; a name without
			' an assembly is looked up only in the calling assembly and the core library.
			Dim classname As String = "IxroRel.Extension.ST_Node`1"
			Dim oType = Type.GetType(classname)
			Dim targs(0) As Type
			targs(0) = oLoop.GetType
			_cType = oType.MakeGenericType(targs)
			' CreateInstance picks the constructor taking the object, NameProp and DefaultID;
			' TryCast yields Nothing if the built type is not an INode.
			Return TryCast(Activator.CreateInstance(_cType, oLoop, NameProp, DefaultID), INode)
		End Function
	End Class

End Namespace

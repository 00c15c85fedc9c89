' Wraps an object of type T as a node for template rendering. A node has a name, a unique ID, a
' level, a table of property values and a table of named child-node groups. Values are read by
' reflection through dotted paths such as "Address.City" or method calls such as "GetTotal()",
' with the getters cached per T. AddProperty copies a resolved value into Properties. AddObjects
' turns a collection-valued path into child nodes one level deeper, so a tree is built by calling
' these methods on each node.
Imports Antlr
Imports System.Reflection

Namespace Extension
Public Class ST_Node(Of T As Class)
    Implements INode

    ' Create a new instance of a Dictionary.

    Private Shared methodsCachePrimary As New Dictionary(Of String, MethodInfo)()

    Public Sub New(ByVal o As T)
        ' Defaults to a property Name for the display name and a property ID for the unique ID.
        Me.New(o, "Name", "ID")
    End Sub
    ''' <summary>
    ''' Both lookups use the declared T and include non-public properties. A name that T lacks, or a
    ''' property value of Nothing, throws. UniqueID joins the type name and the ID value: T with
    ''' FullName X.Customer and ID 7 gives "X.Customer_7".
    ''' </summary>
    Public Sub New(ByVal o As T, ByVal NameProp As String, ByVal DefaultID As String)
        m_O = o
        m_oType = GetType(T)

        If NameProp IsNot Nothing Then
            Dim a As PropertyInfo = m_oType.GetProperty(NameProp, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)

            Me.Name = a.GetGetMethod(True).Invoke(o, Nothing).ToString()
        End If


        If DefaultID IsNot Nothing Then
            Dim e As PropertyInfo = m_oType.GetProperty(DefaultID, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            Me.UniqueID = m_oType.FullName & "_" & e.GetGetMethod(True).Invoke(o, Nothing).ToString()
        End If

    End Sub




    Public Overrides Function ToString() As String
        Return Name & "(" & UniqueID & ")"
    End Function

    ''' <summary>
    ''' Properties is a Dictionary, so adding the same key twice throws.
    ''' </summary>
    Public Sub AddProperty(ByVal Key As String) Implements INode.AddProperty

        Me.Properties.Add(Key, PropertyValue(Key))

    End Sub




    Public ReadOnly Property ExistSubNodesOrProperties As Boolean
        Get
            Return ExistSubNodes OrElse ExistProperties
        End Get
    End Property
    Public ReadOnly Property ExistSubNodes As Boolean
        Get
            Return SubNodes.Count > 0
        End Get
    End Property
    Public ReadOnly Property ExistProperties As Boolean
        Get
            Return Properties.Count > 0
        End Get
    End Property
    ''' <summary>
    ''' Splits only at the first dot: "A.B.C" reads A here, then passes "B.C" on with A's value. A
    ''' dot at position 0 does not split. A Nothing partway along the path throws at the next step.
    ''' </summary>
    Friend Function PropertyMethodValueRecurse(Key As String, o As Object) As Object
        Dim value As MethodInfo = Nothing
        Dim KeyWithoutPoint As String = Key
        Dim KeyRecurse As String = Nothing
        If Key.IndexOf(".") > 0 Then
            KeyWithoutPoint = Key.Substring(0, Key.IndexOf("."))
            KeyRecurse = Key.Substring(Key.IndexOf(".") + 1)
        End If
        Dim CacheKey As String = o.GetType().FullName & "|" & KeyWithoutPoint
        If methodsCachePrimary.ContainsKey(CacheKey) Then
            value = methodsCachePrimary(CacheKey)
        Else
            ' A segment containing "()" names a public parameterless method. The "()" is removed
            ' before the lookup, so "GetTotal()" finds GetTotal.
            If KeyWithoutPoint.IndexOf("()") > 0 Then
                Key = KeyWithoutPoint.Replace("()", "")
                value = o.GetType().GetMethod(Key, New Type(-1) {})
            Else
                Dim a = o.GetType().GetProperty(KeyWithoutPoint, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If a Is Nothing OrElse a.GetGetMethod(True) Is Nothing Then
                    ' Only a missing or getter-less property throws here, and the failed lookup is
                    ' not cached.
                    Throw New NotImplementedException("property " & KeyWithoutPoint & " does not exists")
                Else
                    value = a.GetGetMethod(True)
                End If
            End If
            methodsCachePrimary.Add(CacheKey, value)
        End If
        Dim FirstLevel As Object = value.Invoke(o, Nothing)
        If KeyRecurse IsNot Nothing Then

            Return PropertyMethodValueRecurse(KeyRecurse, FirstLevel)
        Else
            Return FirstLevel
        End If
    End Function
    Public Overridable Function PropertyValue(ByVal Key As String) As Object
        Return PropertyMethodValueRecurse(Key, m_O)
    End Function

    Public Sub AddObject(ByVal Key As String, ByVal val As HashTableAddRecursiveObjects) Implements INode.AddObject
        Me.SubNodes.Add(Key, val)
    End Sub

    Public Function AddObjects(ByVal NamePropObject As String, ByVal DisplayName As String, ByVal Key As String) As HashTableAddRecursiveObjects Implements INode.AddObjects
        Return AddObjects(NamePropObject, DisplayName, Key, Function(o) False)
    End Function
    ''' <summary>
    ''' Each element becomes a node one level below this one, keyed by the string value of its
    ''' public Key property, so two elements with the same key throw. The group is stored under the
    ''' path with "()" removed. A Nothing Exclude skips no element.
    ''' </summary>
    Public Function AddObjects(ByVal NamePropObject As String, ByVal DisplayName As String, ByVal Key As String, ByVal Exclude As Func(Of Object, Boolean)) As HashTableAddRecursiveObjects Implements INode.AddObjects

        Dim newhash As HashTableAddRecursiveObjects = New HashTableAddRecursiveObjects()
        Dim col As IEnumerable = TryCast(PropertyMethodValueRecurse(NamePropObject, m_O), IEnumerable)
        Dim newlevel = Level + 1
        For Each o In col
            If Exclude IsNot Nothing AndAlso Exclude(o) Then
                Continue For
            End If

            Dim prop As System.Reflection.PropertyInfo = o.GetType().GetProperty(Key)

            Dim newnode As INode = GenReflectNode.CreateExporter(o, DisplayName, Key)
            newnode.Level = newlevel
            newhash.Add(prop.GetGetMethod().Invoke(o, Nothing).ToString(), newnode)
        Next

        AddObject(NamePropObject.Replace("()", ""), newhash)

        Return newhash
    End Function
    Public Sub AddProperty1(ByVal Key As String)

    End Sub
    ''' <summary>
    ''' Top-level nodes start at level 1; AddObjects sets each child to its parent's level plus 1.
    ''' </summary>
    Private m_Level As Integer = 1
    Public Property Level As Integer Implements INode.Level
        Get
            Return m_Level
        End Get
        Set(value As Integer)
            m_Level = value
        End Set
    End Property
    Private m_Name As String
    Public Property Name As String Implements INode.Name
        Get
            Return m_Name
        End Get
        Set(value As String)
            m_Name = value
        End Set
    End Property
    Private m_oType As Type
    Public ReadOnly Property oType As Type Implements INode.oType
        Get
            Return m_oType
        End Get
    End Property
    Private m_O As T
    Private m_Properties As New HashTableAddRecursiveProperties()
    Public ReadOnly Property Properties As HashTableAddRecursiveProperties Implements INode.Properties
        Get
            Return m_Properties
        End Get
    End Property
    Private m_SubNodes As New HashTableAddRecursiveCollection()
    Public ReadOnly Property SubNodes As HashTableAddRecursiveCollection Implements INode.SubNodes
        Get
            Return m_SubNodes
        End Get
    End Property
    Private m_UniqueID As String
    Public Property UniqueID As String Implements INode.UniqueID
        Get
            Return m_UniqueID
        End Get
        Set(value As String)
            m_UniqueID = value
        End Set
    End Property
End Class
End Namespace

' Stand-in for the StringTemplate 3 library (Antlr.StringTemplate), which no registry serves here.
' Only the members that IxroRel calls; templates are loaded and rendered by the served
' StringTemplate 4 package, reading raw template files (name.st) with $...$ delimiters.
Imports System
Imports System.Globalization
Imports System.IO

Namespace Antlr.StringTemplate

    ''' <summary>Renders attributes of one type, with or without a format name.</summary>
    Public Interface IAttributeRenderer
        Function ToString(ByVal o As Object) As String
        Function ToString(ByVal o As Object, ByVal formatName As String) As String
    End Interface

    ''' <summary>A group of templates read from the files name.st in one folder.</summary>
    Public Class StringTemplateGroup
        Private ReadOnly _name As String
        Private ReadOnly _group As Antlr4.StringTemplate.TemplateGroup

        Public Sub New(ByVal name As String, ByVal rootDir As String)
            _name = name
            _group = New Antlr4.StringTemplate.TemplateRawGroupDirectory(Path.GetFullPath(rootDir), "$"c, "$"c)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public Sub RegisterAttributeRenderer(ByVal attributeClassType As Type, ByVal renderer As IAttributeRenderer)
            _group.RegisterRenderer(attributeClassType, New RendererAdapter(renderer))
        End Sub

        ''' <summary>A new instance of the template in file name.st; a missing file throws.</summary>
        Public Function GetInstanceOf(ByVal name As String) As StringTemplate
            Dim t = _group.GetInstanceOf(name)
            If t Is Nothing Then
                Throw New ArgumentException("Can't find template " & name & ".st in group " & _name)
            End If
            Return New StringTemplate(t)
        End Function

        Private Class RendererAdapter
            Implements Antlr4.StringTemplate.IAttributeRenderer
            Private ReadOnly _renderer As IAttributeRenderer
            Public Sub New(ByVal renderer As IAttributeRenderer)
                _renderer = renderer
            End Sub
            Public Function Render(ByVal o As Object, ByVal formatString As String, ByVal culture As CultureInfo) As String Implements Antlr4.StringTemplate.IAttributeRenderer.ToString
                If formatString Is Nothing Then
                    Return _renderer.ToString(o)
                End If
                Return _renderer.ToString(o, formatString)
            End Function
        End Class
    End Class

    ''' <summary>One template instance: set its attributes, then ToString renders it.</summary>
    Public Class StringTemplate
        Private ReadOnly _template As Antlr4.StringTemplate.Template

        Friend Sub New(ByVal template As Antlr4.StringTemplate.Template)
            _template = template
        End Sub

        ''' <summary>Setting a name again adds the value to a list, as StringTemplate does.</summary>
        Public Sub SetAttribute(ByVal name As String, ByVal value As Object)
            _template.Add(name, value)
        End Sub

        Public Overrides Function ToString() As String
            Return _template.Render()
        End Function
    End Class

End Namespace

Imports System.Drawing
Imports System.Reflection

Namespace Objects
Public Class Reflection

    ''' <summary>
    ''' Makes a shallow copy through the protected MemberwiseClone, so reference-typed fields still
    ''' point at the same objects. A Nothing input returns Nothing.
    ''' </summary>
    Public Shared Function Clone(SelectedObject As Object) As Object
        If SelectedObject Is Nothing Then Return Nothing
        Dim objectType As Type = SelectedObject.[GetType]()

        Dim methodInfo As MethodInfo = objectType.GetMethod("MemberwiseClone", BindingFlags.Instance Or BindingFlags.NonPublic)
        If methodInfo IsNot Nothing Then
            Return methodInfo.Invoke(SelectedObject, Nothing)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Copies every Parent property whose name matches a Child property case-insensitively and
    ''' whose type is identical. Properties that cannot be set are silently skipped, because the
    ''' False result is ignored.
    ''' </summary>
    Public Shared Sub AssignProperty(Parent As Object, Child As Object)
        Dim ParentProperty As PropertyInfo() = Parent.GetType().GetProperties()
        Dim ChildProperty As PropertyInfo() = Child.GetType().GetProperties()
        For Each _Field As PropertyInfo In ParentProperty
            Dim LambdaField = _Field
            Dim ChildObject = From cp In ChildProperty Where cp.Name.ToUpper = LambdaField.Name.ToUpper Select cp
            If ChildObject.Count > 0 Then
                Dim _FieldChild As PropertyInfo = ChildObject.ToList()(0)
                If _FieldChild.PropertyType Is _Field.PropertyType Then
                    SetObjectPropertyValue(Child, _Field.Name, GetObjectPropertyValue(Parent, _Field.Name))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False for objects of different runtime types. Null arguments throw. Property values
    ''' are compared with Object.Equals, so reference-typed values compare by their own Equals
    ''' override, or by reference if they have none.
    ''' </summary>
    Public Shared Function IsMatch(FirstObject As Object, SecondObject As Object) As Boolean
        If FirstObject.GetType() Is SecondObject.GetType Then
            Dim fpi = GetObjectProperties(FirstObject)
            Dim spi = GetObjectProperties(SecondObject)
            For i As Integer = 0 To fpi.Length - 1
                Dim fv = GetObjectPropertyValue(FirstObject, fpi(i).Name)
                ' Indexing spi by the same position works because both objects share one type, so
                ' their property arrays list the same properties.
                Dim sv = GetObjectPropertyValue(SecondObject, spi(i).Name)
                If Not Object.Equals(fv, sv) Then
                    fpi = Nothing
                    spi = Nothing
                    Return False
                End If
            Next
            fpi = Nothing
            spi = Nothing
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function IsEqual(FirstObject As Object, SecondObject As Object) As Boolean
        Return Object.Equals(FirstObject, SecondObject)
    End Function

    ''' <summary>
    ''' Get All Properties Type of An Object
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object Instance to Be Scanned
    ''' </param>
    Public Shared Function GetObjectProperties(SelectedObject As Object) As PropertyInfo()
        Return SelectedObject.GetType().GetProperties()
    End Function

    ''' <summary>
    ''' Get All Properties Type of An Object
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object Type to Be Scanned
    ''' </param>
    Public Shared Function GetObjectProperties(SelectedObject As Type) As PropertyInfo()
        Return SelectedObject.GetProperties()
    End Function

    ''' <summary>
    ''' Get All Methods Type of An Object
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object Instance to Be Scanned
    ''' </param>
    Public Shared Function GetObjectMethods(SelectedObject As Object, ShowAll As Boolean) As MethodInfo()
        If ShowAll Then
            Return SelectedObject.GetType().GetMethods
        Else
            Dim methods As MethodInfo() = SelectedObject.GetType().GetMethods()
            ' Keeps only methods whose IsHideBySig is False.
            methods = (From _k As MethodInfo In methods Where _k.IsHideBySig = False Select _k).ToArray
            Return methods
        End If
    End Function

    ''' <summary>
    ''' Get All Methods Type of An Object
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object Type to Be Scanned
    ''' </param>
    Public Shared Function GetObjectMethods(SelectedObject As Type, ShowAll As Boolean) As MethodInfo()
        If ShowAll Then
            Return SelectedObject.GetMethods
        Else
            Dim methods As MethodInfo() = SelectedObject.GetMethods()
            methods = (From _k As MethodInfo In methods Where _k.IsHideBySig = False Select _k).ToArray
            Return methods
        End If
    End Function

    ''' <summary>
    ''' Get Any Objects Property Value
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object to be Called
    ''' </param>
    ''' <param name="PropertyName">
    ''' Property Name To Be Exchanged
    ''' </param>
    Public Shared Function GetObjectPropertyValue(SelectedObject As Object, PropertyName As String) As Object
        ' Matches the name case-insensitively and takes the first match. A missing property
        ' returns Nothing, which cannot be told apart from a property holding Nothing.
        Dim ScannedArray As PropertyInfo() = SelectedObject.GetType().GetProperties()
        Dim attribData = From f As PropertyInfo In ScannedArray
                         Where f.Name.ToUpper = PropertyName.ToUpper
                         Select f
        If attribData.Count > 0 Then
            Dim el = attribData.ToList()(0)
            Dim val As Object = el.GetValue(SelectedObject, Nothing)
            ScannedArray = Nothing
            Return val
        Else
            ScannedArray = Nothing
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Set Value to Any Objects Property and Return True if set task is success
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object to be Called
    ''' </param>
    ''' <param name="PropertyName">
    ''' Object's Property's Name which is setted up
    ''' </param>
    ''' <param name="ValueToSet">
    ''' A designated value to be setted up
    ''' </param>
    Public Shared Function SetObjectPropertyValue(SelectedObject As Object, PropertyName As String, ValueToSet As Object) As Boolean
        Dim ScannedArray As PropertyInfo() = SelectedObject.GetType().GetProperties()
        Dim attribData = From f As PropertyInfo In ScannedArray
                         Where f.Name.ToUpper = PropertyName.ToUpper
                         Select f
        ' A property name that is not found returns False without touching the object.
        If attribData.Count > 0 Then
            Dim el = attribData.ToList()(0)
            Try
                If TypeOf ValueToSet Is Byte() AndAlso el.PropertyType Is GetType(System.Data.Linq.Binary) Then
                    Dim _lbi As New System.Data.Linq.Binary(CType(ValueToSet, Byte()))
                    el.SetValue(SelectedObject, _lbi)
                ElseIf TypeOf ValueToSet Is Byte() AndAlso el.PropertyType Is GetType(Image) Then
                    Dim _ms As New IO.MemoryStream(CType(ValueToSet, Byte()))
                    el.SetValue(SelectedObject, Image.FromStream(_ms))
                    ' The image reads from its stream for as long as it lives, so the stream stays open.
                    _ms = Nothing
                Else
                    el.SetValue(SelectedObject, ValueToSet)
                End If
            Catch ex As Exception
                ScannedArray = Nothing
                Return False
            End Try
            ScannedArray = Nothing
            Return True
        Else
            ScannedArray = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Get Selected Object's Name
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object to be Called
    ''' </param>    
    Public Shared Function GetObjectName(SelectedObject As Object) As String
        Return SelectedObject.GetType().Name
    End Function

    ''' <summary>
    ''' Get Selected Object's Full Name
    ''' </summary>
    ''' <param name="SelectedObject">
    ''' An Object to be Called
    ''' </param>
    Public Shared Function GetObjectFullName(SelectedObject As Object) As String
        Return SelectedObject.GetType().FullName
    End Function

End Class
End Namespace

' Maps objects that carry LINQ to SQL mapping attributes onto a shared in-memory DataSet, and maps
' tables back into object lists, all through reflection. Insert, Update and Delete find the target
' DataTable from the type's TableAttribute and turn each ColumnAttribute property into a column
' value. They locate rows by primary key with Rows.Find or, when the type has no key columns, with
' a DataTable.Select filter built from every other column. The Add... methods queue such
' operations in one shared queue, and ExecuteTransaction replays that queue in order through
' Transaction, calling RejectChanges on failure. The Dataset property must be assigned before any
' method that reads ds runs.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Data.Linq.Mapping
Namespace Linq
Public Class LinQDataset
    ''' <summary>
    ''' Single DataSet used by every method of the class. It stays Nothing until the Dataset
    ''' property is set, so Insert, Update, Delete, Transaction and SelectData throw
    ''' NullReferenceException if called before that.
    ''' </summary>
    Private Shared ds As DataSet = Nothing
    ''' <summary>
    ''' Holds pending operations in call order. The Add... methods append to it, Transaction
    ''' dequeues each item, and a failure clears whatever is left.
    ''' </summary>
    Private Shared _Queue As New Queue(Of LinQTransactionObject)
    ''' <summary>
    ''' Hands out and takes the DataSet reference itself, so rows edited here are visible to whoever
    ''' assigned it.
    ''' </summary>
    Public Shared Property Dataset As DataSet
        Get
            Return ds
        End Get
        Set(ByVal value As DataSet)
            ds = value
        End Set
    End Property
    ''' <summary>
    ''' Adds one row built from Obj to the table named by Obj's TableAttribute and commits it at
    ''' once. The row therefore ends in the Unchanged state rather than Added. Returns 1 on every
    ''' path that does not throw. A type without a TableAttribute leaves DataTable as Nothing, so
    ''' NewRow fails. Rows.Add raises ConstraintException when the row breaks a key or unique
    ''' constraint.
    ''' </summary>
    Public Shared Function Insert(ByVal Obj As Object) As Integer
        ' Commits earlier pending edits first, so this insert is the only outstanding change until
        ' the closing AcceptChanges.
        ds.AcceptChanges()
        Dim [Type] As Type = Obj.[GetType]()

        Dim DataTable As DataTable = Nothing
        ' Only the first TableAttribute counts. Its Name must match a table already in ds, because
        ' ds.Tables returns Nothing for an unknown name.
        For Each attr As Attribute In TypeDescriptor.GetAttributes([Type])
            If TypeOf attr Is TableAttribute Then
                Dim dbtable As TableAttribute = DirectCast(attr, TableAttribute)
                DataTable = ds.Tables(dbtable.Name)
                Exit For
            End If
        Next attr
        ' NewRow gives a detached row with the table's column defaults. Columns that are not
        ' written below keep those defaults.
        Dim dr As DataRow = DataTable.NewRow()
        Dim pinfos As PropertyInfo() = [Type].GetProperties()
        For k As Integer = 0 To pinfos.Length - 1
            Dim p As PropertyInfo = pinfos(k)

            ' Exit For after the first ColumnAttribute means each property fills at most one
            ' column. Properties with no ColumnAttribute are ignored.
            For Each attr As Object In p.GetCustomAttributes(False)
                If TypeOf attr Is ColumnAttribute Then
                    Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                    ' This is a case-insensitive substring test, so a DbType such as Int NOT NULL
                    ' IDENTITY causes the column to be skipped and it keeps the DataTable's
                    ' default. A DbType of Nothing yields 0, so that column is written. Continue
                    ' For resumes the attribute loop of the same property, so with a single
                    ' ColumnAttribute the property is simply left out.
                    If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                        Continue For
                    End If
                    ' The column name is Storage minus its first character. Mid is 1-based, so
                    ' Storage _Price gives Price, and the length argument only has to reach the
                    ' end. Storage must be set, because its Length is read.
                    Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                    Dim obval As Object = p.GetValue(Obj, Nothing)
                    If obval Is Nothing Then
                        ' A property holding Nothing is stored as DBNull.Value, the DataRow marker
                        ' for an empty field.
                        dr(columnname) = DBNull.Value
                    Else
                        ' Images are stored as their encoded bytes, saved in the image's own
                        ' RawFormat. Binary values are unwrapped to a Byte array. Every other
                        ' value is assigned as is, and the column's DataType must accept it.
                        If TypeOf obval Is System.Drawing.Image Then
                            Dim bm As System.Drawing.Image = TryCast(obval, System.Drawing.Image)
                            Dim ms As New System.IO.MemoryStream()
                            bm.Save(ms, bm.RawFormat)
                            obval = ms.ToArray()
                            dr(columnname) = obval
                            ms.Dispose()
                        Else
                            If TypeOf obval Is System.Data.Linq.Binary Then
                                dr(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray()
                            Else
                                dr(columnname) = obval
                            End If
                        End If
                    End If
                    Exit For
                End If
            Next attr
        Next k

        ' After Rows.Add, the AcceptChanges below marks the row Unchanged, so the DataSet keeps no
        ' record of this insert for change tracking.
        DataTable.Rows.Add(dr)
        ds.AcceptChanges()
        pinfos = Nothing
        Return 1
    End Function
    ''' <summary>
    ''' Finds the row or rows that hold OldObject's values and overwrites them with NewObject's
    ''' column values. Each object is read through its own type's properties, but the table comes
    ''' from NewObject's TableAttribute. Returns 0 only when a primary-key lookup finds no row;
    ''' every other path that completes returns 1.
    ''' </summary>
    Public Shared Function Update(ByVal OldObject As Object, ByVal NewObject As Object) As Integer
        ds.AcceptChanges()
        Dim oldtype As Type = OldObject.[GetType]()
        Dim newtype As Type = NewObject.[GetType]()
        Dim dt As DataTable = Nothing
        For Each attr As Attribute In TypeDescriptor.GetAttributes(newtype)
            If TypeOf attr Is TableAttribute Then
                Dim dbtable As TableAttribute = DirectCast(attr, TableAttribute)
                dt = ds.Tables(dbtable.Name)
                Exit For
            End If
        Next attr
        ' Key values are collected in the order reflection returns the properties. Rows.Find needs
        ' them in the order of dt.PrimaryKey, and it throws MissingPrimaryKeyException if the
        ' table has no primary key.
        Dim pkey As New List(Of Object)()
        Dim props As PropertyInfo() = oldtype.GetProperties()

        ' Holds the Select filter used when no key column exists. Each value is compared as quoted
        ' text with embedded quotes doubled, so O'Neil becomes Name='O''Neil' And followed by a
        ' space.
        Dim str As String = ""
        For i As Integer = 0 To props.Length - 1
            Dim p As PropertyInfo = props(i)

            For Each attr As Object In p.GetCustomAttributes(False)

                If TypeOf attr Is ColumnAttribute Then
                    Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                    Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                    Dim obval As Object = p.GetValue(OldObject, Nothing)
                    ' A key property holding Nothing still takes its place in the key list as
                    ' DBNull.Value, which keeps the list in step with the key columns.
                    If colAttr.IsPrimaryKey Then
                        If obval Is Nothing Then
                            pkey.Add(DBNull.Value)
                        Else
                            pkey.Add(obval)
                        End If
                    Else
                        ' A non-key property holding Nothing is matched with IS NULL; the filter is
                        ' built even when a primary key exists and it is never used.
                        If obval Is Nothing Then str &= columnname + " IS NULL And " Else str &= columnname + "='" + obval.ToString().Replace("'", "''") + "' And "
                    End If
                    Exit For
                End If
            Next attr
        Next i
        ' Exactly one of these ends up set. dr is set on the key path and dra on the filter path,
        ' and the write loop below picks its target from them.
        Dim dr As DataRow = Nothing, dra As DataRow() = Nothing


        ' On the key path, exactly one row is found by primary key, or the method returns 0. On
        ' the filter path, every row matching all the non-key values is used.
        If pkey.Count > 0 Then
            dr = dt.Rows.Find(pkey.ToArray())
            If dr Is Nothing Then

                props = Nothing
                Return 0
            End If
        Else
            ' Removes the trailing And and its following space but leaves the space before it,
            ' which Select ignores. For Name='A' And Qty='2' And (with a trailing space), the
            ' result is Name='A' And Qty='2' with one trailing space. With no non-key columns, str
            ' is empty and Remove throws ArgumentOutOfRangeException.
            str = str.Remove(str.Length - 4, 4)
            ' Select returns the matching rows as an array that may be empty. When it is empty,
            ' the writes below take the dr branch with dr still Nothing and throw
            ' NullReferenceException.
            dra = dt.[Select](str)
        End If
        ' The second pass writes NewObject's values. Key columns are written too unless their
        ' DbType mentions identity, so a changed non-identity key value replaces the old one in
        ' the row.
        Dim properties As PropertyInfo() = newtype.GetProperties()

        For j As Integer = 0 To properties.Length - 1
            Dim p As PropertyInfo = properties(j)

            For Each attr As Object In p.GetCustomAttributes(False)

                If TypeOf attr Is ColumnAttribute Then
                    Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                    Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)

                    ' Both branches apply the same identity test, so identity columns are never
                    ' overwritten, whether they are keys or not.
                    If colAttr.IsPrimaryKey Then
                        If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                            Continue For
                        End If
                    Else
                        If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                            Continue For
                        End If
                    End If

                    ' The value is read from NewObject, whereas the lookup above read OldObject,
                    ' so the two may be different instances or even different types.
                    Dim obval As Object = p.GetValue(NewObject, Nothing)
                    If obval Is Nothing Then
                        ' When the filter path matched rows, every matched row gets the same
                        ' value. Otherwise the single row from Rows.Find is written.
                        If dra IsNot Nothing AndAlso dra.Count > 0 Then
                            For k As Integer = 0 To dra.Length - 1
                                dra(k)(columnname) = DBNull.Value
                            Next
                        Else
                            dr(columnname) = DBNull.Value
                        End If
                    Else
                        ' The image is encoded once, and each ms.ToArray call gives a target row
                        ' its own new array.
                        If TypeOf obval Is System.Drawing.Image Then
                            Dim bm As System.Drawing.Image = TryCast(obval, System.Drawing.Image)
                            Dim ms As New System.IO.MemoryStream()
                            bm.Save(ms, bm.RawFormat)
                            If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                For k As Integer = 0 To dra.Length - 1
                                    dra(k)(columnname) = ms.ToArray()
                                Next
                            Else
                                dr(columnname) = ms.ToArray()
                            End If

                            ms.Dispose()
                        Else
                            If TypeOf obval Is System.Data.Linq.Binary Then
                                If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                    For k As Integer = 0 To dra.Length - 1
                                        dra(k)(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray()
                                    Next
                                Else
                                    dr(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray()
                                End If
                            Else
                                If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                    For k As Integer = 0 To dra.Length - 1
                                        dra(k)(columnname) = obval
                                    Next
                                Else
                                    dr(columnname) = obval
                                End If
                            End If
                        End If
                    End If
                    Exit For
                End If
            Next attr
        Next j

        properties = Nothing
        props = Nothing
        dra = Nothing
        ' Commits the edited rows so they are Unchanged again; afterwards nothing in the DataSet
        ' records the update.
        ds.AcceptChanges()
        Return 1
    End Function
    ''' <summary>
    ''' Follows the same steps as the two-argument Update, with NewObject serving as both the lookup
    ''' source and the new values. With a primary key, the row holding NewObject's key receives all
    ''' of NewObject's non-identity columns. Without one, the filter matches only rows whose non-key
    ''' columns already equal NewObject's, so those rows are rewritten with the same values.
    ''' </summary>
    Public Shared Function Update(ByVal NewObject As Object) As Integer
        ds.AcceptChanges()
        Dim oldtype As Type = NewObject.[GetType]()
        Dim newtype As Type = NewObject.[GetType]()
        Dim dt As DataTable = Nothing
        For Each attr As Attribute In TypeDescriptor.GetAttributes(newtype)
            If TypeOf attr Is TableAttribute Then
                Dim dbtable As TableAttribute = DirectCast(attr, TableAttribute)
                dt = ds.Tables(dbtable.Name)
                Exit For
            End If
        Next attr
        Dim pkey As New List(Of Object)()
        Dim props As PropertyInfo() = oldtype.GetProperties()

        Dim str As String = ""
        For i As Integer = 0 To props.Length - 1
            Dim p As PropertyInfo = props(i)

            For Each attr As Object In p.GetCustomAttributes(False)

                If TypeOf attr Is ColumnAttribute Then
                    Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                    Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                    Dim obval As Object = p.GetValue(NewObject, Nothing)
                    If colAttr.IsPrimaryKey = True Then
                        If obval Is Nothing Then
                            pkey.Add(DBNull.Value)
                        Else
                            pkey.Add(obval)
                        End If
                    Else
                        If obval Is Nothing Then str &= columnname + " IS NULL And " Else str &= columnname + "='" + obval.ToString().Replace("'", "''") + "' And "
                    End If
                    Exit For
                End If
            Next attr
        Next i
        Dim dr As DataRow = Nothing, dra As DataRow() = Nothing


        If pkey.Count > 0 Then
            ' Returns 0 when no row has NewObject's key. By then ds has been through the opening
            ' AcceptChanges and nothing else.
            dr = dt.Rows.Find(pkey.ToArray())
            If dr Is Nothing Then
                props = Nothing
                Return 0
            End If
        Else
            str = str.Remove(str.Length - 4, 4)
            dra = dt.[Select](str)
        End If
        Dim properties As PropertyInfo() = newtype.GetProperties()

        For j As Integer = 0 To properties.Length - 1
            Dim p As PropertyInfo = properties(j)

            For Each attr As Object In p.GetCustomAttributes(False)

                If TypeOf attr Is ColumnAttribute Then
                    Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                    Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)

                    If colAttr.IsPrimaryKey Then
                        If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                            Continue For
                        End If
                    Else
                        If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                            Continue For
                        End If
                    End If

                    Dim obval As Object = p.GetValue(NewObject, Nothing)
                    If obval Is Nothing Then
                        If dra IsNot Nothing AndAlso dra.Count > 0 Then
                            For k As Integer = 0 To dra.Length - 1
                                dra(k)(columnname) = DBNull.Value
                            Next
                        Else
                            dr(columnname) = DBNull.Value
                        End If
                    Else
                        If TypeOf obval Is System.Drawing.Image Then
                            ' DirectCast cannot fail here, because the TypeOf test above already
                            ' passed.
                            Dim bm As System.Drawing.Image = DirectCast(obval, System.Drawing.Image)
                            Dim ms As New IO.MemoryStream
                            bm.Save(ms, bm.RawFormat)
                            If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                For k As Integer = 0 To dra.Length - 1
                                    dra(k)(columnname) = ms.ToArray
                                Next
                            Else
                                dr(columnname) = ms.ToArray
                            End If
                            ms.Dispose()
                        Else
                            If TypeOf obval Is System.Data.Linq.Binary Then
                                If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                    For k As Integer = 0 To dra.Length - 1
                                        dra(k)(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray
                                    Next
                                Else
                                    dr(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray
                                End If
                            Else
                                If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                    For k As Integer = 0 To dra.Length - 1
                                        dra(k)(columnname) = obval
                                    Next
                                Else
                                    dr(columnname) = obval
                                End If
                            End If
                        End If
                    End If
                    Exit For
                End If
            Next attr
        Next j

        properties = Nothing
        props = Nothing
        dra = Nothing
        ds.AcceptChanges()
        Return 1
    End Function
    ''' <summary>
    ''' Removes the row matching obj's primary key, or every row matching obj's non-key values when
    ''' the type has no key columns. Returns 0 only when a key lookup finds nothing; the filter path
    ''' returns 1 even when no row matched.
    ''' </summary>
    Public Shared Function Delete(ByVal obj As Object) As Integer
        ds.AcceptChanges()
        Dim dt As DataTable = Nothing
        Dim Objtype As Type = obj.[GetType]()

        For Each attr As Attribute In TypeDescriptor.GetAttributes(Objtype)
            If TypeOf attr Is TableAttribute Then
                Dim dbtable As TableAttribute = DirectCast(attr, TableAttribute)
                dt = ds.Tables(dbtable.Name)
                Exit For
            End If
        Next attr
        Dim pkey As New List(Of Object)()
        Dim str As String = ""

        Dim pinfos As PropertyInfo() = Objtype.GetProperties()

        For k As Integer = 0 To pinfos.Length - 1
            Dim p As PropertyInfo = pinfos(k)

            For Each attr As Object In p.GetCustomAttributes(False)

                If TypeOf attr Is ColumnAttribute Then
                    Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                    Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                    Dim obval As Object = p.GetValue(obj, Nothing)

                    If colAttr.IsPrimaryKey Then
                        If obval Is Nothing Then
                            pkey.Add(DBNull.Value)
                        Else
                            pkey.Add(obval)
                        End If
                    Else
                        If obval Is Nothing Then str &= columnname + " IS NULL And " Else str &= columnname + "='" + obval.ToString().Replace("'", "''") + "' And "

                    End If
                    Exit For
                End If
            Next attr
        Next k
        ' As in Update, dr is used for the key path and dra for the filter path.
        Dim dr As DataRow = Nothing, dra As DataRow() = Nothing

        If pkey.Count > 0 Then
            dr = dt.Rows.Find(pkey.ToArray())
            pinfos = Nothing
            If dr Is Nothing Then
                Return 0
            Else
                ' Delete only marks the row Deleted. The AcceptChanges that follows removes it
                ' from dt.Rows, after which RejectChanges cannot bring it back.
                dr.Delete()
                ds.AcceptChanges()
                Return 1
            End If


        Else
            ' As in Update, an empty str here, meaning the type has no non-key columns, makes
            ' Remove throw ArgumentOutOfRangeException.
            str = str.Remove(str.Length - 4, 4)
            dra = dt.[Select](str)
            ' Rows are marked first and all removed together by AcceptChanges. Marking does not
            ' change the array Select returned, so the index loop stays valid.
            If dra.Length > 0 Then
                For q As Integer = 0 To dra.Length - 1
                    dr = dra(q)
                    dr.Delete()
                Next
            End If
            ds.AcceptChanges()

            dra = Nothing

            Return 1
        End If


    End Function
    ''' <summary>
    ''' Replays queued operations in order against ds, using the same mapping rules as Insert,
    ''' Update and Delete, and empties ObjQueue as it goes. If anything throws, _Queue is cleared
    ''' and ds.RejectChanges reverts row edits made since the last AcceptChanges. A new Exception
    ''' carrying only the original message is then thrown, without the original type or stack trace.
    ''' Returns 1 on success.
    ''' </summary>
    Public Shared Function Transaction(ByVal ObjQueue As Queue(Of LinQTransactionObject)) As Integer

        ' Holds -1 and is never read or returned; the function's result comes from the Return
        ' statement alone.
        Dim transacts As Integer = -1
        Try
            ' The upper bound is read once before the loop, so Dequeue shrinking the queue does
            ' not cut the loop short. One pass consumes every item present at the start.
            For i As Integer = 0 To ObjQueue.Count - 1
                ' The item leaves the queue before it is processed, so a failing item is already
                ' gone when the Catch clears the rest.
                Dim LinqObjectQuery As LinQTransactionObject = ObjQueue.Dequeue()
                Dim DataTable As DataTable = Nothing
                ' Unlike Insert, this branch does not call AcceptChanges per item. The new row
                ' stays Added, so RejectChanges can still remove it unless a later Delete item
                ' accepts changes first.
                If LinqObjectQuery.QueryType = LinQTransactionObject.QueryTypes.Insert Then
                    Dim objtype As Type = LinqObjectQuery.Instance.[GetType]()

                    For Each attr As Attribute In TypeDescriptor.GetAttributes(objtype)
                        If TypeOf attr Is TableAttribute Then
                            Dim dbtable As TableAttribute = DirectCast(attr, TableAttribute)
                            DataTable = ds.Tables(dbtable.Name)
                            Exit For
                        End If
                    Next attr
                    ' A queued object whose type lacks a TableAttribute leaves DataTable as
                    ' Nothing here, so NewRow throws and the whole queue is rolled back through
                    ' the Catch.
                    Dim dr As DataRow = DataTable.NewRow()
                    Dim pinfos As PropertyInfo() = objtype.GetProperties()
                    For k As Integer = 0 To pinfos.Length - 1
                        Dim p As PropertyInfo = pinfos(k)

                        For Each attr As Object In p.GetCustomAttributes(False)
                            If TypeOf attr Is ColumnAttribute Then
                                Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                                If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                                    Continue For
                                End If
                                Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                                Dim obval As Object = p.GetValue(LinqObjectQuery.Instance, Nothing)
                                If obval Is Nothing Then
                                    dr(columnname) = DBNull.Value
                                Else
                                    If TypeOf obval Is System.Drawing.Image Then
                                        Dim bm As System.Drawing.Image = TryCast(obval, System.Drawing.Image)
                                        Dim ms As New System.IO.MemoryStream()
                                        bm.Save(ms, bm.RawFormat)
                                        obval = ms.ToArray()
                                        dr(columnname) = obval
                                        ms.Dispose()
                                    Else
                                        If TypeOf obval Is System.Data.Linq.Binary Then
                                            dr(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray()
                                        Else
                                            dr(columnname) = obval
                                        End If
                                    End If
                                End If
                                Exit For
                            End If
                        Next attr
                    Next k

                    DataTable.Rows.Add(dr)
                    pinfos = Nothing
                ElseIf LinqObjectQuery.QueryType = LinQTransactionObject.QueryTypes.Update Then
                    ' EditedObject provides the values that locate the row, and Instance provides
                    ' the values written. The single-argument Add methods set both to the same
                    ' object.
                    Dim OldObject As Object = LinqObjectQuery.EditedObject
                    Dim NewObject As Object = LinqObjectQuery.Instance
                    Dim oldtype As Type = OldObject.[GetType]()
                    Dim newtype As Type = NewObject.[GetType]()
                    Dim dt As DataTable = Nothing
                    For Each attr As Attribute In TypeDescriptor.GetAttributes(newtype)
                        If TypeOf attr Is TableAttribute Then
                            Dim dbtable As TableAttribute = DirectCast(attr, TableAttribute)
                            dt = ds.Tables(dbtable.Name)
                            Exit For
                        End If
                    Next attr
                    Dim pkey As New List(Of Object)()
                    Dim props As PropertyInfo() = oldtype.GetProperties()

                    Dim str As String = ""
                    For q As Integer = 0 To props.Length - 1
                        Dim p As PropertyInfo = props(q)

                        For Each attr As Object In p.GetCustomAttributes(False)

                            If TypeOf attr Is ColumnAttribute Then
                                Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                                Dim obval As Object = p.GetValue(OldObject, Nothing)
                                Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                                If colAttr.IsPrimaryKey Then

                                    If obval Is Nothing Then
                                        pkey.Add(DBNull.Value)
                                    Else
                                        pkey.Add(obval)
                                    End If
                                Else

                                    ' Unlike the standalone Update methods, this filter leaves out
                                    ' non-key identity columns, so they do not restrict which rows
                                    ' match.
                                    If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                                        Continue For
                                    End If


                                    If obval Is Nothing Then str &= columnname + " IS NULL And " Else str &= columnname + "='" + obval.ToString().Replace("'", "''") + "' And "


                                End If
                                Exit For
                            End If
                        Next attr
                    Next q
                    Dim dr As DataRow = Nothing, dra As DataRow() = Nothing


                    ' A key with no matching row does not end this item. dr stays Nothing, so the
                    ' first column write below throws, which sends control to the Catch and rolls
                    ' back.
                    If pkey.Count > 0 Then
                        dr = dt.Rows.Find(pkey.ToArray())
                        If dr Is Nothing Then
                            props = Nothing
                        End If
                    Else
                        str = str.Remove(str.Length - 4, 4)
                        dra = dt.[Select](str)
                    End If
                    Dim properties As PropertyInfo() = newtype.GetProperties()

                    For j As Integer = 0 To properties.Length - 1
                        Dim p As PropertyInfo = properties(j)

                        For Each attr As Object In p.GetCustomAttributes(False)

                            If TypeOf attr Is ColumnAttribute Then
                                Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                                Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)

                                If colAttr.IsPrimaryKey Then
                                    If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                                        Continue For
                                    End If
                                Else
                                    If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                                        Continue For
                                    End If
                                End If

                                Dim obval As Object = p.GetValue(NewObject, Nothing)
                                If obval Is Nothing Then
                                    If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                        For k As Integer = 0 To dra.Length - 1
                                            dra(k)(columnname) = DBNull.Value
                                        Next
                                    Else
                                        dr(columnname) = DBNull.Value
                                    End If
                                Else

                                    If TypeOf obval Is System.Drawing.Image Then
                                        Dim bm As System.Drawing.Image = TryCast(obval, System.Drawing.Image)
                                        Dim ms As New System.IO.MemoryStream()
                                        bm.Save(ms, bm.RawFormat)
                                        If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                            For k As Integer = 0 To dra.Length - 1
                                                dra(k)(columnname) = ms.ToArray()
                                            Next
                                        Else
                                            dr(columnname) = ms.ToArray()
                                        End If

                                        ms.Dispose()
                                    Else
                                        If TypeOf obval Is System.Data.Linq.Binary Then
                                            If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                                For k As Integer = 0 To dra.Length - 1
                                                    dra(k)(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray()
                                                Next
                                            Else
                                                dr(columnname) = DirectCast(obval, System.Data.Linq.Binary).ToArray()
                                            End If
                                        Else
                                            If dra IsNot Nothing AndAlso dra.Count > 0 Then
                                                For k As Integer = 0 To dra.Length - 1
                                                    dra(k)(columnname) = obval
                                                Next
                                            Else
                                                dr(columnname) = obval
                                            End If
                                        End If
                                    End If
                                End If
                                Exit For
                            End If
                        Next attr
                    Next j

                    properties = Nothing
                    props = Nothing
                    dra = Nothing
                ElseIf LinqObjectQuery.QueryType = LinQTransactionObject.QueryTypes.Delete Then
                    ' Follows the same steps as Delete, except that a missing key row is skipped
                    ' silently and no per-item result is kept.
                    Dim Objtype As Type = LinqObjectQuery.Instance.[GetType]()

                    For Each attr As Attribute In TypeDescriptor.GetAttributes(Objtype)
                        If TypeOf attr Is TableAttribute Then
                            Dim dbtable As TableAttribute = DirectCast(attr, TableAttribute)
                            DataTable = ds.Tables(dbtable.Name)
                            Exit For
                        End If
                    Next attr
                    Dim pkey As New List(Of Object)()
                    Dim str As String = ""

                    Dim pinfos As PropertyInfo() = Objtype.GetProperties()

                    For k As Integer = 0 To pinfos.Length - 1
                        Dim p As PropertyInfo = pinfos(k)

                        For Each attr As Object In p.GetCustomAttributes(False)

                            If TypeOf attr Is ColumnAttribute Then
                                Dim colAttr As ColumnAttribute = DirectCast(attr, ColumnAttribute)
                                Dim columnname As String = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                                Dim obval As Object = p.GetValue(LinqObjectQuery.Instance, Nothing)

                                If colAttr.IsPrimaryKey Then
                                    If obval Is Nothing Then
                                        pkey.Add(DBNull.Value)
                                    Else
                                        pkey.Add(obval)
                                    End If
                                Else
                                    If obval Is Nothing Then str &= columnname + " IS NULL And " Else str &= columnname + "='" + obval.ToString().Replace("'", "''") + "' And "

                                End If
                                Exit For
                            End If
                        Next attr
                    Next k
                    Dim dr As DataRow = Nothing, dra As DataRow() = Nothing

                    If pkey.Count > 0 Then
                        dr = DataTable.Rows.Find(pkey.ToArray())
                        pinfos = Nothing


                        If dr Is Nothing Then
                        Else
                            dr.Delete()
                            ' This AcceptChanges also commits every earlier item in the queue, so
                            ' a later failure cannot revert those items through RejectChanges.
                            ds.AcceptChanges()
                        End If


                    Else
                        str = str.Remove(str.Length - 4, 4)
                        dra = DataTable.[Select](str)
                        If dra.Length > 0 Then
                            For q As Integer = 0 To dra.Length - 1
                                dr = dra(q)
                                dr.Delete()
                            Next
                        End If
                        ' As on the key path, accepting here commits the inserts and updates
                        ' processed before this item as well.
                        ds.AcceptChanges()

                        dra = Nothing
                    End If
                End If
            Next
            ' Commits the inserts and updates still pending after the last item.
            ds.AcceptChanges()
        Catch ex As Exception
            ' Clears the shared _Queue even when ObjQueue is a different queue passed in directly.
            _Queue.Clear()
            ds.RejectChanges()
            Throw New Exception(ex.Message)
        End Try

        Return 1
    End Function
    ''' <summary>
    ''' Queues an insert of Obj; nothing reaches ds until ExecuteTransaction runs.
    ''' </summary>
    Public Shared Sub AddInsertTransactionObject(ByVal Obj As Object)
        Dim lv As New LinQTransactionObject
        lv.Instance = Obj
        lv.QueryType = LinQTransactionObject.QueryTypes.Insert
        _Queue.Enqueue(lv)
    End Sub
    ''' <summary>
    ''' Queues one insert per element, in array order.
    ''' </summary>
    Public Shared Sub AddRangeInsertTransactionObject(ByVal Obj() As Object)
        For l As Integer = 0 To Obj.Count - 1
            Dim lv As New LinQTransactionObject
            lv.Instance = Obj(l)
            lv.QueryType = LinQTransactionObject.QueryTypes.Insert
            _Queue.Enqueue(lv)
        Next
    End Sub
    ''' <summary>
    ''' Instance carries the new values and EditedObject carries the old values used to find the
    ''' row.
    ''' </summary>
    Public Shared Sub AddUpdateTransactionObject(ByVal OldObj As Object, ByVal NewObj As Object)
        Dim lv As New LinQTransactionObject
        lv.Instance = NewObj
        lv.EditedObject = OldObj
        lv.QueryType = LinQTransactionObject.QueryTypes.Update
        _Queue.Enqueue(lv)
    End Sub
    ''' <summary>
    ''' Passes the same object for both roles, so the row is located by NewObj's own key or column
    ''' values.
    ''' </summary>
    Public Shared Sub AddUpdateTransactionObject(ByVal NewObj As Object)
        Dim lv As New LinQTransactionObject
        lv.Instance = NewObj
        lv.EditedObject = NewObj
        lv.QueryType = LinQTransactionObject.QueryTypes.Update
        _Queue.Enqueue(lv)
    End Sub
    ''' <summary>
    ''' Pairs OldObj(i) with NewObj(i) by index. The count check runs first, so two empty arrays
    ''' fail with the message about the old array being empty. Nothing is queued if any check fails.
    ''' </summary>
    Public Shared Sub AddRangeUpdateTransactionObject(ByVal OldObj() As Object, ByVal NewObj() As Object)
        If OldObj.Count <> NewObj.Count Then Throw New Exception("Total Of Old Object and New Object is difference")
        If OldObj.Count = 0 Then Throw New Exception("Total Of Old Object is empty")
        If NewObj.Count = 0 Then Throw New Exception("Total Of New Object is empty")
        For l As Integer = 0 To OldObj.Count - 1
            Dim lv As New LinQTransactionObject
            lv.Instance = NewObj(l)
            lv.EditedObject = OldObj(l)
            lv.QueryType = LinQTransactionObject.QueryTypes.Update
            _Queue.Enqueue(lv)
        Next
    End Sub

    ''' <summary>
    ''' Performs no length check, so an empty array queues nothing.
    ''' </summary>
    Public Shared Sub AddRangeUpdateTransactionObject(ByVal NewObj() As Object)

        For l As Integer = 0 To NewObj.Count - 1
            Dim lv As New LinQTransactionObject
            lv.Instance = NewObj(l)
            lv.EditedObject = NewObj(l)
            lv.QueryType = LinQTransactionObject.QueryTypes.Update
            _Queue.Enqueue(lv)
        Next
    End Sub
    ''' <summary>
    ''' A queued delete needs only the object; Transaction finds its row by key or by its non-key
    ''' values.
    ''' </summary>
    Public Shared Sub AddDeleteTransactionObject(ByVal Obj As Object)
        Dim lv As New LinQTransactionObject
        lv.Instance = Obj
        lv.QueryType = LinQTransactionObject.QueryTypes.Delete
        _Queue.Enqueue(lv)
    End Sub
    Public Shared Sub AddRangeDeleteTransactionObject(ByVal Obj() As Object)
        For l As Integer = 0 To Obj.Count - 1
            Dim lv As New LinQTransactionObject
            lv.Instance = Obj(l)
            lv.QueryType = LinQTransactionObject.QueryTypes.Delete
            _Queue.Enqueue(lv)
        Next
    End Sub
    ''' <summary>
    ''' Runs every queued operation against ds, and the queue is empty afterwards whether or not the
    ''' run succeeds.
    ''' </summary>
    Public Shared Function ExecuteTransaction() As Integer
        Return Transaction(_Queue)
    End Function
    ''' <summary>
    ''' Returns the live queue itself, so callers can inspect or change what ExecuteTransaction will
    ''' run.
    ''' </summary>
    Public Shared ReadOnly Property QueueObject As Queue(Of LinQTransactionObject)
        Get
            Return _Queue
        End Get
    End Property
    ''' <summary>
    ''' Returns the Name of the first TableAttribute on the type, or a zero-length string when the
    ''' type has none.
    ''' </summary>
    Public Shared Function GetTableName(ByVal Instance As Type) As String
        Dim tbl As TableAttribute
        For Each attr As Attribute In TypeDescriptor.GetAttributes(Instance)
            If TypeOf attr Is TableAttribute Then
                tbl = DirectCast(attr, TableAttribute)
                Return tbl.Name
            End If
        Next attr
        Return ""
    End Function
    ''' <summary>
    ''' Builds an empty table named after T, with one column per property whose type passes
    ''' CanUseType. Nullable(Of X) is unwrapped to X and enums to their underlying type, so an
    ''' Integer? property and an enum backed by Integer both become Int32 columns. Arrays such as
    ''' Byte() and reference types other than String get no column.
    ''' </summary>
    Public Shared Function CreateDataTable(Of T As Class)() As DataTable
        Dim myType As Type = GetType(T)
        Dim table As New DataTable(myType.Name)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(myType)

        For Each prop As PropertyDescriptor In properties
            Dim type As Type = prop.PropertyType

            If Not CanUseType(type) Then
                Continue For
            End If

            ' DataColumn cannot take a Nullable type, so the underlying type is used, and a
            ' missing value is later held as DBNull.
            If type.IsGenericType AndAlso type.GetGenericTypeDefinition() Is GetType(Nullable(Of )) Then
                type = Nullable.GetUnderlyingType(type)
            End If
            If type.IsEnum Then
                type = [Enum].GetUnderlyingType(type)
            End If

            table.Columns.Add(prop.Name, type)
        Next


        Return table
    End Function
    ''' <summary>
    ''' Fills a table from CreateDataTable(Of T) with one row per item, in list order. The same
    ''' CanUseType filter keeps every row write matched to a column that was created.
    ''' </summary>
    Public Shared Function ObjectToDataTable(Of T As Class)(ByVal list As IList(Of T)) As DataTable
        Dim table As DataTable = CreateDataTable(Of T)()
        Dim myType As Type = GetType(T)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(myType)

        For Each item As T In list
            Dim row As DataRow = table.NewRow()

            For Each prop As PropertyDescriptor In properties
                If Not CanUseType(prop.PropertyType) Then
                    Continue For
                End If
                ' A property value of Nothing becomes DBNull.Value; any other value goes into the
                ' column of the same name.
                row(prop.Name) = If(prop.GetValue(item), DBNull.Value)
            Next

            table.Rows.Add(row)
        Next
        Return table
    End Function
    ''' <summary>
    ''' Accepts value types, including Nullable and enum types, and String; rejects arrays and every
    ''' other reference type.
    ''' </summary>
    Private Shared Function CanUseType(ByVal propertyType As Type) As Boolean
        If propertyType.IsArray Then Return False
        If Not propertyType.IsValueType AndAlso propertyType IsNot GetType(String) Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Reads the table named by T's TableAttribute from ds and maps each row to a new T. Returns
    ''' Nothing when that table is missing or has no rows, because DataTableToObject returns Nothing
    ''' and the ?. operator passes it through.
    ''' </summary>
    Public Shared Function SelectData(Of T As {Class, New})() As List(Of T)
        Dim lists As IList(Of T) = New List(Of T)()
        Dim dt As DataTable = ds.Tables(GetTableName(GetType(T)))
        lists = DataTableToObject(Of T)(dt)
        Return lists?.ToList()
    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty list, for a missing or empty table; otherwise returns one T
    ''' per row, in row order.
    ''' </summary>
    Public Shared Function DataTableToObject(Of T As {Class, New})(ByVal dt As DataTable) As List(Of T)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return Nothing
        Dim items As IEnumerable(Of T) = From p In dt.Rows Select DataRowToObject(Of T)(DirectCast(p, DataRow))
        Return items.ToList
    End Function
    ''' <summary>
    ''' Creates a T and copies each column into the public writable property whose name matches the
    ''' column name, ignoring case. Columns without such a property, and properties without a
    ''' column, are left alone. A value whose type the property cannot take makes SetValue throw
    ''' ArgumentException.
    ''' </summary>
    Public Shared Function DataRowToObject(Of T As {Class, New})(ByVal row As DataRow) As T
        Dim myType As Type = GetType(T)
        Dim obj As T = Activator.CreateInstance(Of T)()

        For Each column As DataColumn In row.Table.Columns
            ' Matching ignores case, so two properties whose names differ only in case make
            ' GetProperty throw AmbiguousMatchException.
            Dim prop As PropertyInfo = myType.GetProperty(column.ColumnName, BindingFlags.Instance Or BindingFlags.[Public] Or BindingFlags.IgnoreCase)
            If prop IsNot Nothing AndAlso prop.CanWrite Then
                Dim value = row(column.ColumnName)
                ' DBNull becomes Nothing, which leaves a reference-type property as Nothing and
                ' sets a value-type property to its default.
                If value Is DBNull.Value Then
                    value = Nothing
                End If
                prop.SetValue(obj, value, Nothing)
            End If
        Next

        Return obj
    End Function
End Class
End Namespace

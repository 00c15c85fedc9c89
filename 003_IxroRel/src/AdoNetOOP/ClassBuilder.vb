' Generates Visual Basic source text from database schema or from names the caller supplies:
' entity classes with fields, properties, XML doc comments and optional LINQ to SQL mapping
' attributes, subs that build DataTables, classes of column-name constants, and shared query
' classes that wrap insert, update, delete and select calls. Connection string, database type and
' table name live in one private QueryBuilder, which also supplies the column metadata and table
' lists the schema-driven generators read, so those settings have to be in place before such a
' generator is called. GetDataType turns each column's database type name into a VB type name for
' the current database type, and SetTab supplies the indentation of every emitted line. Each
' generator returns its whole output as one string, and most return an empty string when the table
' name is blank, no columns come back, or C# is selected; SaveFile then writes such a string to
' disk.
Imports System.Text
Imports System.Windows.Forms
Imports IxroRel.Linq

Namespace AdoNetOOP

''' <summary>
''' An instance keeps its settings between calls, so one builder can produce several outputs for the
''' same table in turn, and changing TableName between calls points every table-bound generator at
''' the new table.
''' </summary>
Public Class ClassBuilder
   ''' <summary>
   ''' Defaults to VB output; the generators that check it emit code only for VBNET.
   ''' </summary>
   Private _language As LanguageType = LanguageType.VBNET
   Private Const PublicClass = "Public Class "
   Private Const EndClass As String = "End Class" & vbCrLf
   Private Const NamespaceString = "Namespace "
   Private Const EndNamespace = "End Namespace" & vbCrLf
   Private Const PublicProperty As String = "Public Property "
   Private Const EndProperty As String = "End Property " & vbCrLf
   Private Const GetString As String = "Get" & vbCrLf
   Private Const AsString As String = " As "
   Private Const ReturnString As String = "Return "
   Private Const SetString As String = "Set (ByVal Value As @var) "
   Private Const AssignVariable As String = "@var = value "
   Private Const EndSet As String = "End Set " & vbCrLf
   Private Const EndGet As String = "End Get " & vbCrLf
   Private Const PrivateString As String = "Private "
   Private Const PublicSharedSub As String = "Public Shared Sub @var (@par) " & vbCrLf
   Private Const PublicSharedFunction As String = "Public Shared Function @var (@par) As @typ" & vbCrLf
   Private Const EndSub As String = "End Sub " & vbCrLf
   Private Const EndFunction As String = "End Function " & vbCrLf
   Private Const SharedClassString = "Query"
   ''' <summary>
   ''' Imports line, followed by a blank line, that starts the shared query classes produced by
   ''' CreateSharedClass and CreateSharedXML.
   ''' </summary>
   Private Const ImportString As String = "Imports PelsanixFreeware.SyntaxBuilder" & vbCrLf & vbCrLf
   Private Const PublicSharedVariable As String = "Public Shared ReadOnly @var As String = " & Chr(34) & "@var" & Chr(34) & vbCrLf
   ''' <summary>
   ''' These lowercase fragments are searched for inside a column's DataTypeName with InStr, so they
   ''' match as substrings: char also matches varchar and nvarchar, date matches datetime, and int
   ''' matches bigint, smallint and tinyint, which is why the longer names are tested before int.
   ''' </summary>
   Private Const bit As String = "bit"
   Private Const charDb As String = "char"
   Private Const dateDb As String = "date"
   Private Const DecimalDb As String = "decimal"
   Private Const Float As String = "float"
   Private Const ImageDb As String = "image"
   Private Const Binarydb As String = "binary"
   Private Const int As String = "int"
   Private Const bigint As String = "bigint"
   Private Const smallint As String = "smallint"
   Private Const tinyint As String = "tinyint"
   Private Const Money As String = "money"
   Private Const Numeric As String = "numeric"
   Private Const text As String = "text"
   Private Const RealDb As String = "real"
   Private Const Doubledb As String = "double"
   Private Const XMLString As String = "''' <summary>" & vbCrLf & _
                                        "''' @var" & vbCrLf & _
                                        "''' </summary>" & vbCrLf & _
                                        "''' <value></value>" & vbCrLf & _
                                        "''' <returns></returns>" & vbCrLf & _
                                        "''' <remarks></remarks>"
#Region "Properties"
   ''' <summary>
   ''' Selecting CSHARPNET makes most generators return an empty string; SaveFile also uses it to
   ''' pick the .cs filter and extension.
   ''' </summary>
   Public Enum LanguageType
      VBNET = 0
      CSHARPNET = 1
   End Enum

   ''' <summary>
   ''' Created with the builder and never replaced; ConnectionString, DatabaseType and TableName
   ''' below read and write this object instead of fields of their own.
   ''' </summary>
   Private _QueryBuilder As New QueryBuilder

   Property Language() As LanguageType
      Get
         Return _language
      End Get
      Set(ByVal value As LanguageType)
         _language = value
      End Set
   End Property

   ''' <summary>
   ''' Stored only on the query builder, which uses it to fetch tables and column metadata.
   ''' </summary>
   Property ConnectionString() As String
      Get
         Return _QueryBuilder.ConnectionString
      End Get
      Set(ByVal value As String)
         _QueryBuilder.ConnectionString = value
      End Set
   End Property

   ''' <summary>
   ''' Public mirror of the query builder's database types. PostgreSQL and Oracle have no
   ''' counterpart in the mapping below.
   ''' </summary>
   Public Enum DatabaseTypes
      SQLServer = 0
      Access = 1
      MySQL = 2
      FoxPro = 3
      Excel = 4
      Firebird = 5
      XML = 6
      PostgreSQL = 7
      Oracle = 8
   End Enum

   Property DatabaseType() As DatabaseTypes
      Get
         ' Translates the query builder's value into this class's enum; any value not listed reads
         ' back as SQLServer.
         Select Case _QueryBuilder.DatabaseType
            Case QueryBuilder.DatabaseTypes.SQLServer
               Return DatabaseTypes.SQLServer
            Case QueryBuilder.DatabaseTypes.Access
               Return DatabaseTypes.Access
            Case QueryBuilder.DatabaseTypes.Firebird
               Return DatabaseTypes.Firebird
            Case QueryBuilder.DatabaseTypes.FoxPro
               Return DatabaseTypes.FoxPro
            Case QueryBuilder.DatabaseTypes.MySQL
               Return DatabaseTypes.MySQL
            Case QueryBuilder.DatabaseTypes.Excel
               Return DatabaseTypes.Excel
            Case QueryBuilder.DatabaseTypes.XML
               Return DatabaseTypes.XML
            Case Else
               Return DatabaseTypes.SQLServer
         End Select

      End Get
      Set(ByVal value As DatabaseTypes)
         ' PostgreSQL, Oracle and any other unlisted value are stored as SQLServer, so setting
         ' Oracle and reading DatabaseType back gives SQLServer, and the SQL Server type mapping
         ' and "dbo." prefix then apply.
         Select Case value
            Case DatabaseTypes.SQLServer
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.SQLServer
            Case DatabaseTypes.Access
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.Access
            Case DatabaseTypes.Firebird
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.Firebird
            Case DatabaseTypes.FoxPro
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.FoxPro
            Case DatabaseTypes.MySQL
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.MySQL
            Case DatabaseTypes.Excel
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.Excel
            Case DatabaseTypes.XML
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.XML
            Case Else
               _QueryBuilder.DatabaseType = QueryBuilder.DatabaseTypes.SQLServer
         End Select
      End Set
   End Property

   ''' <summary>
   ''' A blank or whitespace-only name makes the table-bound generators return an empty string; the
   ''' name is also pasted into generated member names and used for SaveFile's default file name.
   ''' </summary>
   Property TableName() As String
      Get
         Return _QueryBuilder.TableName
      End Get
      Set(ByVal value As String)
         _QueryBuilder.TableName = value
      End Set
   End Property
#End Region

#Region "Functions"

   ''' <summary>
   ''' Branches on the query builder's database type, not on this class's enum. The name comes back
   ''' padded with one space on each side because callers paste it straight after " As ";
   ''' CreateDataTable trims it instead. A value type gets a trailing ? only when SupportNull and
   ''' the column's isNull flag are both True, and String, byte() and Object never do.
   ''' </summary>
   Private Function GetDataType(ByVal Column As ColumnProperties, ByVal SupportNull As Boolean) As String
      Select Case _QueryBuilder.DatabaseType
         Case QueryBuilder.DatabaseTypes.SQLServer
            ' Tests run top to bottom and the first substring hit wins: "nvarchar(50)" is caught
            ' by char and becomes String, "datetime" reaches the date test and becomes Date,
            ' "smallmoney" becomes Decimal through money, and "varbinary" becomes byte() through
            ' binary.
            Dim str = Column.DataTypeName
            If InStr(str, charDb) > 0 Then
               Return " String "
            ElseIf InStr(str, text) > 0 Then
               Return " String "
            ElseIf InStr(str, bit) > 0 Then
               ' And evaluates both operands; a nullable bit column read with SupportNull False
               ' still gives " Boolean ".
               If SupportNull And Column.isNull Then
                  Return " Boolean? "
               Else
                  Return " Boolean "
               End If
            ElseIf InStr(str, dateDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Date? "
               Else
                  Return " Date "
               End If
            ElseIf InStr(str, DecimalDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Numeric) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Money) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Float) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Double? "
               Else
                  Return " Double "
               End If

            ElseIf InStr(str, ImageDb) > 0 Then
               Return " byte() "
            ElseIf InStr(str, Binarydb) > 0 Then
               Return " byte() "
            ElseIf InStr(str, RealDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Single? "
               Else
                  Return " Single "
               End If
            ElseIf InStr(str, bigint) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Long? "
               Else
                  Return " Long "
               End If
            ElseIf InStr(str, smallint) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Short? "
               Else
                  Return " Short "
               End If
            ElseIf InStr(str, tinyint) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Byte? "
               Else
                  Return " Byte "
               End If
            ElseIf InStr(str, int) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Integer? "
               Else
                  Return " Integer "
               End If
            Else
               ' Any name that matches no fragment, such as "uniqueidentifier", is typed as
               ' Object.
               Return " Object "
            End If
         ' Access runs the same substring tests in the same order as SQL Server and maps them to
         ' the same VB types.
         Case QueryBuilder.DatabaseTypes.Access
            Dim str = Column.DataTypeName
            If InStr(str, charDb) > 0 Then
               Return " String "
            ElseIf InStr(str, text) > 0 Then
               Return " String "
            ElseIf InStr(str, bit) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Boolean? "
               Else
                  Return " Boolean "
               End If
            ElseIf InStr(str, dateDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Date? "
               Else
                  Return " Date "
               End If
            ElseIf InStr(str, DecimalDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Numeric) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Money) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Float) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Double? "
               Else
                  Return " Double "
               End If

            ElseIf InStr(str, ImageDb) > 0 Then
               Return " byte() "
            ElseIf InStr(str, Binarydb) > 0 Then
               Return " byte() "
            ElseIf InStr(str, RealDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Single? "
               Else
                  Return " Single "
               End If
            ElseIf InStr(str, bigint) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Long? "
               Else
                  Return " Long "
               End If
            ElseIf InStr(str, smallint) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Short? "
               Else
                  Return " Short "
               End If
            ElseIf InStr(str, tinyint) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Byte? "
               Else
                  Return " Byte "
               End If
            ElseIf InStr(str, int) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Integer? "
               Else
                  Return " Integer "
               End If
            ElseIf InStr(int, str) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Integer? "
               Else
                  Return " Integer "
               End If
            Else
               Return " Object "
            End If

         ' No statements for Firebird, so control leaves the Select and the function returns an
         ' empty string.
         Case QueryBuilder.DatabaseTypes.Firebird

         ' FoxPro metadata already carries .NET type names; stripping "System." turns
         ' "System.Decimal" into " Decimal ", and no ? is ever added here.
         Case QueryBuilder.DatabaseTypes.FoxPro
            Dim str = Column.DataTypeName
            Return " " & str.Replace("System.", "").Trim & " "
         ' MySQL differs from SQL Server in three ways: bit maps to Uint64, any date type maps to
         ' MySqlDateTime with no ? even for nullable columns, and integer types check for an
         ' unsigned marker.
         Case QueryBuilder.DatabaseTypes.MySQL
            Dim str = Column.DataTypeName
            If InStr(str, charDb) > 0 Then
               Return " String "
            ElseIf InStr(str, text) > 0 Then
               Return " String "
            ElseIf InStr(str, bit) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Uint64? "
               Else
                  Return " Uint64 "
               End If
            ElseIf InStr(str, dateDb) > 0 Then
               Return " MySql.Data.Types.MySqlDateTime "
            ElseIf InStr(str, DecimalDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Numeric) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Money) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Decimal? "
               Else
                  Return " Decimal "
               End If
            ElseIf InStr(str, Float) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Double? "
               Else
                  Return " Double "
               End If

            ElseIf InStr(str, ImageDb) > 0 Then
               Return " byte() "
            ElseIf InStr(str, Binarydb) > 0 Then
               Return " byte() "
            ElseIf InStr(str, RealDb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Single? "
               Else
                  Return " Single "
               End If
            ElseIf InStr(str, bigint) > 0 Then
               If SupportNull And Column.isNull Then
                  ' CompareMethod.Text makes this test ignore case, so "bigint(20) UNSIGNED" and
                  ' "bigint(20) unsigned" both give ULong.
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     Return " ULong? "
                  Else
                     Return " Long? "
                  End If

               Else
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     Return " ULong "
                  Else
                     Return " Long "
                  End If
               End If
            ElseIf InStr(str, Doubledb) > 0 Then
               If SupportNull And Column.isNull Then
                  Return " Double? "
               Else
                  Return " Double "
               End If
            ElseIf InStr(str, smallint) > 0 Then
               If SupportNull And Column.isNull Then
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     Return " UShort? "
                  Else
                     Return " Short? "
                  End If

               Else
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     Return " UShort "
                  Else
                     Return " Short "
                  End If
               End If
            ElseIf InStr(str, tinyint) > 0 Then
               ' Unsigned tinyint gives Byte whatever its width. A signed tinyint whose name
               ' contains a 1 anywhere, as in "tinyint(1)", becomes Boolean; "tinyint(4)" becomes
               ' SByte.
               If SupportNull And Column.isNull Then
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     If str.Contains("1") Then
                        Return " Byte? "
                     Else
                        Return " Byte? "
                     End If

                  Else
                     If str.Contains("1") Then
                        Return " Boolean? "
                     Else
                        Return " SByte? "
                     End If
                  End If

               Else
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     If str.Contains("1") Then
                        Return " Byte "
                     Else
                        Return " Byte "
                     End If

                  Else
                     If str.Contains("1") Then
                        Return " Boolean "
                     Else
                        Return " SByte "
                     End If
                  End If
               End If
            ElseIf InStr(str, int) > 0 Then
               ' Reached only after bigint, smallint and tinyint failed, so "int(11) unsigned"
               ' gives UInteger and "int(11)" gives Integer.
               If SupportNull And Column.isNull Then
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     Return " UInteger? "
                  Else
                     Return " Integer? "
                  End If
               Else
                  If InStr(str, "unsigned", CompareMethod.Text) > 0 Then
                     Return " UInteger "
                  Else
                     Return " Integer "
                  End If
               End If
            Else
               ' Names matching none of the fragments, such as "time", fall back to Object.
               Return " Object "
            End If

         ' Excel metadata is treated like FoxPro: the .NET type name minus "System." is used as it
         ' is.
         Case QueryBuilder.DatabaseTypes.Excel
            Dim str = Column.DataTypeName
            Return " " & str.Replace("System.", "").Trim & " "

         Case QueryBuilder.DatabaseTypes.XML

      End Select

      ' Reached for Firebird, XML and every database type without a Case above.
      Return ""
   End Function


   ''' <summary>
   ''' Create Class with position of Column is Sequentially
   ''' </summary>
   ''' <param name="ClassName"></param>
   ''' <param name="dt"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateClassFromDatatable(ByVal ClassName As String, ByVal dt As DataTable) As String
      ' Works purely from the DataTable's column types, with no query builder or connection
      ' involved. Output is the class line, all private fields, a blank line, all properties, then
      ' End Class; a column Id of type System.Int32 gives "Private _Id As Int32" and "Public
      ' Property Id As Int32". Types never get a ? suffix here.
      If _language = LanguageType.VBNET Then
         Dim txt As String = String.Empty 'Attribute
         txt &= PublicClass & ClassName & vbCrLf
         ' Field lines accumulate separately from the property text so that every field is printed
         ' before the first property.
         Dim var As String = String.Empty 'Variable
         Dim propertyCode As New StringBuilder ' Property
         Dim DataType As String = ""
         Dim ColumnName As String = ""

         For i As Integer = 0 To dt.Columns.Count - 1
            Dim Column As DataColumn = dt.Columns(i)
            ' The runtime type's full name minus "System." serves as the VB type, so System.String
            ' becomes String and System.DateTime becomes DateTime.
            DataType = dt.Columns(i).DataType.ToString.Replace("System.", "")
            ColumnName = "_" & Column.ColumnName
            var &= SetTab(1) & PrivateString & ColumnName & AsString & DataType & vbCrLf 'Variable

            ' Property 
            propertyCode.Append(SetTab(1) & PublicProperty & Column.ColumnName & AsString & DataType & vbCrLf) 'Setter 

            ' Each property is written as Get, Return of the backing field, End Get, Set,
            ' assignment to the field, End Set and End Property, indented one, two and three tabs
            ' by nesting depth.
            propertyCode.Append(SetTab(2) & GetString) ' getter

            propertyCode.Append(SetTab(3) & ReturnString & ColumnName & vbCrLf) 'getter

            propertyCode.Append(SetTab(2) & EndGet) 'getter

            propertyCode.Append(SetTab(2) & SetString.Replace("@var", DataType) & vbCrLf) 'setter

            propertyCode.Append(SetTab(3) & AssignVariable.Replace("@var", ColumnName) & vbCrLf) 'setter

            propertyCode.Append(SetTab(2) & EndSet) 'setter

            ' EndProperty already ends in a line break, so the extra one leaves a blank line
            ' between properties.
            propertyCode.Append(SetTab(1) & EndProperty & vbCrLf)
         Next

         txt &= var & vbCrLf & propertyCode.ToString
         txt &= EndClass
         Return txt

      ElseIf _language = LanguageType.CSHARPNET Then
         ' No C# text is produced; the caller receives an empty string.
         Return ""
      End If
   End Function

   ''' <summary>
   ''' Create Class without database connection
   ''' </summary>
   ''' <param name="ClassName"></param>
   ''' <param name="PropertyName"></param>
   ''' <param name="DataTypeName"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateCustomClass(ByVal ClassName As String, ByVal PropertyName() As String, ByVal DataTypeName() As String) As String
      ' The two arrays are paired by index, so they must be the same length; a length mismatch
      ' skips to the final empty return, and two empty arrays return an empty string as well.
      If PropertyName.Length = DataTypeName.Length Then
         Dim txt As String = String.Empty 'Attribute
         If PropertyName.Length > 0 And DataTypeName.Length > 0 Then
            If _language = LanguageType.VBNET Then
               txt &= PublicClass & ClassName & vbCrLf
               Dim var As String = String.Empty 'Variable
               Dim propertyCode As New StringBuilder ' Property
               Dim DataType As String = ""
               Dim ColumnName As String = ""

               For i As Integer = 0 To PropertyName.Length - 1
                  DataType = DataTypeName(i)
                  ColumnName = "_" & PropertyName(i)
                  ' The type text is used verbatim, so callers can pass any VB type expression,
                  ' such as "Integer?" or "List(Of String)"; for PropertyName {"Id","Name"} and
                  ' DataTypeName {"Integer","String"} the fields become _Id As Integer and _Name
                  ' As String.
                  var &= SetTab(1) & PrivateString & ColumnName & AsString & DataTypeName(i) & vbCrLf 'Variable

                  ' Property 
                  propertyCode.Append(SetTab(1) & PublicProperty & PropertyName(i) & AsString & DataTypeName(i) & vbCrLf) 'Setter 

                  propertyCode.Append(SetTab(2) & GetString) ' getter

                  propertyCode.Append(SetTab(3) & ReturnString & ColumnName & vbCrLf) 'getter

                  propertyCode.Append(SetTab(2) & EndGet) 'getter

                  propertyCode.Append(SetTab(2) & SetString.Replace("@var", DataTypeName(i)) & vbCrLf) 'setter

                  propertyCode.Append(SetTab(3) & AssignVariable.Replace("@var", ColumnName) & vbCrLf) 'setter

                  propertyCode.Append(SetTab(2) & EndSet) 'setter

                  propertyCode.Append(SetTab(1) & EndProperty & vbCrLf)
               Next

               txt &= var & vbCrLf & propertyCode.ToString
               txt &= EndClass
               Return txt

            ElseIf _language = LanguageType.CSHARPNET Then
               Return ""
            End If
         Else
            Return ""
         End If
      End If
      Return ""
   End Function

   ''' <summary>
   ''' Create Custom DataTable
   ''' </summary>
   ''' <param name="TableName"></param>
   ''' <param name="ColumnName"></param>
   ''' <param name="DataTypeName"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateCustomDataTable(ByVal TableName As String, ByVal ColumnName() As String, ByVal DataTypeName() As String) As String
      ' Emits a Sub that builds an in-memory DataTable named after TableName, with one Add call
      ' per column. No query builder state is read, only the arguments and the language.
      Dim sb As New StringBuilder
      If _language = LanguageType.VBNET Then
         ' The generated Sub's name is "Create" followed by TableName.
         sb.Append("Public Sub Create" & TableName & "()" & vbCrLf) ' Function 
         sb.Append(SetTab(1) & "Dim " & TableName & "Table as New DataTable" & vbCrLf & vbCrLf)
         sb.Append(SetTab(1) & TableName & "Table.TableName =" & Chr(34) & TableName & Chr(34) & vbCrLf & vbCrLf)

         For i As Integer = 0 To ColumnName.Length - 1
            ' The column name is pasted unquoted, so ColumnName(0) = "Id" with TableName
            ' "Customer" yields CustomerTable.Columns.Add(New DataColumn(Id, GetType(Integer))),
            ' where Id is an identifier in the generated code; a literal column name has to arrive
            ' already wrapped in quotes. DataTypeName needs at least as many entries as
            ' ColumnName, otherwise indexing it throws.
            sb.Append(SetTab(1) & TableName & "Table.Columns.Add(New DataColumn(" & ColumnName(i) & ", GetType(" & DataTypeName(i) & ")))" & vbCrLf)
         Next

         sb.Append("End Sub")
         Return sb.ToString()

      ElseIf _language = LanguageType.CSHARPNET Then

         ' For C# nothing has been appended yet, so the returned text is empty.
         Return sb.ToString()
      End If
      Return sb.ToString()
   End Function

   ''' <summary>
   ''' Create Vb Function of Datatable
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateDataTable() As String
      ' Checked first so that no metadata is fetched when no table has been chosen.
      If _QueryBuilder.TableName.Trim = "" Then Return ""
      Dim sb As New StringBuilder
      Dim cps() = _QueryBuilder.GetColumnsProperties()

      If cps.Length > 0 Then

         If _language = LanguageType.VBNET Then
            sb.Append("Public Sub Create" & _QueryBuilder.TableName & "()" & vbCrLf) ' Function 
            sb.Append(SetTab(1) & "Dim " & _QueryBuilder.TableName & "Table as New DataTable" & vbCrLf)
            sb.Append(SetTab(1) & _QueryBuilder.TableName & "Table.TableName =" & Chr(34) & _QueryBuilder.TableName & Chr(34) & vbCrLf & vbCrLf)

            For i As Integer = 0 To cps.Length - 1
               ' GetDataType is called with SupportNull False and trimmed, because GetType needs a
               ' bare type name: an int column gives GetType(Integer), never GetType(Integer?). As
               ' in CreateCustomDataTable, the column name is emitted without quotes.
               sb.Append(SetTab(1) & TableName & "Table.Columns.Add(New DataColumn(" & cps(i).ColumnName & ", GetType(" & GetDataType(cps(i), False).Trim & ")))" & vbCrLf)
            Next
            'Free Variable
            cps = Nothing
            ' The emitted Sub ends without a trailing line break.
            sb.Append("End Sub")
            Return sb.ToString()

         ElseIf _language = LanguageType.CSHARPNET Then
            Return ""
         End If

      Else
         Return ""
      End If
      Return ""
   End Function

   ''' <summary>
   ''' Create Class
   ''' </summary>
   ''' <param name="AutoCreateAttribute"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateClass(Optional ByVal AutoCreateAttribute As Boolean = True) As String
      ' Builds an entity class for the current table with LINQ to SQL mapping, one backing field
      ' and one full property per column, each property preceded by a doc comment and, when
      ' AutoCreateAttribute is True, a Column attribute.
      If _QueryBuilder.TableName.Trim = "" Then Return ""
      Dim txt As String = String.Empty 'Attribute
      Dim cps() = _QueryBuilder.GetColumnsProperties()
      If cps.Length > 0 Then

         If _language = LanguageType.VBNET Then
            ' Brings the Table and Column attribute types into scope for the generated file, and
            ' is written even when no attributes are requested.
            txt &= "Imports System.Data.Linq.Mapping" & vbCrLf & vbCrLf
            If AutoCreateAttribute Then
               ' Only SQL Server gets the "dbo." schema prefix; because DatabaseType reads
               ' unmapped values back as SQLServer, those also get the prefix.
               If Me.DatabaseType = DatabaseTypes.SQLServer Then
                  ' The trailing " _" is a line continuation, so the attribute binds to the class
                  ' declaration on the next line.
                  txt &= ("<Table(Name:=" & Chr(34) & "dbo." & cps(0).TableName & Chr(34) & ")>  _" & vbCrLf)
               Else
                  txt &= ("<Table(Name:=" & Chr(34) & cps(0).TableName & Chr(34) & ")>  _" & vbCrLf)
               End If
            End If
            ' The class is named after the first column's TableName; the Length check above
            ' guarantees that element exists.
            txt &= SetTab(0) & PublicClass & cps(0).TableName & vbCrLf
            Dim var As String = String.Empty 'Variable
            Dim propertyCode As New StringBuilder ' Property

            Dim DataType As String = ""
            Dim ColumnName As String = ""
            For i As Integer = 0 To cps.Length - 1
               ' SupportNull True, so nullable value columns get types such as "Integer?" for both
               ' field and property.
               DataType = GetDataType(cps(i), True)
               ColumnName = "_" & cps(i).ColumnName

               var &= SetTab(1) & PrivateString & ColumnName & AsString & DataType & vbCrLf 'Variable

               '################################### XML ##########################################################################################
               Dim XML As String = XMLString.Replace(vbCrLf, vbCrLf & SetTab(1))
               ' For a column with no remarks, type "int", length 4, primary key and no nulls,
               ' @var becomes "Data Type = int. Length = 4. Primary Key = YES.  Allow NULL = NO.
               ' ", with two spaces before Allow because the YES text already ends in one.
               XML = XML.Replace("@var", _
                           IIf(cps(i).Remarks.Trim = "", "", cps(i).Remarks.Trim & ". ") & _
                           "Data Type = " & cps(i).DataTypeName & _
                           ". Length = " & cps(i).DataTypeLength.ToString & _
                           ". Primary Key = " & IIf(cps(i).isPrimaryKey, "YES. ", "NO. ") & " Allow NULL = " & IIf(cps(i).isNull, "YES. ", "NO. "))
               ' This leading tab indents the first doc line; the Replace above already indented
               ' the others.
               propertyCode.Append(SetTab(1) & XML & vbCrLf)

               '################################### XML ##########################################################################################

               If AutoCreateAttribute Then
                  ' The DbType text is built in pieces: Storage and the opening of DbType here,
                  ' the type with any size in the branches below, and the closing quote together
                  ' with the nullability flags after them.
                  Dim Attribute As String = "<Column(Storage:=" & Chr(34)
                  ' A char type without its own size gets the precision appended, so "nvarchar"
                  ' with precision 50 becomes "nvarchar(50)"; a name that already holds a
                  ' parenthesis, such as "nvarchar(max)", is used as it is.
                  If InStr(cps(i).DataTypeName, charDb) > 0 Then
                     If cps(i).DataTypeName.Contains("(") Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     Else
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & ")"
                     End If
                  ElseIf InStr(cps(i).DataTypeName, Binarydb) > 0 Then
                     ' Binary types always get the precision appended in parentheses.
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & ")"
                  ElseIf InStr(cps(i).DataTypeName, DecimalDb) > 0 Then
                     If cps(i).DataTypeName.Contains("(") Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     Else
                        ' Decimal without its own size gets precision and scale, so precision 18
                        ' and scale 2 give "decimal(18,2)". This reads Scale.Value, so Scale has
                        ' to hold a value for such columns.
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & "," & cps(i).Scale.Value & ")"
                     End If

                  ElseIf InStr(cps(i).DataTypeName, Numeric) > 0 Then
                     If cps(i).DataTypeName.Contains("(") Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     Else
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & "," & cps(i).Scale.Value & ")"
                     End If
                  ElseIf InStr(cps(i).DataTypeName, "identity") > 0 Then
                     ' A type name that already says identity is written unchanged.
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName

                  Else
                     ' Otherwise the IsIdentity flag adds the marker, so an identity int column
                     ' gets DbType "int identity".
                     If cps(i).IsIdentity Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & " identity"
                     Else
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     End If
                  End If

                  ' The primary-key flag wins over isNull. Each branch supplies the closing quote
                  ' of DbType, so a primary identity int column Id ends as <Column(Storage:="Id",
                  ' DbType:="int identity NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _.
                  If cps(i).isPrimaryKey Then
                     Attribute &= " NOT NULL" & Chr(34) & ", CanBeNull:=false, IsPrimaryKey:=true"
                  ElseIf Not cps(i).isNull Then
                     Attribute &= " NOT NULL" & Chr(34) & ", CanBeNull:=false"
                  Else
                     Attribute &= Chr(34)
                  End If


                  ' Closes the attribute and adds a line continuation so it binds to the property
                  ' declaration that follows.
                  Attribute &= ")>  _"
                  propertyCode.Append(SetTab(1) & Attribute & vbCrLf)
               End If

               ' Property 
               propertyCode.Append(SetTab(1) & PublicProperty & cps(i).ColumnName & AsString & DataType & vbCrLf) 'Setter 

               ' Same property body as CreateClassFromDatatable, but the type comes from
               ' GetDataType, so a nullable int column gives a field and property typed
               ' "Integer?".
               propertyCode.Append(SetTab(2) & GetString) ' getter

               propertyCode.Append(SetTab(3) & ReturnString & ColumnName & vbCrLf) 'getter

               propertyCode.Append(SetTab(2) & EndGet) 'getter

               propertyCode.Append(SetTab(2) & SetString.Replace("@var", DataType) & vbCrLf) 'setter

               propertyCode.Append(SetTab(3) & AssignVariable.Replace("@var", ColumnName) & vbCrLf) 'setter

               propertyCode.Append(SetTab(2) & EndSet) 'setter

               propertyCode.Append(SetTab(1) & EndProperty & vbCrLf)
            Next
            'Free Variable
            cps = Nothing
            ' All fields come first, then a blank line, then the doc comments, attributes and
            ' properties in column order.
            txt = txt & var & vbCrLf & propertyCode.ToString
            txt = txt & SetTab(0) & EndClass

            Return txt

         ElseIf _language = LanguageType.CSHARPNET Then
            Return ""
         End If

      Else
         Return ""
      End If
      Return ""
   End Function

   ''' <summary>
   ''' Create Class
   ''' </summary>
   ''' <param name="AutoCreateAttribute"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateClassFromDatatTable(ByVal DataTable As DataTable, Optional ByVal AutoCreateAttribute As Boolean = True) As String
      ' Produces the same text as CreateClass for the query builder's current table, except that
      ' the Table attribute always gets the "dbo." prefix whatever the database type.
      If _QueryBuilder.TableName.Trim = "" Then Return ""
      Dim txt As String = String.Empty 'Attribute
      Dim cps() = _QueryBuilder.GetColumnsProperties()
      If cps.Length > 0 Then

         If _language = LanguageType.VBNET Then
            txt &= "Imports System.Data.Linq.Mapping" & vbCrLf & vbCrLf
            If AutoCreateAttribute Then
               txt &= ("<Table(Name:=" & Chr(34) & "dbo." & cps(0).TableName & Chr(34) & ")>  _" & vbCrLf)
            End If
            txt &= SetTab(0) & PublicClass & cps(0).TableName & vbCrLf
            Dim var As String = String.Empty 'Variable
            Dim propertyCode As New StringBuilder ' Property

            Dim DataType As String = ""
            Dim ColumnName As String = ""
            For i As Integer = 0 To cps.Length - 1
               DataType = GetDataType(cps(i), True)
               ColumnName = "_" & cps(i).ColumnName

               var &= SetTab(1) & PrivateString & ColumnName & AsString & DataType & vbCrLf 'Variable

               '################################### XML ##########################################################################################
               Dim XML As String = XMLString.Replace(vbCrLf, vbCrLf & SetTab(1))
               XML = XML.Replace("@var", _
                           IIf(cps(i).Remarks.Trim = "", "", cps(i).Remarks.Trim & ". ") & _
                           "Data Type = " & cps(i).DataTypeName & _
                           ". Length = " & cps(i).DataTypeLength.ToString & _
                           ". Primary Key = " & IIf(cps(i).isPrimaryKey, "YES. ", "NO. ") & " Allow NULL = " & IIf(cps(i).isNull, "YES. ", "NO. "))
               propertyCode.Append(SetTab(1) & XML & vbCrLf)

               '################################### XML ##########################################################################################

               If AutoCreateAttribute Then
                  Dim Attribute As String = "<Column(Storage:=" & Chr(34)
                  ' The DbType rules that follow match CreateClass: a size is added only when the
                  ' type name lacks one, and the identity marker comes from the name or the
                  ' IsIdentity flag.
                  If InStr(cps(i).DataTypeName, charDb) > 0 Then
                     If cps(i).DataTypeName.Contains("(") Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     Else
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & ")"
                     End If
                  ElseIf InStr(cps(i).DataTypeName, Binarydb) > 0 Then
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & ")"
                  ElseIf InStr(cps(i).DataTypeName, DecimalDb) > 0 Then
                     If cps(i).DataTypeName.Contains("(") Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     Else
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & "," & cps(i).Scale.Value & ")"
                     End If

                  ElseIf InStr(cps(i).DataTypeName, Numeric) > 0 Then
                     If cps(i).DataTypeName.Contains("(") Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     Else
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & "," & cps(i).Scale.Value & ")"
                     End If
                  ElseIf InStr(cps(i).DataTypeName, "identity") > 0 Then
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName

                  Else
                     If cps(i).IsIdentity Then
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & " identity"
                     Else
                        Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                     End If
                  End If

                  If cps(i).isPrimaryKey Then
                     Attribute &= " NOT NULL" & Chr(34) & ", CanBeNull:=false, IsPrimaryKey:=true"
                  ElseIf Not cps(i).isNull Then
                     Attribute &= " NOT NULL" & Chr(34) & ", CanBeNull:=false"
                  Else
                     Attribute &= Chr(34)
                  End If


                  Attribute &= ")>  _"
                  propertyCode.Append(SetTab(1) & Attribute & vbCrLf)
               End If

               ' Property 
               propertyCode.Append(SetTab(1) & PublicProperty & cps(i).ColumnName & AsString & DataType & vbCrLf) 'Setter 

               propertyCode.Append(SetTab(2) & GetString) ' getter

               propertyCode.Append(SetTab(3) & ReturnString & ColumnName & vbCrLf) 'getter

               propertyCode.Append(SetTab(2) & EndGet) 'getter

               propertyCode.Append(SetTab(2) & SetString.Replace("@var", DataType) & vbCrLf) 'setter

               propertyCode.Append(SetTab(3) & AssignVariable.Replace("@var", ColumnName) & vbCrLf) 'setter

               propertyCode.Append(SetTab(2) & EndSet) 'setter

               propertyCode.Append(SetTab(1) & EndProperty & vbCrLf)
            Next
            'Free Variable
            cps = Nothing
            txt = txt & var & vbCrLf & propertyCode.ToString
            txt = txt & SetTab(0) & EndClass

            Return txt

         ElseIf _language = LanguageType.CSHARPNET Then
            Return ""
         End If

      Else
         Return ""
      End If
      Return ""
   End Function

   ''' <summary>
   ''' Create Class
   ''' </summary>
   ''' <param name="AutoCreateAttribute"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateClassWithoutPrivate(Optional ByVal AutoCreateAttribute As Boolean = True) As String
      ' Emits auto-implemented properties, one line each, with no backing fields and no Get or Set
      ' bodies. Doc comments and Column attributes are produced as in CreateClass, except that the
      ' size is appended for char, binary, decimal and numeric types without first looking for a
      ' parenthesis, and no identity marker is added.
      If _QueryBuilder.TableName.Trim = "" Then Return ""
      Dim txt As String = String.Empty 'Attribute
      Dim cps() = _QueryBuilder.GetColumnsProperties()
      If cps.Length > 0 Then

         If _language = LanguageType.VBNET Then
            txt &= "Imports System.Data.Linq.Mapping" & vbCrLf & vbCrLf
            If AutoCreateAttribute Then
               txt &= ("<Table(Name:=" & Chr(34) & "dbo." & cps(0).TableName & Chr(34) & ")>  _" & vbCrLf)
            End If
            txt &= SetTab(0) & PublicClass & cps(0).TableName & vbCrLf
            Dim propertyCode As New StringBuilder ' Property

            Dim DataType As String = ""
            Dim ColumnName As String = ""
            For i As Integer = 0 To cps.Length - 1
               DataType = GetDataType(cps(i), True)
               ColumnName = "_" & cps(i).ColumnName

               '###### XML ##########################################################################################
               Dim XML As String = XMLString.Replace(vbCrLf, vbCrLf & SetTab(1))
               XML = XML.Replace("@var", _
                           IIf(cps(i).Remarks.Trim = "", "", cps(i).Remarks.Trim & ". ") & _
                           "Data Type = " & cps(i).DataTypeName & _
                           ". Length = " & cps(i).DataTypeLength.ToString & _
                           ". Primary Key = " & IIf(cps(i).isPrimaryKey, "YES. ", "NO. ") & " Allow NULL = " & IIf(cps(i).isNull, "YES. ", "NO. "))
               propertyCode.Append(SetTab(1) & XML & vbCrLf)



               If AutoCreateAttribute Then
                  Dim Attribute As String = "<Column(Storage:=" & Chr(34)
                  If InStr(cps(i).DataTypeName, charDb) > 0 Then
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & ")"
                  ElseIf InStr(cps(i).DataTypeName, Binarydb) > 0 Then
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & ")"
                  ElseIf InStr(cps(i).DataTypeName, DecimalDb) > 0 Then
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & "," & cps(i).Scale.Value & ")"
                  ElseIf InStr(cps(i).DataTypeName, Numeric) > 0 Then
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName & "(" & cps(i).DataTypePrecision.ToString & "," & cps(i).Scale.Value & ")"
                  Else
                     Attribute &= cps(i).ColumnName & Chr(34) & ", DbType:=" & Chr(34) & cps(i).DataTypeName
                  End If

                  If cps(i).isPrimaryKey Then
                     Attribute &= " NOT NULL" & Chr(34) & ", CanBeNull:=false, IsPrimaryKey:=true"
                  ElseIf Not cps(i).isNull Then
                     Attribute &= " NOT NULL" & Chr(34) & ", CanBeNull:=false"
                  Else
                     Attribute &= Chr(34)
                  End If


                  Attribute &= ")>  _"
                  propertyCode.Append(SetTab(1) & Attribute & vbCrLf)
               End If

               ' Property 
               propertyCode.Append(SetTab(1) & PublicProperty & cps(i).ColumnName & AsString & DataType & vbCrLf) 'Setter
               ' With attributes on, a blank line follows each property so every
               ' doc-attribute-property group stands apart.
               If AutoCreateAttribute Then propertyCode.Append(vbCrLf)

            Next
            'Free Variable
            cps = Nothing
            ' There is no field block, so the properties follow the class line directly.
            txt &= propertyCode.ToString
            txt = txt & SetTab(0) & EndClass

            Return txt

         ElseIf _language = LanguageType.CSHARPNET Then
            Return ""
         End If

      Else
         Return ""
      End If
      Return ""
   End Function

   ''' <summary>
   ''' Create Simple Qery
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateSQLClass() As String
      ' Ignores Language and TableName and walks every table the query builder reports. The
      ' generated Query class leans on LinQQueryBuilder, LinqDataSet and LinQTransactionObject
      ' from the imported namespace, and on one entity class per table named exactly like the
      ' table.
      Dim AppendText As String = String.Empty
      AppendText = "Imports IxroRel.Linq" & vbCrLf & vbCrLf
      AppendText &= ("Public Class Query" & vbCrLf & vbCrLf)
      ' This local template hides the class-level constant of the same name; for a table Customer
      ' it yields Public Shared ReadOnly CustomerTableName As String =
      ' LinQQueryBuilder.GetTableName(GetType(Customer)).
      Dim PublicSharedVariable As String = "Public Shared ReadOnly @var As String = LinQQueryBuilder.GetTableName(GetType(@cls))"

      For Each table As String In _QueryBuilder.GetAllTables
         AppendText &= SetTab(1) & (PublicSharedVariable.Replace("@var", table & "TableName").Replace("@cls", table) & vbCrLf)
      Next
      AppendText &= vbCrLf

      ' A single shared queue in the generated class collects pending operations from every caller
      ' until ExecuteTransaction or Clear is called.
      AppendText &= SetTab(1) & ("Private Shared _Queue As Queue(Of LinQTransactionObject) = New Queue(Of LinQTransactionObject)" & vbCrLf & vbCrLf)

      ' Each generated shared property passes straight through to the matching shared member of
      ' LinQQueryBuilder or LinqDataSet, so the generated class keeps no connection settings of
      ' its own.
      AppendText &= (SetTab(1) & "Public Shared Property ConnectionString As String" & vbCrLf & _
                  SetTab(2) & GetString & _
                  SetTab(3) & "Return LinQQueryBuilder.ConnectionString" & vbCrLf & _
                  SetTab(2) & EndGet & _
                  SetTab(2) & SetString.Replace("@var", "String") & vbCrLf & _
                  SetTab(3) & "LinQQueryBuilder.ConnectionString =  Value " & vbCrLf & _
                  SetTab(2) & EndSet & _
                  SetTab(1) & EndProperty & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Property DatasetPath As String" & vbCrLf & _
               SetTab(2) & GetString & _
               SetTab(3) & "Return LinQQueryBuilder.DatasetPath" & vbCrLf & _
               SetTab(2) & EndGet & _
               SetTab(2) & SetString.Replace("@var", "String") & vbCrLf & _
               SetTab(3) & "LinQQueryBuilder.DatasetPath =  Value " & vbCrLf & _
               SetTab(2) & EndSet & _
               SetTab(1) & EndProperty & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Property Dataset As Dataset" & vbCrLf & _
             SetTab(2) & GetString & _
             SetTab(3) & "Return LinqDataSet.Dataset" & vbCrLf & _
             SetTab(2) & EndGet & _
             SetTab(2) & SetString.Replace("@var", "Dataset") & vbCrLf & _
             SetTab(3) & "LinqDataSet.Dataset =  Value " & vbCrLf & _
             SetTab(2) & EndSet & _
             SetTab(1) & EndProperty & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Property DatabaseType As LinqQueryBuilder.DatabaseTypes" & vbCrLf & _
             SetTab(2) & GetString & _
             SetTab(3) & "Return LinqQueryBuilder.DatabaseType" & vbCrLf & _
             SetTab(2) & EndGet & _
             SetTab(2) & SetString.Replace("@var", "LinqQueryBuilder.DatabaseTypes") & vbCrLf & _
             SetTab(3) & "LinqQueryBuilder.DatabaseType =  Value " & vbCrLf & _
             SetTab(2) & EndSet & _
             SetTab(1) & EndProperty & vbCrLf)

      ' The Add methods only wrap the object and enqueue it; nothing reaches the database until
      ' ExecuteTransaction hands the queue over.
      AppendText &= (SetTab(1) & "Public Shared Sub AddInsertTransactionObject(ByVal Obj As Object)" & vbCrLf & _
          SetTab(2) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
          SetTab(2) & "transObj.Instance = Obj" & vbCrLf & _
          SetTab(2) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Insert" & vbCrLf & _
          SetTab(2) & "_Queue.Enqueue(transObj)" & vbCrLf & _
          SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      ' The two-object form records the old object as EditedObject and the new one as Instance.
      AppendText &= (SetTab(1) & "Public Shared Sub AddUpdateTransactionObject(ByVal OldObj As Object, ByVal NewObj As Object)" & vbCrLf & _
       SetTab(2) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
       SetTab(2) & "transObj.Instance = NewObj" & vbCrLf & _
       SetTab(2) & " transObj.EditedObject = OldObj" & vbCrLf & _
       SetTab(2) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Update" & vbCrLf & _
       SetTab(2) & "_Queue.Enqueue(transObj)" & vbCrLf & _
       SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      ' The one-object update stores the same object as both Instance and EditedObject.
      AppendText &= (SetTab(1) & "Public Shared Sub AddUpdateTransactionObject(ByVal NewObj As Object)" & vbCrLf & _
       SetTab(2) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
       SetTab(2) & "transObj.Instance = NewObj" & vbCrLf & _
       SetTab(2) & " transObj.EditedObject = NewObj" & vbCrLf & _
       SetTab(2) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Update" & vbCrLf & _
       SetTab(2) & "_Queue.Enqueue(transObj)" & vbCrLf & _
       SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Sub AddDeleteTransactionObject(ByVal Obj As Object)" & vbCrLf & _
        SetTab(2) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
        SetTab(2) & "transObj.Instance = Obj" & vbCrLf & _
        SetTab(2) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Delete" & vbCrLf & _
        SetTab(2) & "_Queue.Enqueue(transObj)" & vbCrLf & _
        SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      ' The range form loops over the array and enqueues one Insert object per element, in array
      ' order.
      AppendText &= (SetTab(1) & "Public Shared Sub AddRangeInsertTransactionObject(ByVal Obj() As Object)" & vbCrLf & _
        SetTab(2) & "For i As Integer = 0 To Obj.Count - 1" & vbCrLf & _
        SetTab(3) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
        SetTab(3) & "transObj.Instance =  Obj(i)" & vbCrLf & _
        SetTab(3) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Insert" & vbCrLf & _
        SetTab(3) & "_Queue.Enqueue(transObj)" & vbCrLf & _
        SetTab(2) & "Next" & vbCrLf & _
        SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      ' The generated range update rejects arrays of different length and empty arrays with an
      ' exception, then pairs OldObj(i) with NewObj(i) by index.
      AppendText &= (SetTab(1) & "Public Shared Sub AddRangeUpdateTransactionObject(ByVal OldObj() As Object, ByVal NewObj() As Object)" & vbCrLf & _
        SetTab(2) & "If OldObj.Count <> NewObj.Count Then" & vbCrLf & _
        SetTab(3) & "Throw New Exception(" & Chr(34) & "Total Of Old Object and New Object is difference" & Chr(34) & ")" & vbCrLf & _
        SetTab(2) & "ElseIf OldObj.Count = 0 Then" & vbCrLf & _
        SetTab(3) & "Throw New Exception(" & Chr(34) & "Total Of Old Object is empty" & Chr(34) & ")" & vbCrLf & _
        SetTab(2) & "ElseIf NewObj.Count = 0 Then" & vbCrLf & _
        SetTab(3) & " Throw New Exception(" & Chr(34) & "Total Of New Object is empty" & Chr(34) & ")" & vbCrLf & _
        SetTab(2) & "End If" & vbCrLf & vbCrLf & _
        SetTab(2) & "For i As Integer = 0 To OldObj.Count - 1" & vbCrLf & _
        SetTab(3) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
        SetTab(3) & "transObj.Instance = NewObj(i)" & vbCrLf & _
        SetTab(3) & "transObj.EditedObject = OldObj(i)" & vbCrLf & _
        SetTab(3) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Update" & vbCrLf & _
        SetTab(3) & "_Queue.Enqueue(transObj)" & vbCrLf & _
        SetTab(2) & "Next" & vbCrLf & _
        SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Sub AddRangeUpdateTransactionObject(ByVal NewObj() As Object)" & vbCrLf & _
         SetTab(2) & "For i As Integer = 0 To NewObj.Count - 1" & vbCrLf & _
         SetTab(3) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
         SetTab(3) & "transObj.Instance = NewObj(i)" & vbCrLf & _
         SetTab(3) & "transObj.EditedObject = NewObj(i)" & vbCrLf & _
         SetTab(3) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Update" & vbCrLf & _
         SetTab(3) & "_Queue.Enqueue(transObj)" & vbCrLf & _
         SetTab(2) & "Next" & vbCrLf & _
         SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Sub AddRangeDeleteTransactionObject(ByVal Obj() As Object)" & vbCrLf & _
         SetTab(2) & "For i As Integer = 0 To Obj.Count - 1" & vbCrLf & _
         SetTab(3) & "Dim transObj As New LinQTransactionObject" & vbCrLf & _
         SetTab(3) & "transObj.Instance =  Obj(i)" & vbCrLf & _
         SetTab(3) & "transObj.QueryType = LinQTransactionObject.QueryTypes.Delete" & vbCrLf & _
         SetTab(3) & "_Queue.Enqueue(transObj)" & vbCrLf & _
         SetTab(2) & "Next" & vbCrLf & _
         SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      ' Insert, Update and Delete run immediately rather than through the queue, and return True
      ' only when the reported count is greater than zero.
      AppendText &= (SetTab(1) & "Public Shared Function Insert(ByVal obj As Object) As Boolean" & vbCrLf & _
             SetTab(2) & "If LinQQueryBuilder.Insert(obj) > 0 Then" & vbCrLf & _
             SetTab(3) & "Return True" & vbCrLf & _
             SetTab(2) & "Else" & vbCrLf & _
             SetTab(3) & "Return False" & vbCrLf & _
             SetTab(2) & "End If" & _
             SetTab(1) & vbCrLf & "End Function " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Function Update(ByVal OldObj As Object, ByVal NewObject As Object) As Boolean" & vbCrLf & _
             SetTab(2) & "If LinQQueryBuilder.Update(OldObj, NewObject) > 0 Then" & vbCrLf & _
             SetTab(3) & "Return True" & vbCrLf & _
             SetTab(2) & "Else" & vbCrLf & _
             SetTab(3) & "Return False" & vbCrLf & _
             SetTab(2) & "End If" & vbCrLf & _
             SetTab(1) & "End Function " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Function Update(ByVal NewObject As Object) As Boolean" & vbCrLf & _
             SetTab(2) & "If LinQQueryBuilder.Update(NewObject) > 0 Then" & vbCrLf & _
             SetTab(3) & "Return True" & vbCrLf & _
             SetTab(2) & "Else" & vbCrLf & _
             SetTab(3) & "Return False" & vbCrLf & _
             SetTab(2) & "End If" & vbCrLf & _
             SetTab(1) & "End Function " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Function Delete(ByVal obj As Object) As Boolean" & vbCrLf & _
             SetTab(2) & "If LinQQueryBuilder.Delete(obj) > 0 Then" & vbCrLf & _
             SetTab(3) & "Return True" & vbCrLf & _
             SetTab(2) & "Else" & vbCrLf & _
             SetTab(3) & "Return False" & vbCrLf & _
             SetTab(2) & "End If" & vbCrLf & _
             SetTab(1) & "End Function " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared ReadOnly Property LastQuery() As String" & vbCrLf & _
             SetTab(2) & GetString & _
             SetTab(3) & "Return LinQQueryBuilder.LastQuery()" & vbCrLf & _
             SetTab(2) & EndGet & _
             SetTab(1) & EndProperty & vbCrLf)

      ' Exposes the queue itself, so callers can inspect or change pending operations before
      ' running them.
      AppendText &= (SetTab(1) & "Public Shared ReadOnly Property QueueObject() As Queue(Of LinQTransactionObject)" & vbCrLf & _
             SetTab(2) & GetString & _
             SetTab(3) & "Return _Queue" & vbCrLf & _
             SetTab(2) & EndGet & _
             SetTab(1) & EndProperty & vbCrLf)

      ' ExecuteTransaction hands the whole queue to LinQQueryBuilder.Transaction and returns its
      ' integer result; Clear discards pending operations without running them.
      AppendText &= (SetTab(1) & "Public Shared Function ExecuteTransaction() As Integer" & vbCrLf & _
             SetTab(2) & "Return LinQQueryBuilder.Transaction(_Queue)" & vbCrLf & _
             SetTab(1) & "End Function " & vbCrLf & vbCrLf)

      AppendText &= (SetTab(1) & "Public Shared Sub Clear()" & vbCrLf & _
             SetTab(2) & "_Queue.Clear()" & vbCrLf & _
             SetTab(1) & "End Sub " & vbCrLf & vbCrLf)

      ' Backup is passed straight to LinQQueryBuilder.Backup with the database name and path
      ' unchanged.
      AppendText &= (SetTab(1) & "Public Shared Function Backup(ByVal databaseName As String, ByVal Path As String) As Boolean" & vbCrLf & _
             SetTab(2) & "Return LinqQueryBuilder.Backup(databaseName, Path)" & vbCrLf & _
             SetTab(1) & "End Function " & vbCrLf & vbCrLf)

      ' One select function per table, so a table Customer gives SelectCustomer returning List(Of
      ' Customer) from LinQQueryBuilder.SelectData(Of Customer)().
      For Each table As String In _QueryBuilder.GetAllTables
         AppendText &= (SetTab(1) & "Public Shared Function Select" & table & " As List(Of " & table & ")" & vbCrLf & _
            SetTab(2) & "Dim All" & table & " As List(Of " & table & ") = LinQQueryBuilder.SelectData(Of " & table & ")()" & vbCrLf & _
            SetTab(2) & "Return All" & table & vbCrLf & _
            SetTab(1) & "End Function " & vbCrLf & vbCrLf & vbCrLf)
      Next
      ' The constant already carries the final line break.
      AppendText &= EndClass

      Return AppendText
   End Function

   ''' <summary>
   ''' Emits a DbColumns class with one string constant per distinct column name across all tables,
   ''' whose value is the column name itself. Language is not checked.
   ''' </summary>
   Public Function CreateColumnNameClass() As String
      Dim AppendText As String = String.Empty
      AppendText &= "Public Class DbColumns" & vbCrLf & vbCrLf
      Dim PublicSharedVariable As String = "Public Shared ReadOnly @var As String =" & Chr(34) & "@cls" & Chr(34)
      For Each Table As String In _QueryBuilder.GetAllTables()
         For Each column As String In _QueryBuilder.GetColumns(Table)
            Dim str = PublicSharedVariable.Replace("@var", column).Replace("@cls", column).Trim
            ' A column is skipped when the text built so far already contains its declaration,
            ' compared in upper case; if Id appears in two tables, or a later table has ID, only
            ' the first one is written.
            If Not AppendText.ToUpper.Contains(str.ToUpper) Then
               AppendText &= (SetTab(1) & PublicSharedVariable.Replace("@var", column).Replace("@cls", column) & vbCrLf)
            End If
         Next
      Next
      AppendText &= EndClass

      Return AppendText
   End Function

   ''' <summary>
   ''' Builds a single DbColumns class holding a backing field and property for every distinct
   ''' column name in the database, typed from the first table in which the name appears.
   ''' </summary>
   Public Function CreateClassFromColumn() As String
      If _language = LanguageType.VBNET Then
         Dim txt As String = String.Empty 'Attribute
         txt &= "Public Class DbColumns" & vbCrLf

         Dim var As String = String.Empty 'Variable
         Dim propertyCode As New StringBuilder ' Property

         Dim DataType As String = ""
         Dim ColumnName As String = ""
         Dim dblColumnName As New List(Of String)
         For Each table As String In _QueryBuilder.GetAllTables()

            For Each psoColumn As ColumnProperties In _QueryBuilder.GetColumnsProperties(table)

               ' Names are compared in upper case, so ID in a later table is skipped once Id has
               ' been added and keeps the first table's type.
               Dim findColumn = (From strColumn As String In dblColumnName Where strColumn.ToUpper = psoColumn.ColumnName.ToUpper Select strColumn)

               If findColumn.Count > 0 Then Continue For
               dblColumnName.Add(psoColumn.ColumnName)
               DataType = GetDataType(psoColumn, True)
               ColumnName = "_" & psoColumn.ColumnName

               var &= SetTab(1) & PrivateString & ColumnName & AsString & DataType & vbCrLf 'Variable

               ' Property 
               propertyCode.Append(SetTab(1) & PublicProperty & psoColumn.ColumnName & AsString & DataType & vbCrLf) 'Setter 

               propertyCode.Append(SetTab(2) & GetString) ' getter

               propertyCode.Append(SetTab(3) & ReturnString & ColumnName & vbCrLf) 'getter

               propertyCode.Append(SetTab(2) & EndGet) 'getter

               propertyCode.Append(SetTab(2) & SetString.Replace("@var", DataType) & vbCrLf) 'setter

               propertyCode.Append(SetTab(3) & AssignVariable.Replace("@var", ColumnName) & vbCrLf) 'setter

               propertyCode.Append(SetTab(2) & EndSet) 'setter

               ' No extra line break follows here, so consecutive properties have no blank line
               ' between them.
               propertyCode.Append(SetTab(1) & EndProperty)
            Next
         Next

         txt &= var & vbCrLf & propertyCode.ToString
         txt &= EndClass

         Return txt

      ElseIf _language = LanguageType.CSHARPNET Then

         Return ""
      End If

      Return ""
   End Function

   ''' <summary>
   ''' Generates a &lt;TableName&gt;Query class with five shared functions for the current table:
   ''' insert, update, delete, select-all and select-by-key. DefaultSyntax False calls
   ''' QueryBuilder's Insert, Update, Delete and SelectData with an object array; True embeds SQL
   ''' text from the query builder and binds parameters.
   ''' </summary>
   Public Function CreateSharedClass(Optional ByVal DefaultSyntax As Boolean = True) As String

#Region "CheckTableNameIsExist"
      Dim xmlattr As ColumnProperties()
      If _QueryBuilder.TableName.Trim = "" Then Return ""
      Dim txt As String = String.Empty 'Variable
      ' Metadata is fetched by explicit table name and drives every per-column line in both
      ' branches.
      xmlattr = _QueryBuilder.GetColumnsProperties(_QueryBuilder.TableName)
#End Region

      If _language = LanguageType.VBNET Then
         ' This branch first emits a tableName constant and one constant per column, because the
         ' generated function bodies below refer to them by name.
         If Not DefaultSyntax Then
            Dim columBuilder As New StringBuilder

            txt = ImportString
            txt &= (PublicClass & _QueryBuilder.TableName & "Query" & vbCrLf)
            txt &= (SetTab(1) & PublicSharedVariable.Replace("@var", "tableName"))
            ' The template ends with "tableName" in quotes and a line break, 13 characters;
            ' removing 11 from Length - 12 drops the word, the closing quote and the carriage
            ' return, Trim then drops the line feed, and the next line appends the real table
            ' name, so the result reads tableName As String = "Customer".
            txt = txt.Remove(txt.Length - 12, 11)
            txt = txt.Trim & TableName & Chr(34) & vbCrLf
            ' Each column gets a constant whose value is its own name, such as Id As String =
            ' "Id".
            For i As Integer = 0 To xmlattr.Length - 1
               txt &= (SetTab(1) & PublicSharedVariable.Replace("@var", xmlattr(i).ColumnName))
            Next
            txt &= vbCrLf

            ' The five passes build the functions in a fixed order: 0 Insert, 1 Update, 2 Delete,
            ' 3 Select returning all rows as a list, and 4 Select taking a key.
            For i As Integer = 0 To 4
               Select Case i
                  Case 0 : columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Insert" & TableName).Replace("@par", "ByVal value As " & TableName).Replace("@typ", " Boolean "))
                  Case 1 : columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Update" & TableName).Replace("@par", "ByVal value As " & TableName).Replace("@typ", " Boolean "))
                  Case 2 : columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Delete" & TableName).Replace("@par", "ByVal value As " & TableName).Replace("@typ", " Boolean "))
                  Case 3 : columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Select" & TableName).Replace("@par", "").Replace("@typ", " List(Of " & TableName & ")"))
                  Case 4 : columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Select" & TableName).Replace("@par", "ByVal value As String").Replace("@typ", TableName))
               End Select

               columBuilder.Append(SetTab(2) & "Dim QB As New QueryBuilder" & vbCrLf)
               ' Every generated function creates its own QueryBuilder and reads
               ' My.Settings.ConnectionString, so the target project needs a setting of that name.
               columBuilder.Append(SetTab(2) & "QB.ConnectionString = My.Settings.ConnectionString" & vbCrLf)
               If i >= 0 And i <= 2 Then
                  ' VB array bounds are inclusive, so 4 columns give Dim data(3) As Object, which
                  ' holds exactly 4 values.
                  columBuilder.Append(SetTab(2) & "Dim data(" & xmlattr.Length - 1 & ") As Object" & vbCrLf)
               ElseIf i = 3 Then
                  ' TableName in the generated code resolves to the generated tableName constant,
                  ' since VB names ignore case.
                  columBuilder.Append(SetTab(2) & "Dim dt As DataTable = QB.SelectData(TableName)" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Dim List" & TableName & " As New List(Of " & TableName & ")" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "For i As Integer = 0 To dt.Rows.Count - 1" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Dim cls As New " & TableName & vbCrLf)
               ElseIf i = 4 Then
                  columBuilder.Append(SetTab(2) & "Dim dt As DataTable = QB.SelectData(TableName)" & vbCrLf)
                  ' DataRowCollection.Find works only when the filled table has a primary key
                  ' defined.
                  columBuilder.Append(SetTab(2) & "Dim dr As DataRow = dt.Rows.Find(Value)" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "If dr IsNot Nothing Then" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Dim cls As New " & TableName & vbCrLf)
               End If

               For col As Integer = 0 To xmlattr.Length - 1
                  If i = 3 Then
                     ' The unquoted column name refers to the generated constant of that name,
                     ' whose value is the column name, so dt.Rows(i)(Id) reads the Id column.
                     columBuilder.Append(SetTab(3) & "cls." & xmlattr(col).ColumnName & " = dt.Rows(i)(" & xmlattr(col).ColumnName & ")" & vbCrLf)
                  ElseIf i = 4 Then
                     columBuilder.Append(SetTab(3) & "cls." & xmlattr(col).ColumnName & " = dr(" & xmlattr(col).ColumnName & ")" & vbCrLf)
                  Else
                     ' Values go into the array in metadata column order, so the array's positions
                     ' follow the order GetColumnsProperties returned.
                     columBuilder.Append(SetTab(2) & "data(" & col.ToString & ") = value." & xmlattr(col).ColumnName & vbCrLf)
                  End If
               Next

               Select Case i
                  Case 0 : columBuilder.Append(SetTab(2) & "Dim isSuccess As Boolean = QB.Insert(TableName, data)" & vbCrLf)
                  Case 1 : columBuilder.Append(SetTab(2) & "Dim isSuccess As Boolean = QB.Update(TableName, data)" & vbCrLf)
                  Case 2 : columBuilder.Append(SetTab(2) & "Dim isSuccess As Boolean = QB.Delete(TableName, data)" & vbCrLf)
               End Select

               If i >= 0 And i <= 2 Then
                  ' Insert, update and delete close with Erase and a return of the call's result,
                  ' while the two selects close their loop or If block first; each pass ends its
                  ' own function.
                  columBuilder.Append(SetTab(2) & "Erase data" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Return isSuccess" & vbCrLf)
                  columBuilder.Append(SetTab(1) & "End Function " & vbCrLf & vbCrLf)
               ElseIf i = 3 Then
                  columBuilder.Append(SetTab(3) & "List" & TableName & ".Add(cls)" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Next" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Return List" & TableName & vbCrLf)
                  columBuilder.Append(SetTab(1) & "End Function " & vbCrLf & vbCrLf)
               ElseIf i = 4 Then
                  columBuilder.Append(SetTab(3) & "Return cls" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "End If" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Return Nothing" & vbCrLf)
                  columBuilder.Append(SetTab(1) & "End Function " & vbCrLf & vbCrLf)
               End If

            Next

            txt &= columBuilder.ToString
            txt &= EndClass
         Else
            ' This branch emits no constants: SQL from the query builder is embedded as a string
            ' literal and values travel as SqlClient parameters.
            Dim columBuilder As New StringBuilder
            txt = ImportString
            txt &= (PublicClass & _QueryBuilder.TableName & "Query" & vbCrLf)
            For i As Integer = 0 To 4
               Select Case i
                  Case 0
                     columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Insert" & TableName).Replace("@par", "ByVal value As " & TableName).Replace("@typ", " Boolean "))
                     ' The query text is placed between quotes as it is, so it must not contain a
                     ' double quote of its own.
                     columBuilder.Append(SetTab(2) & "Dim _Query As String= " & Chr(34) & _QueryBuilder.InsertQuery(TableName) & Chr(34) & vbCrLf)
                  Case 1
                     columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Update" & TableName).Replace("@par", "ByVal value As " & TableName).Replace("@typ", " Boolean "))
                     columBuilder.Append(SetTab(2) & "Dim _Query As String= " & Chr(34) & _QueryBuilder.UpdateQuery(TableName) & Chr(34) & vbCrLf)
                  Case 2
                     columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Delete" & TableName).Replace("@par", "ByVal value As " & TableName).Replace("@typ", " Boolean "))
                     columBuilder.Append(SetTab(2) & "Dim _Query As String= " & Chr(34) & _QueryBuilder.DeleteQuery(TableName) & Chr(34) & vbCrLf)
                  Case 3
                     columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Select" & TableName).Replace("@par", "").Replace("@typ", " List(Of " & TableName & ")"))
                  Case 4
                     columBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Select" & TableName).Replace("@par", "ByVal value As String").Replace("@typ", TableName))
               End Select

               columBuilder.Append(SetTab(2) & "Dim QB As New QueryBuilder" & vbCrLf)
               columBuilder.Append(SetTab(2) & "QB.ConnectionString = My.Settings.ConnectionString" & vbCrLf)
               If i >= 0 And i <= 2 Then
                  ' The generated code later writes Param and Value while declaring param and
                  ' value; VB names ignore case, so they are the same variables.
                  columBuilder.Append(SetTab(2) & "Dim param(" & xmlattr.Length - 1 & ") As SqlClient.SqlParameter" & vbCrLf)
               ElseIf i = 3 Then
                  columBuilder.Append(SetTab(2) & "Dim dt As DataTable = QB.Fill(CommandType.Text, " & Chr(34) & _QueryBuilder.SelectQuery(TableName) & Chr(34) & ", Nothing)" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Dim List" & TableName & " As New List(Of " & TableName & ")" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "For i As Integer = 0 To dt.Rows.Count - 1" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Dim cls As New " & TableName & vbCrLf)
               ElseIf i = 4 Then
                  columBuilder.Append(SetTab(2) & "Dim dt As DataTable = QB.Fill(CommandType.Text, " & Chr(34) & _QueryBuilder.SelectQuery(TableName) & Chr(34) & ", Nothing)" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Dim dr As DataRow = dt.Rows.Find(Value)" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "If dr IsNot Nothing Then" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Dim cls As New " & TableName & vbCrLf)
               End If

               For col As Integer = 0 To xmlattr.Length - 1
                  If i = 3 Then
                     ' Column names are quoted here because this branch generates no column
                     ' constants to refer to.
                     columBuilder.Append(SetTab(3) & "cls." & xmlattr(col).ColumnName & " = dt.Rows(i)(" & Chr(34) & xmlattr(col).ColumnName & Chr(34) & ")" & vbCrLf)
                  ElseIf i = 4 Then
                     columBuilder.Append(SetTab(3) & "cls." & xmlattr(col).ColumnName & " = dr(" & Chr(34) & xmlattr(col).ColumnName & Chr(34) & ")" & vbCrLf)
                  Else
                     columBuilder.Append(SetTab(2) & "Param(" & col.ToString & ") = New SqlClient.SqlParameter" & vbCrLf)
                     ' Each parameter is named @ plus the column name, such as @Id, and takes the
                     ' matching property value of the argument.
                     columBuilder.Append(SetTab(2) & "Param(" & col.ToString & ").ParameterName = " & Chr(34) & "@" & xmlattr(col).ColumnName & Chr(34) & vbCrLf)
                     columBuilder.Append(SetTab(2) & "Param(" & col.ToString & ").Value = Value." & xmlattr(col).ColumnName & vbCrLf)
                  End If
               Next

               If i >= 0 And i <= 2 Then
                  ' The generated function returns True when ExecuteNonQuery reports at least one
                  ' affected row, erasing the parameter array on both paths.
                  columBuilder.Append(SetTab(2) & "If QB.ExecuteNonQuery(CommandType.Text,_Query,param) > 0" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Erase Param" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Return True" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Else" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Erase Param" & vbCrLf)
                  columBuilder.Append(SetTab(3) & "Return False" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "End If" & vbCrLf)
               ElseIf i = 3 Then
                  columBuilder.Append(SetTab(3) & "List" & TableName & ".Add(cls)" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Next" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Return List" & TableName & vbCrLf)
               ElseIf i = 4 Then
                  columBuilder.Append(SetTab(3) & "Return cls" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "End If" & vbCrLf)
                  columBuilder.Append(SetTab(2) & "Return Nothing" & vbCrLf)
               End If
               ' In this branch one shared End Function closes all five functions.
               columBuilder.Append(SetTab(1) & "End Function " & vbCrLf & vbCrLf)
            Next
            txt &= columBuilder.ToString
            txt &= EndClass
         End If
         'Free Variable
         xmlattr = Nothing
         Return txt

      ElseIf _language = LanguageType.CSHARPNET Then

         Return ""
      End If

      Return ""
   End Function

   ''' <summary>
   ''' Generates a &lt;TableName&gt;Query class whose five shared functions work on DataTables of an
   ''' in-memory DataSet rather than a database: insert and update write row fields, delete removes
   ''' a row found by key, and both selects copy rows into entity objects. Only VB output is
   ''' produced; for C# the empty txt is returned.
   ''' </summary>
   Public Function CreateSharedXML() As String

#Region "CheckTableNameIsExist"
      Dim xmlattr As ColumnProperties()
      If _QueryBuilder.TableName.Trim = "" Then Return ""
      Dim txt As String = String.Empty 'Variable
      xmlattr = _QueryBuilder.GetColumnsProperties(_QueryBuilder.TableName)
#End Region

      If _language = LanguageType.VBNET Then
         Dim XMLAttributeBuilder As New StringBuilder

         txt = ImportString
         txt &= (PublicClass & _QueryBuilder.TableName & "Query" & vbCrLf)
         txt &= (SetTab(1) & PublicSharedVariable.Replace("@var", "tableName"))
         ' Same rewrite as in CreateSharedClass: the placeholder value of the tableName constant
         ' is replaced with the real table name.
         txt = txt.Remove(txt.Length - 12, 11)
         txt = txt.Trim & TableName & Chr(34) & vbCrLf
         For i As Integer = 0 To xmlattr.Length - 1
            txt &= (SetTab(1) & PublicSharedVariable.Replace("@var", xmlattr(i).ColumnName))
         Next
         txt &= vbCrLf

         For i As Integer = 0 To 4
            Select Case i
               Case 0 : XMLAttributeBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Insert" & TableName).Replace("@par", "ByVal value As " & TableName).Replace("@typ", " Boolean "))
               ' Update takes the key as a string plus the new object, and Delete takes only the
               ' key.
               Case 1 : XMLAttributeBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Update" & TableName).Replace("@par", "ByVal value As String, ByVal obj As " & TableName).Replace("@typ", " Boolean "))
               Case 2 : XMLAttributeBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Delete" & TableName).Replace("@par", "ByVal value As String").Replace("@typ", " Boolean "))
               Case 3 : XMLAttributeBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Select" & TableName).Replace("@par", "").Replace("@typ", " List(Of " & TableName & ")"))
               Case 4 : XMLAttributeBuilder.Append(SetTab(1) & PublicSharedFunction.Replace("@var", "Select" & TableName).Replace("@par", "ByVal value As String").Replace("@typ", TableName))
            End Select

            If i = 2 Or i = 1 Then
               ' The first column's DatabaseName is emitted as the name of the DataSet variable in
               ' the generated code, so at least one column must exist and the target code needs a
               ' DataSet variable of that name.
               XMLAttributeBuilder.Append(SetTab(2) & "Dim dr As DataRow = " & xmlattr(0).DatabaseName & ".Tables(tableName).Rows.Find(value)" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "If dr IsNot Nothing" & vbCrLf)
            ElseIf i = 0 Then
               ' Insert starts from a new row of the table, which is filled below and then added.
               XMLAttributeBuilder.Append(SetTab(2) & "Dim dr As DataRow = " & xmlattr(0).DatabaseName & ".Tables(tableName).NewRow()" & vbCrLf)
            ElseIf i = 3 Then
               XMLAttributeBuilder.Append(SetTab(2) & "Dim dt As DataTable = " & xmlattr(0).DatabaseName & ".Tables(tableName)" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Dim List" & TableName & " As New List(Of " & TableName & ")" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "For i As Integer = 0 To dt.Rows.Count - 1" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "Dim cls As New " & TableName & vbCrLf)
            ElseIf i = 4 Then
               XMLAttributeBuilder.Append(SetTab(2) & "Dim dt As DataTable = " & xmlattr(0).DatabaseName & ".Tables(tableName)" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Dim dr As DataRow = dt.Rows.Find(Value)" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "If dr IsNot Nothing Then" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "Dim cls As New " & TableName & vbCrLf)
            End If

            For col As Integer = 0 To xmlattr.Length - 1
               If i = 3 Then
                  XMLAttributeBuilder.Append(SetTab(3) & "cls." & xmlattr(col).ColumnName & " = dt.Rows(i)(" & xmlattr(col).ColumnName & ")" & vbCrLf)
               ElseIf i = 4 Then
                  XMLAttributeBuilder.Append(SetTab(3) & "cls." & xmlattr(col).ColumnName & " = dr(" & xmlattr(col).ColumnName & ")" & vbCrLf)
               Else
                  If i = 0 Then
                     ' Unquoted column names here, as in CreateSharedClass, refer to the generated
                     ' column constants. Delete produces no per-column lines.
                     XMLAttributeBuilder.Append(SetTab(2) & "dr(" & xmlattr(col).ColumnName & ") = value." & xmlattr(col).ColumnName & vbCrLf)
                  ElseIf i = 1 Then
                     XMLAttributeBuilder.Append(SetTab(3) & "dr(" & xmlattr(col).ColumnName & ") = obj." & xmlattr(col).ColumnName & vbCrLf)
                  End If
               End If
            Next

            If i = 0 Then
               ' Insert adds the row, calls SaveDatabase, which the target code has to provide,
               ' and returns True unconditionally.
               XMLAttributeBuilder.Append(SetTab(2) & xmlattr(0).DatabaseName & ".Tables(tableName).Rows.Add(dr)" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "SaveDatabase()" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Return True" & vbCrLf)
            ElseIf i = 1 Then
               XMLAttributeBuilder.Append(SetTab(3) & "SaveDatabase()" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "Return True" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Else" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "Return False" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "End If" & vbCrLf)
            ElseIf i = 2 Then
               ' Delete marks the found row deleted and saves; a key that matches no row returns
               ' False.
               XMLAttributeBuilder.Append(SetTab(3) & "dr.Delete()" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "SaveDatabase()" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "Return True" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Else" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "Return False" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "End If" & vbCrLf)
            ElseIf i = 3 Then
               XMLAttributeBuilder.Append(SetTab(3) & "List" & TableName & ".Add(cls)" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Next" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Return List" & TableName & vbCrLf)
            ElseIf i = 4 Then
               XMLAttributeBuilder.Append(SetTab(3) & "Return cls" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "Else" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(3) & "Return Nothing" & vbCrLf)
               XMLAttributeBuilder.Append(SetTab(2) & "End If" & vbCrLf)
            End If
            XMLAttributeBuilder.Append(SetTab(1) & "End Function " & vbCrLf & vbCrLf)
         Next

         ' An extra blank line separates the last function from End Class.
         txt &= XMLAttributeBuilder.ToString & vbCrLf
         txt &= EndClass
      End If
      'Free Variable
      xmlattr = Nothing
      Return txt
   End Function

   ''' <summary>
   ''' Returns Count tab characters, so SetTab(3) gives three tabs and SetTab(0) or a negative count
   ''' gives an empty string.
   ''' </summary>
   Private Function SetTab(ByVal Count As Integer) As String
      Dim res As String = ""
      For i As Integer = 1 To Count
         res &= vbTab
      Next
      Return res
   End Function

   ''' <summary>
   ''' Writes txt either to a path picked in a save dialog or to Path; when Path keeps its "C:\"
   ''' default, the file name comes from TableName and the language's extension.
   ''' </summary>
   Public Sub SaveFile(ByVal txt As String, Optional ByVal ShowSaveDialog As Boolean = False, Optional ByVal Path As String = "C:\")

      If ShowSaveDialog = True Then
         Using Path_Dialog As New SaveFileDialog
            With Path_Dialog
               ' With AddExtension False the file name is used exactly as typed, so no extension
               ' is added.
               .AddExtension = False
               .AutoUpgradeEnabled = True
               If _language = LanguageType.VBNET Then
                  .Filter = "VB Source Files (*.vb)|*.vb"
               ElseIf _language = LanguageType.CSHARPNET Then
                  .Filter = "CS Source Files (*.cs)|*.cs"
               End If
               If Path_Dialog.ShowDialog = DialogResult.OK Then
                  Path = Path_Dialog.FileName
               Else
                  ' Cancelling the dialog blanks the path, and the Trim check below then skips
                  ' writing.
                  Path = ""
               End If
            End With
         End Using
      Else
         ' Only the default value triggers the generated name, so TableName Customer gives
         ' "C:\Customer.vb"; any other Path is used as given.
         If Path = "C:\" Then
            If _language = LanguageType.VBNET Then
               Path &= (TableName & ".vb")
            ElseIf _language = LanguageType.CSHARPNET Then
               Path &= (TableName & ".cs")
            End If
         End If
      End If

      If Path.Trim <> "" Then
         Try
            ' An existing file is deleted first because FileMode.CreateNew below throws if the
            ' file is still there.
            If My.Computer.FileSystem.FileExists(Path) Then
               My.Computer.FileSystem.DeleteFile(Path)
            End If
         Catch ex As Exception
            ' If the old file cannot be deleted, nothing is written and the error reaches the caller.
            Throw
         End Try

         ' FileShare.ReadWrite lets other processes open the file while it is being written.
         Using fs As New System.IO.FileStream(Path, IO.FileMode.CreateNew, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            Using sw As New IO.StreamWriter(fs)
               ' WriteLine adds a line break after the text, and StreamWriter's default encoding
               ' is UTF-8.
               sw.WriteLine(txt)
            End Using
         End Using

      End If
   End Sub
#End Region

End Class
End Namespace

Imports System.Data.Linq.Mapping
Imports IxroRel.AdoNetOOP
Imports MySql.Data.MySqlClient
Imports Xunit

''' <summary>
''' SQLFramework and QueryBuilder against a MariaDB server on this machine (see .ci/run).
''' </summary>
Public Class MariaDbTests

    <Table(Name:="ixro_item")>
    Public Class Item
        Private _ID As Integer
        Private _Name As String
        Private _Price As Decimal
        <Column(Storage:="_ID", DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True)>
        Public Property ID As Integer
            Get
                Return _ID
            End Get
            Set(value As Integer)
                _ID = value
            End Set
        End Property
        <Column(Storage:="_Name", DbType:="VarChar(50)")>
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        <Column(Storage:="_Price", DbType:="Decimal(10,2)")>
        Public Property Price As Decimal
            Get
                Return _Price
            End Get
            Set(value As Decimal)
                _Price = value
            End Set
        End Property
    End Class

    Friend Shared Function ConnectionString() As String
        Dim env = Function(name As String, fallback As String) If(Environment.GetEnvironmentVariable(name), fallback)
        Return "Server=" & env("IXRO_DB_HOST", "127.0.0.1") & ";Port=3306;Database=" & env("IXRO_DB_NAME", "ixrotest") &
               ";Uid=" & env("IXRO_DB_USER", "ixro") & ";Pwd=" & env("IXRO_DB_PASSWORD", "ixro") & ";SslMode=None"
    End Function

    Private Shared Function NewItem(name As String, price As Decimal) As Item
        Return New Item With {.Name = name, .Price = price}
    End Function

    <Fact>
    Public Sub SqlFrameworkRoundTrip()
        Dim sql As New SQLFramework(SQLFramework.DatabaseTypes.MySQL, ConnectionString())
        sql.ExecuteNonQuery(CommandType.Text, "DROP TABLE IF EXISTS ixro_item", Nothing)
        sql.ExecuteNonQuery(CommandType.Text, "CREATE TABLE ixro_item (ID INT AUTO_INCREMENT PRIMARY KEY, Name VARCHAR(50), Price DECIMAL(10,2))", Nothing)

        ' Mapped objects inserted inside a transaction that commits, one row by a plain parameter.
        Assert.True(sql.BeginTransaction())
        Assert.Equal(1, sql.AddInsertTransactionObject(NewItem("Pen", 1.5D)))
        sql.AddRangeInsertTransactionObject({NewItem("Ink", 12.25D)})
        sql.Commit()
        Assert.Equal(1, sql.ExecuteNonQuery(CommandType.Text, "INSERT INTO ixro_item (Name, Price) VALUES (?Name, ?Price)",
                                            {New MySqlParameter("?Name", "O'Brien ""paper"""), New MySqlParameter("?Price", 3D)}))

        Dim items = sql.SelectData(Of Item)()
        Assert.Equal({"Pen", "Ink", "O'Brien ""paper"""}, items.Select(Function(i) i.Name).ToArray())
        Assert.Equal({1.5D, 12.25D, 3D}, items.Select(Function(i) i.Price).ToArray())
        Assert.Equal(3, items.Select(Function(i) i.ID).Distinct().Count())

        ' A transaction that rolls back leaves the table as it was.
        sql.BeginTransaction()
        sql.AddInsertTransactionObject(NewItem("Lost", 9D))
        Assert.Equal(4L, CLng(sql.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM ixro_item", Nothing)))
        sql.RollBack()
        Assert.Equal(3L, CLng(sql.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM ixro_item", Nothing)))

        ' A query on a table that does not exist gives an empty table, and the connection goes on.
        Assert.Equal(0, sql.Fill(CommandType.Text, "SELECT * FROM ixro_missing", Nothing).Rows.Count)
        Dim found = sql.Fill(CommandType.Text, "SELECT Price FROM ixro_item WHERE Name = ?Name", {New MySqlParameter("?Name", "Ink")})
        Assert.Equal(12.25D, CDec(found.Rows(0)(0)))
        sql.Close()
    End Sub

    <Fact>
    Public Sub QueryBuilderReadsSchemaAndRows()
        Dim sql As New SQLFramework(SQLFramework.DatabaseTypes.MySQL, ConnectionString())
        ' Upper case, as InsertQuery writes it: MariaDB table names are case-sensitive here.
        sql.ExecuteNonQuery(CommandType.Text, "DROP TABLE IF EXISTS IXRO_QB", Nothing)
        sql.ExecuteNonQuery(CommandType.Text, "CREATE TABLE IXRO_QB (ID INT AUTO_INCREMENT PRIMARY KEY, Name VARCHAR(50), Qty INT)", Nothing)
        sql.Close()

        Dim qb As New QueryBuilder(ConnectionString())
        qb.DatabaseType = QueryBuilder.DatabaseTypes.MySQL
        Assert.Contains("IXRO_QB", qb.GetAllTables())
        Assert.Equal({"ID", "Name", "Qty"}, qb.GetColumns("IXRO_QB"))
        Assert.True(qb.Insert("IXRO_QB", {"Bolt", 7}))
        Assert.True(qb.Insert("IXRO_QB", {"Nut", 3}))
        ' The values must match the table's non-identity columns one for one.
        Assert.False(qb.Insert("IXRO_QB", {"Washer"}))
        qb.TableName = "IXRO_QB"
        Dim rows = qb.CustomSelectData("SELECT Name FROM IXRO_QB WHERE Qty > @Qty ORDER BY Name", {5})
        Assert.Equal({"Bolt"}, rows.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
        Assert.Equal(2, qb.SelectData("IXRO_QB").Rows.Count)
    End Sub
End Class

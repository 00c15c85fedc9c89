Imports System.Data.Linq.Mapping
Imports System.IO
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports Xunit

Public Class LinqTests

    <Table(Name:="ixro_linq")>
    Public Class Part
        Private _ID As Integer
        Private _Name As String
        Private _Qty As Integer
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
        <Column(Storage:="_Qty", DbType:="Int")>
        Public Property Qty As Integer
            Get
                Return _Qty
            End Get
            Set(value As Integer)
                _Qty = value
            End Set
        End Property
    End Class

    <Table(Name:="ixro_nowhere")>
    Public Class Stray
        Private _Name As String
        <Column(Storage:="_Name", DbType:="VarChar(50)")>
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
    End Class

    <Table(Name:="ixro_loose")>
    Public Class Loose
        Private _Name As String
        Private _Qty As Integer
        <Column(Storage:="_Name", DbType:="VarChar(50)")>
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        <Column(Storage:="_Qty", DbType:="Int")>
        Public Property Qty As Integer
            Get
                Return _Qty
            End Get
            Set(value As Integer)
                _Qty = value
            End Set
        End Property
    End Class

    ''' <summary>An in-memory database holding the ixro_linq table, keyed by ID.</summary>
    Private Shared Function NewDataset() As DataSet
        Dim ds As New DataSet("IxroTest")
        Dim t = ds.Tables.Add("ixro_linq")
        Dim id = t.Columns.Add("ID", GetType(Integer))
        id.AutoIncrement = True
        id.AutoIncrementSeed = 1
        t.Columns.Add("Name", GetType(String))
        t.Columns.Add("Qty", GetType(Integer))
        t.PrimaryKey = {id}
        Return ds
    End Function

    <Fact>
    Public Sub XmlDatabaseKeepsObjects()
        Dim file = Path.Combine(Path.GetTempPath(), "ixro-" & Guid.NewGuid().ToString("N") & ".vdb")
        LinQQueryBuilder.DatabaseType = LinQQueryBuilder.DatabaseTypes.XML
        LinQQueryBuilder.DatasetPath = file
        LinQQueryBuilder.Dataset = NewDataset()

        Assert.Equal(1, LinQQueryBuilder.Insert(New Part With {.Name = "Gear", .Qty = 4}))
        LinQQueryBuilder.AddRangeInsertTransactionObject({New Part With {.Name = "Cog", .Qty = 2}, New Part With {.Name = "Axle", .Qty = 1}})
        Assert.Equal(1, LinQQueryBuilder.ExecuteTransaction())
        Dim parts = LinQQueryBuilder.SelectData(Of Part)()
        Assert.Equal({"Gear", "Cog", "Axle"}, parts.Select(Function(p) p.Name).ToArray())

        ' Update and delete find their row by the key.
        Dim cog = parts(1)
        cog.Qty = 20
        Assert.Equal(1, LinQQueryBuilder.Update(cog))
        Assert.Equal(1, LinQQueryBuilder.Delete(parts(0)))
        Assert.Equal(0, LinQDataset.Delete(parts(0)))
        parts = LinQQueryBuilder.SelectData(Of Part)()
        Assert.Equal({"Cog:20", "Axle:1"}, parts.Select(Function(p) p.Name & ":" & p.Qty).ToArray())

        ' What was saved reads back from the file.
        Dim saved As New DataSet()
        saved.ReadXml(file)
        Assert.Equal(2, saved.Tables("ixro_linq").Rows.Count)
    End Sub

    <Fact>
    Public Sub FailedTransactionLeavesNothingBehind()
        LinQDataset.Dataset = NewDataset()
        LinQDataset.AddInsertTransactionObject(New Part With {.Name = "Spring", .Qty = 3})
        LinQDataset.AddInsertTransactionObject(New Stray With {.Name = "no table"})
        Assert.ThrowsAny(Of Exception)(Function() LinQDataset.ExecuteTransaction())
        Assert.Empty(LinQDataset.QueueObject)
        Assert.Null(LinQDataset.SelectData(Of Part)())

        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() LinQDataset.AddRangeUpdateTransactionObject({New Part()}, {New Part(), New Part()}))
        Assert.Equal("Total Of Old Object and New Object is difference", ex.Message)
    End Sub

    <Fact>
    Public Sub ObjectsAndTablesConvert()
        Dim table = LinQDataset.ObjectToDataTable(Of Part)({New Part With {.ID = 7, .Name = "Nut", .Qty = 9}, New Part With {.ID = 8}})
        Assert.Equal("Part", table.TableName)
        Assert.Equal(DBNull.Value, table.Rows(1)("Name"))
        Dim back = LinQDataset.DataTableToObject(Of Part)(table)
        Assert.Equal({7, 8}, back.Select(Function(p) p.ID).ToArray())
        Assert.Equal("Nut", back(0).Name)
        Assert.Null(back(1).Name)

        ' Column names match properties whatever their case; an empty table gives Nothing.
        Dim other As New DataTable()
        other.Columns.Add("qty", GetType(Integer))
        other.Columns.Add("Unknown", GetType(String))
        other.Rows.Add(5, "x")
        Assert.Equal(5, LinQDataset.DataRowToObject(Of Part)(other.Rows(0)).Qty)
        other.Rows.Clear()
        Assert.Null(LinQDataset.DataTableToObject(Of Part)(other))
    End Sub

    <Fact>
    Public Sub TypeWithoutKeyFindsItsRowsByTheirValues()
        Dim ds As New DataSet()
        Dim table = ds.Tables.Add("ixro_loose")
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("Qty", GetType(Integer))
        table.Rows.Add("O'Ring", 3)
        table.Rows.Add("Gear", 3)
        table.Rows.Add(DBNull.Value, 5)
        LinQDataset.Dataset = ds
        LinQDataset.Update(New Loose With {.Name = "O'Ring", .Qty = 3}, New Loose With {.Name = "O'Ring", .Qty = 8})
        LinQDataset.Delete(New Loose With {.Name = "Gear", .Qty = 3})
        ' A value of Nothing finds the row whose column is empty.
        LinQDataset.Update(New Loose With {.Qty = 5}, New Loose With {.Name = "Bolt", .Qty = 5})
        Assert.Equal({"O'Ring:8", "Bolt:5"}, table.Rows.Cast(Of DataRow)().Select(Function(r) r("Name") & ":" & r("Qty")).ToArray())
    End Sub

    <Fact>
    Public Sub QueryBuilderOnMariaDb()
        Dim sql As New SQLFramework(SQLFramework.DatabaseTypes.MySQL, MariaDbTests.ConnectionString())
        sql.ExecuteNonQuery(CommandType.Text, "DROP TABLE IF EXISTS ixro_linq", Nothing)
        sql.ExecuteNonQuery(CommandType.Text, "CREATE TABLE ixro_linq (ID INT AUTO_INCREMENT PRIMARY KEY, Name VARCHAR(50), Qty INT)", Nothing)
        sql.Close()

        LinQQueryBuilder.DatabaseType = LinQQueryBuilder.DatabaseTypes.MySQL
        LinQQueryBuilder.ConnectionString = MariaDbTests.ConnectionString()
        Assert.Equal(1, LinQQueryBuilder.Insert(New Part With {.Name = "Valve", .Qty = 2}))
        Assert.Equal(1, LinQQueryBuilder.Insert(New Part With {.Name = "Pump", .Qty = 1}))
        Dim parts = LinQQueryBuilder.SelectData(Of Part)()
        Assert.Equal({"Valve", "Pump"}, parts.Select(Function(p) p.Name).ToArray())

        Dim changed = New Part With {.ID = parts(0).ID, .Name = "Valve", .Qty = 12}
        Assert.Equal(1, LinQQueryBuilder.Update(parts(0), changed))
        Assert.Equal(1, LinQQueryBuilder.Delete(parts(1)))
        parts = LinQQueryBuilder.SelectData(Of Part)("SELECT * FROM ixro_linq WHERE Qty > 10")
        Assert.Equal({"Valve:12"}, parts.Select(Function(p) p.Name & ":" & p.Qty).ToArray())
        Assert.Empty(LinQQueryBuilder.SelectData(Of Part)("SELECT * FROM ixro_linq WHERE Qty > 100"))
        ' The reader comes back open.
        Using reader = LinQQueryBuilder.ExecuteReader(CommandType.Text, "SELECT Qty FROM ixro_linq", Nothing)
            Assert.True(reader.Read())
            Assert.Equal(12, reader.GetInt32(0))
        End Using
    End Sub
End Class

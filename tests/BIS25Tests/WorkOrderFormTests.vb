Imports Xunit

''' <summary>A work order as WorkOrderForm saves it (each material and cost under its line), the form made as the program makes it; its Load, which reads
''' SQL Server, is left out, and the program's connection goes to a listener on this machine.</summary>
Public Class WorkOrderFormTests
    <Fact>
    Public Sub EachMaterialAndCostIsSavedUnderItsWorkOrderLine()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Connection = SQL.ConnectionString, User = SQL.LoginUser, Encrypted = SQL.UseEncryption
        Dim Server As New SqlServerListener(Nothing)
        SQL.UseEncryption = False
        SQL.ConnectionString = Server.ConnectionString
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        Dim Material As New ZENTAVIO.WorkOrderMaterial With {.ProductNo = "M1", .UnitName = ""}
        Dim Cost As New ZENTAVIO.WorkOrderCost With {.ConvertionCostNo = "C1"}
        Try
            Using f As New BIS25.WorkOrderForm
                f.Status = BIS25.WorkOrderForm.StatusForm.Add
                Part(Of Control)(f, "WorkOrderNoMultiTypeTextBox").Text = "WO-1"
                Part(Of Control)(f, "WorkOrderTitleMultiTypeTextBox").Text = "Meja"
                Dim Lines = Part(Of DataGridView)(f, "ResultVDataGridView")
                Dim Line = Lines.Rows(Lines.Rows.Add())
                Line.Cells("WorkOrderTitleColumn").Value = "Meja"
                Line.Cells("WoDetProductNoColumn").Value = "F1"
                Line.Cells("WoDetQtyColumn").Value = 1D
                Line.Cells("MaterialListColumn").Value = New List(Of ZENTAVIO.WorkOrderMaterial) From {Material}
                Line.Cells("CostListColumn").Value = New List(Of ZENTAVIO.WorkOrderCost) From {Cost}
                ' The listener holds no products, so the save itself fails after the form has handed it the rows.
                POSSalesFormTests.Messages(f, "Save", False, False)
            End Using
        Finally
            SQL.ConnectionString = Connection
            SQL.UseEncryption = Encrypted
            SQL.LoginUser = User
        End Try
        Server.Queries()
        Assert.StartsWith("WO", Material.WorkOrderNo)
        Assert.Equal(Material.WorkOrderNo & "-0001", Material.WorkOrderDetailNo)
        Assert.Equal({Material.WorkOrderNo, Material.WorkOrderDetailNo}, {Cost.WorkOrderNo, Cost.WorkOrderDetailNo})
    End Sub
End Class

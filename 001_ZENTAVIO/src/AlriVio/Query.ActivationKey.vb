Imports System.Runtime.CompilerServices
Imports System.Data.Linq.SqlClient
Imports System.Deployment.Application
Imports IxroRel

Imports System.Linq.Expressions
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Transactions
Imports System.IO
Imports IxroRel.Cryptography

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


    Public Function CreateLaporanServiceWorkOrderConfirmationByCustomer(FromDate As Date?, ToDate As Date?, CustNo As List(Of Customer)) As DataTable
        Dim AllCustomer As String = ""
        Dim SQLCommand As String
        Dim SQL As String
        If CustNo.Count > 0 Then
            AllCustomer = String.Join("','", (From p As Customer In CustNo Select Replace(p.CustomerNo, "'", "''")).ToArray)
        Else
            Return New DataTable
        End If
        SQLCommand = " Where " & DbTable.ServiceWorkOrder & "." & DbColumns.CustomerNo & " IN ('" & AllCustomer & "') "

        SQLCommand = SQLCommand & " Order By " & DbTable.ServiceWorkOrderConfirmation & "." & DbColumns.CreatedOn
        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.ServiceWorkOrderConfirmationInherit, SQLCommand)


        Return Fill(CommandType.Text, SQL)
    End Function

    Public Function CreateLaporanTechnicianFieldReportByTicketByCustomer(FromDate As Date?, ToDate As Date?, CustNo As List(Of Customer)) As DataTable
        Dim AllCustomer As String = ""
        Dim SQLCommand As String
        Dim SQL As String
        If CustNo.Count > 0 Then
            AllCustomer = String.Join("','", (From p As Customer In CustNo Select Replace(p.CustomerNo, "'", "''")).ToArray)
        Else
            Return New DataTable
        End If
        SQLCommand = " Where " & DbTable.TechnicianFieldReport & "." & DbColumns.CustomerNo & " IN ('" & AllCustomer & "') "

        SQLCommand = SQLCommand & " Order By " & DbColumns.FieldReportDate
        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.TechnicianFieldReportInherit, SQLCommand)


        Return Fill(CommandType.Text, SQL)
    End Function
    Public Function CreateLaporanServiceWorkOrderConfirmation(FromDate As Date?, ToDate As Date?, TicketsNo As List(Of Ticket)) As DataTable
        Dim AllTicket As String = ""
        Dim SQLCommand As String
        Dim SQL As String
        If TicketsNo.Count > 0 Then
            AllTicket = String.Join("','", (From p As Ticket In TicketsNo Select Replace(p.TicketNo, "'", "''")).ToArray)
        Else
            Return New DataTable
        End If
        SQLCommand = " Where " & DbTable.ServiceWorkOrder & "." & DbColumns.TicketNo & " IN ('" & AllTicket & "') "

        SQLCommand = SQLCommand & " Order By " & DbTable.ServiceWorkOrderConfirmation & "." & DbColumns.CreatedOn
        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.ServiceWorkOrderConfirmationInherit, SQLCommand)


        Return Fill(CommandType.Text, SQL)
    End Function
    Public Function CreateLaporanTechnicianFieldReportByTicket(FromDate As Date?, ToDate As Date?, TicketsNo As List(Of Ticket)) As DataTable
        Dim AllTicket As String = ""
        Dim SQLCommand As String
        Dim SQL As String
        If TicketsNo.Count > 0 Then
            AllTicket = String.Join("','", (From p As Ticket In TicketsNo Select Replace(p.TicketNo, "'", "''")).ToArray)
        Else
            Return New DataTable
        End If
        SQLCommand = " Where " & DbTable.TechnicianFieldReport & "." & DbColumns.TicketNo & " IN ('" & AllTicket & "') "

        SQLCommand = SQLCommand & " Order By " & DbColumns.FieldReportDate
        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.TechnicianFieldReportInherit, SQLCommand)


        Return Fill(CommandType.Text, SQL)
    End Function
    Public Function CreateLaporanPOSDetailByKolomLain(ByVal FromDate As Date?,
                                           ByVal ToDate As Date?,
                                           ByVal WareHouse As List(Of Warehouse),
                                           ByVal Product As List(Of Product),
                                           ByVal Brand As List(Of Brand),
                                           ByVal Salesman As List(Of Salesman),
                                           ByVal AdditionalColumnWhere As String) As DataTable
        Dim AllWareHouse As String = ""
        Dim SQLCommand As String
        Dim SQL As String
        If WareHouse.Count > 0 Then
            AllWareHouse = String.Join("','", (From p As Warehouse In WareHouse Select Replace(p.WarehouseNo, "'", "''")).ToArray)
        Else
            Return New DataTable
        End If

        SQLCommand = " Where " & DbTable.Product & "." & DbColumns.WarehouseNo & " IN ('" & AllWareHouse & "') "

        Dim allproduct As String
        If Product.Count > 0 Then
            allproduct = String.Join("','", (From p As Product In Product Select Replace(p.ProductNo, "'", "''")).ToArray)
            AllWareHouse = allproduct
        Else
            Return New DataTable
        End If
        SQLCommand = SQLCommand & " AND " & DbTable.Product & "." & DbColumns.ProductNo & " IN ('" & allproduct & "') "

        'Brand
        Dim allbrand As String
        If Brand.Count > 0 Then
            allbrand = String.Join("','", (From p As Brand In Brand Select Replace(p.BrandNo, "'", "''")).ToArray)
            AllWareHouse = allbrand
        Else
            Return New DataTable
        End If
        SQLCommand = SQLCommand & " AND " & DbTable.Product & "." & DbColumns.BrandNo & " IN ('" & allbrand & "') "

        'Salesman
        Dim allSalesman As String
        If Salesman.Count > 0 Then
            allSalesman = String.Join("','", (From p As Salesman In Salesman Select Replace(p.SalesmanNo, "'", "''")).ToArray)
            AllWareHouse = allSalesman
        Else
            Return New DataTable
        End If
        SQLCommand = SQLCommand & " AND " & DbTable.POSSales & "." & DbColumns.SalesmanNo & " IN ('" & allSalesman & "') "
        If Not AdditionalColumnWhere.Trim = "" Then
            SQLCommand = SQLCommand & AdditionalColumnWhere
        End If

        If FromDate.HasValue AndAlso ToDate.HasValue Then
            SQLCommand = SQLCommand & " AND " & DbTable.POSSales & "." & DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbTable.POSSales & "." & DbColumns.SalesDate & " <= '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        SQLCommand = SQLCommand & " Order By " & DbColumns.ProductNo
        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailInherit, SQLCommand)


        Return Fill(CommandType.Text, SQL)
    End Function

    Public Function CreateQueueCurrentReport(ByVal FromDate As Date?,
                                           ByVal ToDate As Date?,
                                           ByVal UserNames As List(Of User)) As DataTable
        Dim AllUser As String = ""
        Dim SQLCommand As String
        Dim SQL As String
        SQLCommand = ""
        AllUser = ""
        If Not UserNames Is Nothing AndAlso UserNames.Count > 0 Then
            AllUser = String.Join("','", (From p In UserNames Select Replace(p.UserName, "'", "''")).ToArray)
        Else
            Return New DataTable
        End If
        SQLCommand = " Where " & DbTable.QueueCurrent & "." & DbColumns.UserName & " IN ('" & AllUser & "' ) AND " & DbTable.QueueCurrent & "." & DbColumns.FinishDate & " IS NOT NULL "


        If FromDate.HasValue AndAlso ToDate.HasValue Then
            SQLCommand = SQLCommand & " AND Cast(" & DbTable.QueueCurrent & "." & DbColumns.QueueDate & " as Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbTable.QueueCurrent & "." & DbColumns.FinishDate & " as Date) <= '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If


        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.QueueCurrentInherit, SQLCommand)

        Return Fill(CommandType.Text, SQL)
    End Function

    Public Function GetSalesOrder(Optional SalesmanNo As String = "", Optional OrderDate As Date() = Nothing, Optional Filter As String = "") As List(Of SalesOrderInherit)
        Dim param As New List(Of String)
        Dim SQLCommand As String = String.Format("WHERE ({{0}}='' OR {0}.{1}={{0}}) ", DbTable.SalesOrder, DbColumns.SalesmanNo)
        param.Add(SalesmanNo)

        SQLCommand &= String.Format(" AND ({{1}}='' OR {0}.{1} LIKE '%'+{{1}}+'%' OR {0}.{2} LIKE '%'+{{1}}+'%' OR {0}.{3} LIKE '%'+{{1}}+'%' OR {4}.{5} LIKE '%'+{{1}}+'%' OR {4}.{6} LIKE '%'+{{1}}+'%')", DbTable.SalesOrder, DbColumns.SalesOrderNo, DbColumns.SalesOrderID, DbColumns.CustomerNo, DbTable.Customer, DbColumns.CustomerID, DbColumns.CustomerName)
        param.Add(Filter)

        If OrderDate IsNot Nothing Then
            SQLCommand &= String.Format("AND ({0}.{1} BETWEEN {{2}} AND {{3}})", DbTable.SalesOrder, DbColumns.OrderDate)
            param.Add(OrderDate(0).ToString(MySettings.InternationalDateFormat))
            param.Add(OrderDate(1).ToString(MySettings.InternationalDateFormat))
        End If

        Return SelectInherit(Of SalesOrderInherit)(EnumSelectInheritType.SalesOrderInherit, SQLCommand, param.ToArray)
    End Function
    Public Function GetSalesOrderByNo(SalesOrderNo As String, Optional SalesmanNo As String = "") As SalesOrderInherit
        Dim SQLCommand As String = String.Format("WHERE ({{0}}='' OR {0}.{1}={{0}}) AND {0}.{2}={{1}}", DbTable.Sales, DbColumns.SalesmanNo, DbColumns.SalesNo)
        Dim param() As String = {SalesmanNo, SalesOrderNo}
        Dim Obj As List(Of SalesOrderInherit) = SelectInherit(Of SalesOrderInherit)(EnumSelectInheritType.SalesInherit, SQLCommand, param)
        If Not Obj Is Nothing Then
            Return Obj.FirstOrDefault
        Else
            Return Nothing
        End If
    End Function
    Public Function GetSalesOrderByID(SalesOrderID As String, Optional SalesmanNo As String = "") As SalesOrderInherit
        Dim SQLCommand As String = String.Format("WHERE ({{0}}='' OR {0}.{1}={{0}}) AND {0}.{2}={{1}}", DbTable.Sales, DbColumns.SalesmanNo, DbColumns.SalesID)
        Dim param() As String = {SalesmanNo, SalesOrderID}
        Dim Obj As List(Of SalesOrderInherit) = SelectInherit(Of SalesOrderInherit)(EnumSelectInheritType.SalesInherit, SQLCommand, param)
        If Not Obj Is Nothing Then
            Return Obj.FirstOrDefault
        Else
            Return Nothing
        End If
    End Function

    Public Function IsActivationKeyValid() As Boolean
        Dim LicenseData As Hashtable = LoadLicense()
        If LicenseData Is Nothing Then Return False
        Dim SerialKey As String = LicenseData.Item(_SerialKey).ToString
        Dim ActivationKey As String = LicenseData.Item(_ActivationKey).ToString

        If ValidateKey(SerialKey, ActivationKey, False) Then
            LicenseData.Item(_LastUsedDate) = Date.Now
            If CInt(LicenseData.Item(_ActivationDays)) > -1 Then
                LicenseData.Item(_ActivationDayLeft) = CInt(LicenseData.Item(_ActivationDays)) - DateDiff(DateInterval.Day, CDate(LicenseData.Item(_ActivationDate)).Date, Date.Now.Date)
            End If

            SaveLicense(LicenseData)
            Return True
        Else

            LicenseData.Item(_LastUsedDate) = Date.Now
            SaveLicense(LicenseData)
            Return False

        End If
    End Function
    Private Function ValidateKey(SerialKey As String, ActivationKey As String, IsSave As Boolean) As Boolean
        Dim CurrentLicensePath As String
        Dim DayLeft As Integer
        IxroRel.Cryptography.TripleDES.Key = TripleDesKey2
        IxroRel.Cryptography.TripleDES.IV = TripleDesIV2

        If IxroRel.Cryptography.TripleDES.Encrypt(SerialKey) = ActivationKey Then
            Dim LicenseData As Hashtable = LoadLicense()
            CurrentLicensePath = My.Application.Info.DirectoryPath
            If LicenseData.Item(_LicensePath).ToString <> CurrentLicensePath Then Return False

            DayLeft = CInt(LicenseData.Item(_ActivationDayLeft))

            If CInt(LicenseData.Item(_ActivationDays)) > -1 Then
                If DayLeft <= 0 Then
                    If Not IsSave Then Return False
                Else
                    If CDate(LicenseData.Item(_LastUsedDate)) < CDate(LicenseData.Item(_ActivationDate)) Then If Not IsSave Then Return False
                    If Date.Now.Date < CDate(LicenseData.Item(_ActivationDate)).Date Then If Not IsSave Then Return False
                    If Date.Now.Date < CDate(LicenseData.Item(_LastUsedDate)).Date Then If Not IsSave Then Return False

                    If DateDiff(DateInterval.Day, CDate(LicenseData.Item(_LastUsedDate)).Date, CDate(LicenseData.Item(_ActivationDate)).Date) > CInt(LicenseData.Item(_ActivationDays)) Then If Not IsSave Then Return False
                End If
            End If
            If IsSave Then
                If LicenseData Is Nothing Then Return False
                LicenseData.Item(_ActivationKey) = ActivationKey
                LicenseData.Item(_ActivationDate) = Date.Now
                LicenseData.Item(_LastUsedDate) = Date.Now
                If CInt(LicenseData.Item(_ActivationDays)) > -1 Then
                    LicenseData.Item(_ActivationDayLeft) = CInt(LicenseData.Item(_ActivationDays)) - DateDiff(DateInterval.Day, CDate(LicenseData.Item(_ActivationDate)).Date, Date.Now.Date)
                End If
                SaveLicense(LicenseData)
            End If
        Else
            Return False
        End If
        Return True
    End Function

    Private Function LoadLicense() As Hashtable
        If My.Computer.FileSystem.FileExists(LicenseFile) Then
            Dim Fs As New FileStream(LicenseFile, FileMode.Open)
            Dim Bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Bf.Binder = New LicenseSerializationBinder
            Dim Data As Hashtable = Bf.Deserialize(Fs)
            Fs.Close()
            Return Data
        Else
            Return Nothing
        End If
    End Function
    Private Sub SaveLicense(obj As Object)
        If My.Computer.FileSystem.FileExists(LicenseFile) Then
            My.Computer.FileSystem.DeleteFile(LicenseFile)
        End If
        Dim Fs As New FileStream(LicenseFile, FileMode.Create)
        Dim Bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        InsertLog(EnumActionType.Insert, Nothing, Nothing, 0, "Registration", Nothing, Nothing)
        Bf.Serialize(Fs, obj)
        Fs.Close()
    End Sub
    Public Function ValidateKey(SerialKey As String, ActivationKey As String) As Boolean
        Return ValidateKey(SerialKey, ActivationKey, True)
    End Function

    Public Function GenerateSerialKey() As String
        Dim SerialKey As String
        Dim LicenseData As Hashtable = LoadLicense()
        If Not LicenseData Is Nothing Then
            If LicenseData.Item(_ActivationKey).ToString.Trim = "" Then
                Return LicenseData.Item(_SerialKey).ToString
            End If
        End If

        Dim NewLicense As New Hashtable
        Dim Rnd As New Random

        SerialKey = Rnd.Next(0, 999999999) + Rnd.Next(0, 999999999)
        SerialKey &= "+" & IxroRel.SystemInformation.MyComputer.GetDiskDriveSignaturer()
        SerialKey &= "+" & Rnd.Next(0, 999999999)
        SerialKey &= "+" & IxroRel.SystemInformation.MyComputer.GetDiskDriveSignaturer()
        SerialKey &= "+" & Rnd.Next(0, 999999999)
        SerialKey &= "+" & IxroRel.SystemInformation.MyComputer.GetProcessorID
        SerialKey &= "+" & Rnd.Next(0, 999999999)
        SerialKey &= "+" & IxroRel.SystemInformation.MyComputer.GetBaseProduct
        SerialKey &= "+" & Rnd.Next(0, 999999999)
        SerialKey &= "+" & IxroRel.SystemInformation.MyComputer.GetWindowsSerialNumber
        SerialKey &= "+" & Rnd.Next(0, 999999999)
        SerialKey &= "+" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
        SerialKey &= "+" & Rnd.Next(0, 999999999)

        IxroRel.Cryptography.TripleDES.Key = TripleDesKey1
        IxroRel.Cryptography.TripleDES.IV = TripleDesIV1
        SerialKey = IxroRel.Cryptography.TripleDES.Encrypt(SerialKey)

        NewLicense.Add(_SerialKey, SerialKey)
        NewLicense.Add(_ActivationKey, "")
        NewLicense.Add(_LicensePath, My.Application.Info.DirectoryPath)
        NewLicense.Add(_ActivationDate, Date.Now)
        NewLicense.Add(_ActivationDays, _DefaultActivationDays)
        NewLicense.Add(_LastUsedDate, Date.Now)
        NewLicense.Add(_ActivationDayLeft, _DefaultActivationDays)


        SaveLicense(NewLicense)
        Return SerialKey

    End Function
    Public Function SaveUserAttendance(Data As UserAttendance, Optional IsCommit As Boolean = True) As Boolean
        Try
            If IsCommit Then BeginTransaction(_TransactionIsoLevel)
            AddInsertTransactionObject(Data)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(61, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    Public Function DeleteUserAttendance(Data As UserAttendance, Optional IsCommit As Boolean = True) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            AddDeleteTransactionObject(Data)
            If IsCommit Then Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(61, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    Public Function SaveUserAttendanceImage(Data As UserAttendanceImage, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then BeginTransaction(_TransactionIsoLevel)
            AddInsertTransactionObject(Data)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(62, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    Public Function DeleteUserAttendanceImage(Data As UserAttendanceImage, IsCommit As Boolean) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            If Not Data Is Nothing Then
                AddDeleteTransactionObject(Data)
            End If

            If IsCommit Then Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(62, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    Private NotInheritable Class LicenseSerializationBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            If assemblyName IsNot Nothing AndAlso assemblyName.StartsWith("mscorlib,") Then
                Select Case typeName
                    Case GetType(Hashtable).FullName, GetType(String).FullName, GetType(Date).FullName,
                         GetType(Integer).FullName, GetType(Long).FullName, GetType(Object()).FullName
                        Return Nothing
                End Select
            End If
            Throw New System.Runtime.Serialization.SerializationException("Unexpected type in license file.")
        End Function
    End Class

End Class
End Namespace

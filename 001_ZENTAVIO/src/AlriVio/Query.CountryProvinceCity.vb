' Persists master records (lockers, feedback, areas, templates, regions, branches, countries,
' provinces, cities and queue departments) through the inherited framework's transaction queue,
' writing an audit entry with each change. Every save method logs the action, queues the record
' with AddInsertTransactionObject and calls Commit. IsCommit decides whether the method begins the
' transaction itself and whether the log says Insert or Update. Most delete methods, when IsCommit
' is True, first refuse a record that is still counted in a dependent table, then ask
' CheckDeleteAuthorization, then begin a transaction, capture the old XML into the ByRef
' OldObject, queue the delete, log and commit. Failures inside each Try are rolled back and
' reported through OnErrorOccured rather than thrown, and the Boolean result tells the caller
' whether the method got to its end.
Imports IxroRel
Imports System.Data
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports System.Transactions
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Property"
#End Region

    ''' <summary>
    ''' Writes the audit entry first and then queues the locker, so both go out under the single
    ''' Commit below. IsCommit True begins the transaction here and labels the log entry Insert.
    ''' IsCommit False labels it Update and begins no transaction in this method.
    ''' </summary>
    Public Function SaveLoker(ByVal NewRoom As Loker, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                ' OldObject is only read here and passed to InsertLog, and the locker number
                ' becomes the logged key.
                Call InsertLog(EnumActionType.Insert, NewRoom.LokerNo.ToString, , EnumSource.Loker, "Loker", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewRoom.LokerNo.ToString, , EnumSource.Loker, "Loker", , OldObject)
            End If

            ' The record is queued after the log call and inside the same Try, so a failure in
            ' either step leads to the same rollback.
            Call Me.AddInsertTransactionObject(NewRoom)

            ' Commit is reached on both IsCommit branches. If InsertLog, the queued insert or the
            ' commit throws, control jumps to the Catch and _Result stays False.
            Commit()

            _Result = True
        Catch ex As Exception
            ' Rolling back before reporting discards the log entry and the queued insert together.
            ' The exception message is forwarded in an ErrorInfo tagged Critical, and no exception
            ' leaves the method.
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.InsertToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        ' True only when every step through Commit finished, so callers must check this flag
        ' because failures arrive through OnErrorOccured instead of as exceptions.
        Return _Result
    End Function
    ''' <summary>
    ''' Same flow as SaveLoker for a feedback record, keyed by FeedbackNo in the log: IsCommit picks
    ''' Insert or Update and decides whether the transaction is begun here.
    ''' </summary>
    Public Function SaveFeedback(ByVal NewRoom As Feedback, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, NewRoom.FeedbackNo.ToString, , EnumSource.FeedBack, "Feedback", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewRoom.FeedbackNo.ToString, , EnumSource.FeedBack, "Feedback", , OldObject)
            End If

            Call Me.AddInsertTransactionObject(NewRoom)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            ' Like SaveLoker this uses InsertToDatabaseFail, whereas the other save methods in
            ' this class report SaveDataFail or SaveToDatabaseFail.
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.InsertToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Deletes a feedback record in two modes. With IsCommit True it checks references, authorizes,
    ''' logs and commits on its own. With IsCommit False it skips the check and authorization,
    ''' begins a transaction and queues the delete, but neither logs nor commits. OldObject is an
    ''' output here.
    ''' </summary>
    Public Function DeleteFeedback(ByVal EditedFeedback As Feedback, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        ' _AccessPin is handed to CheckDeleteAuthorization, and this method does not pass it on to
        ' InsertLog.
        Dim _AccessPin As User = Nothing
        ' Holds the COUNT result from SelectRecord, and any value above zero blocks the delete.
        Dim _Counter As Double = 0

        If IsCommit Then

            ' Counts POSFeedback rows carrying this FeedbackNo, with _NOLOCK appended to the table
            ' name. For example, a feedback used by 3 rows returns 3 and the method stops below,
            ' while an unused one returns 0 and continues to authorization.
            _Counter = SelectRecord("COUNT", DbTable.POSFeedback & _NOLOCK, DbColumns.FeedbackNo, DbColumns.FeedbackNo, EditedFeedback.FeedbackNo)
            If _Counter > 0 Then
                ' The rejection uses DeleteFromDatabaseFailReferenced with a message naming the
                ' feedback, and the method returns before any transaction is begun, so there is
                ' nothing to roll back.
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Feedback " + EditedFeedback.FeedbackName + " tidak bisa dihapus karena terdapat di menu POS Feedback", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' Authorization is asked only after the reference check passes, and a refusal returns
            ' False without this method reporting an error itself.
            If Not Me.CheckDeleteAuthorization(Query.ModuleItemTypes.Feedback, _AccessPin) Then Return False
        End If
        ' The checks above sit outside the Try, so an exception from SelectRecord or
        ' CheckDeleteAuthorization is neither caught nor rolled back here and reaches the caller.
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            ' The XML is fetched inside the transaction and before the delete is queued, then
            ' assigned to the ByRef OldObject so the caller receives it in both modes.
            OldObject = GetOldObjectXML(EditedFeedback.FeedbackNo.ToString, Query.EnumSource.FeedBack)
            Call Me.AddDeleteTransactionObject(EditedFeedback)
            ' On the IsCommit False path the log entry and Commit are skipped, yet _Result is
            ' still set to True, meaning only that the delete was queued.
            If IsCommit Then
                Call InsertLog(EnumActionType.Delete, EditedFeedback.FeedbackNo.ToString, , EnumSource.FeedBack, "Feedback", , OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            ' Rolls back whatever was begun and queued, then reports DeleteToDatabaseFail with the
            ' exception message.
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Same two-mode delete as DeleteFeedback, for a locker. The blocking reference is a POSSales
    ''' row with this LokerNo, and authorization uses the Locker module.
    ''' </summary>
    Public Function DeleteLoker(ByVal EditedRoom As Loker, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing
        Dim _Counter As Double = 0

        If IsCommit Then

            ' Example: a locker that appears on 2 sales rows yields 2, so an error naming the
            ' locker is raised and False returned, while 0 lets the delete proceed.
            _Counter = SelectRecord("Count", DbTable.POSSales & _NOLOCK, DbColumns.LokerNo, DbColumns.LokerNo, EditedRoom.LokerNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Loker " + EditedRoom.LokerName + " tidak bisa dihapus karena terdapat di menu POS Penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not Me.CheckDeleteAuthorization(Query.ModuleItemTypes.Locker, _AccessPin) Then Return False
        End If
        Try
            ' Begun on both IsCommit paths, but committed below only when IsCommit is True.
            Call BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedRoom.LokerNo.ToString, Query.EnumSource.Loker)
            Call Me.AddDeleteTransactionObject(EditedRoom)
            If IsCommit Then
                Call InsertLog(EnumActionType.Delete, EditedRoom.LokerNo.ToString, , EnumSource.Loker, "Loker", , OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Saves an area in the same log, queue, Commit order as SaveLoker, keyed by AreaNo, and
    ''' failures use SaveDataFail.
    ''' </summary>
    Public Function SaveArea(ByVal NewArea As Area, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, NewArea.AreaNo.ToString, , EnumSource.Area, "Area", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewArea.AreaNo.ToString, , EnumSource.Area, "Area", , OldObject)
            End If

            Call Me.AddInsertTransactionObject(NewArea)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Deleting an area needs two clean reference checks, run in order: first rows in Table that
    ''' carry the AreaNo, then roles whose DefaultAreaNo points at it.
    ''' </summary>
    Public Function DeleteArea(ByVal EditedArea As Area, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing
        Dim _Counter As Double = 0

        If IsCommit Then

            ' Any positive count here stops the method before the Roles check, so a role reference
            ' is reported only when no table row uses the area.
            _Counter = SelectRecord("Count", DbTable.Table & _NOLOCK, DbColumns.AreaNo, DbColumns.AreaNo, EditedArea.AreaNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Area " + EditedArea.AreaName + " tidak bisa dihapus karena terdapat di menu tabel", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' This second count matches the DefaultAreaNo column of Roles rather than AreaNo, and
            ' runs only after the table count came back 0.
            _Counter = SelectRecord("Count", DbTable.Roles & _NOLOCK, DbColumns.DefaultAreaNo, DbColumns.DefaultAreaNo, EditedArea.AreaNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Area " + EditedArea.AreaName + " tidak bisa dihapus karena terdapat di menu role", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' Authorization uses the Area module and is asked only once both counts are 0.
            If Not Me.CheckDeleteAuthorization(Query.ModuleItemTypes.Area, _AccessPin) Then Return False
        End If
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedArea.AreaNo.ToString, Query.EnumSource.Area)
            Call Me.AddDeleteTransactionObject(EditedArea)
            If IsCommit Then
                ' Unlike the other deletes in this class, the area delete passes _AccessPin into
                ' InsertLog after handing it to CheckDeleteAuthorization.
                Call InsertLog(EnumActionType.Delete, EditedArea.AreaNo.ToString, , EnumSource.Area, "Area", _AccessPin, OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            RollBack()
            ' Area, template and region failures report DeleteDataFail.
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Templates are logged without a record key: the second InsertLog argument is Nothing and the
    ''' TemplateID goes into the description text. So TemplateID 7 yields "Template dengan ID 7" on
    ''' the Update path and the same text prefixed with Insert on the Insert path.
    ''' </summary>
    Public Function SaveTemplate(ByVal NewTemplate As Template, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, Nothing, , EnumSource.Template, "Insert Template dengan ID " & NewTemplate.TemplateID.ToString, , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, Nothing, , EnumSource.Template, "Template dengan ID " & NewTemplate.TemplateID.ToString, , OldObject)
            End If

            ' Queued after the log call and committed on both paths, matching the other save
            ' methods.
            Call Me.AddInsertTransactionObject(NewTemplate)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function


    ''' <summary>
    ''' Template deletes have no reference check. With IsCommit True only CheckDeleteAuthorization
    ''' guards the delete, and with IsCommit False nothing is checked before the transaction begins.
    ''' </summary>
    Public Function DeleteTemplate(ByVal EditedTemplate As Template, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing

        If IsCommit Then
            If Not Me.CheckDeleteAuthorization(Query.ModuleItemTypes.Template, _AccessPin) Then Return False
        End If
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            ' TemplateID keys the XML lookup, matching the ID written into the delete log's
            ' description.
            OldObject = GetOldObjectXML(EditedTemplate.TemplateID.ToString, Query.EnumSource.Template)
            Call Me.AddDeleteTransactionObject(EditedTemplate)
            If IsCommit Then
                Call InsertLog(EnumActionType.Delete, Nothing, , EnumSource.Template, "Template dengan ID " & EditedTemplate.TemplateID.ToString, , OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Region saves pass RegionID to InsertLog alongside RegionNo, an argument the other save
    ''' methods leave empty. The flow is otherwise the same as SaveLoker.
    ''' </summary>
    Public Function SaveRegion(ByVal NewRegion As Region, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, NewRegion.RegionNo.ToString, NewRegion.RegionID, EnumSource.Region, "Region", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewRegion.RegionNo.ToString, NewRegion.RegionID, EnumSource.Region, "Region", , OldObject)
            End If

            Call Me.AddInsertTransactionObject(NewRegion)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' A region cannot be deleted while a customer or prospective customer row carries its
    ''' RegionNo. Customers are checked first, so when both tables reference it the customer message
    ''' is the one reported.
    ''' </summary>
    Public Function DeleteRegion(ByVal EditedRegion As Region, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing
        Dim _Counter As Double = 0

        If IsCommit Then
            _Counter = SelectRecord("Count", DbTable.Customer & _NOLOCK, DbColumns.RegionNo, DbColumns.RegionNo, EditedRegion.RegionNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Wilayah " + EditedRegion.RegionName + " tidak bisa dihapus karena terdapat di menu Pelanggan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Runs only when the customer count was 0, and applies the same RegionNo match to
            ' ProspectiveCustomer.
            _Counter = SelectRecord("Count", DbTable.ProspectiveCustomer & _NOLOCK, DbColumns.RegionNo, DbColumns.RegionNo, EditedRegion.RegionNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Wilayah " + EditedRegion.RegionName + " tidak bisa dihapus karena terdapat di menu Prospective Pelanggan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(Query.ModuleItemTypes.Region, _AccessPin) Then Return False
        End If
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedRegion.RegionNo.ToString, Query.EnumSource.Region)
            Call AddDeleteTransactionObject(EditedRegion)
            If IsCommit Then
                ' The delete log repeats the RegionNo plus RegionID pair that SaveRegion writes.
                Call InsertLog(EnumActionType.Delete, EditedRegion.RegionNo.ToString, EditedRegion.RegionID, EnumSource.Region, "Region", , OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' The parameter named EditedCategory holds a Branch. Its reference check gives SelectRecord
    ''' ImportAccountHistoryNo and BranchNo as the two column arguments, where the other checks here
    ''' pass the same column twice.
    ''' </summary>
    Public Function DeleteBranch(ByVal EditedCategory As Branch, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing
        Dim _Counter As Double = 0

        If IsCommit Then
            _Counter = SelectRecord("Count", DbTable.ImportAccountHistory & _NOLOCK, DbColumns.ImportAccountHistoryNo, DbColumns.BranchNo, EditedCategory.BranchNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Cabang " + EditedCategory.BranchName + " tidak bisa dihapus karena terdapat di menu Import Account History", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Authorization uses the Cabang module, while the log source below is
            ' EnumSource.Branch.
            If Not CheckDeleteAuthorization(Query.ModuleItemTypes.Cabang, _AccessPin) Then Return False
        End If
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            ' The branch number keys both the XML lookup and the log entry.
            OldObject = GetOldObjectXML(EditedCategory.BranchNo.ToString, Query.EnumSource.Branch)
            Call AddDeleteTransactionObject(EditedCategory)
            If IsCommit Then
                Call InsertLog(EnumActionType.Delete, EditedCategory.BranchNo.ToString, , EnumSource.Branch, "Branch", , OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            RollBack()
            ' Branch, country, province and city deletes report DeleteFromDatabaseFail, not the
            ' DeleteDataFail or DeleteToDatabaseFail codes used earlier.
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Country, province and city saves share one shape, with parameters named NewCity whatever the
    ''' type. Each one logs by its own number field, queues the record, commits and reports failures
    ''' as SaveToDatabaseFail.
    ''' </summary>
    Public Function SaveCountry(ByVal NewCity As Country, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, NewCity.CountryNo.ToString, , EnumSource.Country, "Country", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewCity.CountryNo.ToString, , EnumSource.Country, "Country", , OldObject)
            End If

            Call Me.AddInsertTransactionObject(NewCity)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.SaveToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' A country stays undeletable while a Branch row carries its CountryNo. The province and city
    ''' deletes below run the same Branch count on their own number columns.
    ''' </summary>
    Public Function DeleteCountry(ByVal EditedCity As Country, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing
        Dim _Counter As Double = 0

        If IsCommit Then
            ' Example: two branches in this country give 2, so the error names the country and
            ' False is returned before authorization is asked.
            _Counter = SelectRecord("Count", DbTable.Branch & _NOLOCK, DbColumns.CountryNo, DbColumns.CountryNo, EditedCity.CountryNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Negara " + EditedCity.CountryName + " tidak bisa dihapus karena terdapat di menu Cabang", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(Query.ModuleItemTypes.Negara, _AccessPin) Then Return False
        End If
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            ' Fetched before the delete is queued and stored in OldObject, which both the caller
            ' and the log below receive.
            OldObject = GetOldObjectXML(EditedCity.CountryNo.ToString, Query.EnumSource.Country)
            Call AddDeleteTransactionObject(EditedCity)
            If IsCommit Then
                Call InsertLog(EnumActionType.Delete, EditedCity.CountryNo.ToString, , EnumSource.Country, "Country", , OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Saves a province by the same steps as SaveCountry, logging under ProvinceNo.
    ''' </summary>
    Public Function SaveProvince(ByVal NewCity As Province, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, NewCity.ProvinceNo.ToString, , EnumSource.Province, "Province", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewCity.ProvinceNo.ToString, , EnumSource.Province, "Province", , OldObject)
            End If

            Call Me.AddInsertTransactionObject(NewCity)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.SaveToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Province delete: the same Branch reference check keyed by ProvinceNo, with authorization
    ''' under the Provinsi module.
    ''' </summary>
    Public Function DeleteProvince(ByVal EditedCity As Province, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing
        Dim _Counter As Double = 0

        If IsCommit Then
            _Counter = SelectRecord("Count", DbTable.Branch & _NOLOCK, DbColumns.ProvinceNo, DbColumns.ProvinceNo, EditedCity.ProvinceNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Provinsi " + EditedCity.ProvinceName + " tidak bisa dihapus karena terdapat di Cabang", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(Query.ModuleItemTypes.Provinsi, _AccessPin) Then Return False
        End If
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            ' The XML is taken by ProvinceNo under EnumSource.Province before the delete is
            ' queued.
            OldObject = GetOldObjectXML(EditedCity.ProvinceNo.ToString, Query.EnumSource.Province)
            Call AddDeleteTransactionObject(EditedCity)
            If IsCommit Then
                Call InsertLog(EnumActionType.Delete, EditedCity.ProvinceNo.ToString, , EnumSource.Province, "Province", , OldObject)

                Commit()
            End If
            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Saves a city with the same log, queue insert and Commit sequence, logging under CityNo.
    ''' </summary>
    Public Function SaveCity(ByVal NewCity As City, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, NewCity.CityNo.ToString, , EnumSource.City, "City", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewCity.CityNo.ToString, , EnumSource.City, "City", , OldObject)
            End If

            Call Me.AddInsertTransactionObject(NewCity)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.SaveToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Saves a queue department with the common log, queue insert and Commit sequence, logging
    ''' under QueueDepartmentNo and reporting failures as SaveToDatabaseFail.
    ''' </summary>
    Public Function SaveQueueDepartment(ByVal NewQueueDepartment As QueueDepartment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False

        Try
            If IsCommit Then
                Call BeginTransaction(_TransactionIsoLevel)
                Call InsertLog(EnumActionType.Insert, NewQueueDepartment.QueueDepartmentNo.ToString, , EnumSource.QueueDepartment, "QueueDepartment", , OldObject)
            Else
                Call InsertLog(EnumActionType.Update, NewQueueDepartment.QueueDepartmentNo.ToString, , EnumSource.QueueDepartment, "QueueDepartment", , OldObject)
            End If

            Call Me.AddInsertTransactionObject(NewQueueDepartment)

            Commit()

            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.SaveToDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' City delete mirrors DeleteProvince with CityNo and the Kota module. With IsCommit False the
    ''' Branch check and authorization are skipped, and the transaction is left open with the delete
    ''' queued.
    ''' </summary>
    Public Function DeleteCity(ByVal EditedCity As City, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _Result As Boolean = False
        Dim _AccessPin As User = Nothing
        Dim _Counter As Double = 0

        If IsCommit Then
            ' Counts Branch rows whose CityNo matches, and any result above 0 blocks the delete.
            _Counter = SelectRecord("Count", DbTable.Branch & _NOLOCK, DbColumns.CityNo, DbColumns.CityNo, EditedCity.CityNo)
            If _Counter > 0 Then
                Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFailReferenced, "Kota " + EditedCity.CityName + " tidak bisa dihapus karena terdapat di menu Cabang", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(Query.ModuleItemTypes.Kota, _AccessPin) Then Return False
        End If
        Try
            Call BeginTransaction(_TransactionIsoLevel)

            ' The city's XML is fetched and handed back through OldObject before
            ' AddDeleteTransactionObject queues the removal.
            OldObject = GetOldObjectXML(EditedCity.CityNo.ToString, Query.EnumSource.City)
            Call AddDeleteTransactionObject(EditedCity)
            If IsCommit Then
                Call InsertLog(EnumActionType.Delete, EditedCity.CityNo.ToString, , EnumSource.City, "City", , OldObject)

                Commit()
            End If
            ' As in every delete here, True on the IsCommit False path means the delete was
            ' queued, not committed.
            _Result = True
        Catch ex As Exception
            RollBack()
            Call OnErrorOccured(Me, New ErrorInfo(GlobalEnum.ErrorList.DeleteFromDatabaseFail, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return _Result
    End Function
End Class
End Namespace

' Carries one error's number, description and severity as event arguments, alongside a set of
' numeric code enums that supply those numbers. A caller builds an ErrorInfo through either
' constructor, both of which end in the first one. The values are read back through read-only
' properties. Every enum here numbers its members from 1, and the same integers recur across
' different enums.
Namespace AlriVio
    Public Class ErrorInfo
        Inherits EventArgs

        ''' <summary>
        ''' Members start at 1, so an unset ErrorType (0) matches neither Critical nor Information.
        ''' </summary>
        Enum ErrorType
            Critical = 1
            Information = 2
            ' Names the callers use for the members above
            ErrorTypeError = Critical
            ErrorTypeWarning = Information
        End Enum

        ''' <summary>
        ''' Stored as a plain Integer rather than an enum, so a member of any code enum below goes
        ''' in as its number and its source enum is not kept.
        ''' </summary>
        Private _ErrorNo As Integer
        Private _Error As String
        Private _UserErrorInfo As String
        Private _ErrorKind As ErrorType

        ''' <summary>
        ''' Every property is read-only, so values stored here cannot change afterwards.
        ''' </summary>
        Public Sub New(ErrorNo As Integer,
                       Errors As String,
                       Optional tipe As ErrorType = ErrorType.Critical)

            ' With tipe omitted the kind is Critical, so New ErrorInfo(7, "Query failed") reports
            ' ErrorNo 7 and ErrorKind Critical (1).
            _ErrorNo = ErrorNo
            _Error = Errors
            _UserErrorInfo = UserInfo
            _ErrorKind = tipe
        End Sub

        ''' <summary>
        ''' The same error given by name: New ErrorInfo(ErrorType:=..., ErrorNumber:=..., ErrorDescription:=...).
        ''' </summary>
        Public Sub New(ErrorType As ErrorType, ErrorNumber As Integer, ErrorDescription As String)
            ' Arguments are reordered to number, description and kind, so New
            ' ErrorInfo(ErrorType.Information, 6, "x") stores exactly what New ErrorInfo(6, "x",
            ' ErrorType.Information) would.
            Me.New(ErrorNumber, ErrorDescription, ErrorType)
        End Sub

        ReadOnly Property ErrorKind As ErrorType
            Get
                Return _ErrorKind
            End Get
        End Property
        ''' <summary>
        ''' Shares the class name but returns the description text given as Errors, not the object
        ''' itself.
        ''' </summary>
        ReadOnly Property ErrorInfo As String
            Get
                Return _Error
            End Get
        End Property

        ReadOnly Property ErrorNo As Integer
            Get
                Return _ErrorNo
            End Get
        End Property

        ReadOnly Property UserInfo As String
            Get
                Return _UserErrorInfo
            End Get
        End Property


        ' The error numbers that callers pass as ErrorNo, grouped as they name them.
        Public Enum EnumErrorCode
            DATA_SALES_ALREADY_VALIDATE = 1
            DbConnectionErr = 2
            ERR_CannotDeleteCategory = 3
            ERR_MainformError = 4
            ERR_UnhandledException = 5
            ErrorDeletingData = 6
            ErrorQuery = 7
            FAILED_DELETE_RECEIVING = 8
            FAILED_SAVE_RECEIVING = 9
            POSCouldNotBeDeleted = 10
            QTY_RECEIVED_EXCEEDED = 11
            RecordUpdateFailedWhileNothingChanged = 12
        End Enum
        ''' <summary>
        ''' Numbers overlap between enums: EnumErrorCodeType.SaveShipmentFailed and
        ''' Code.DatabaseError are 5 and 1, the same as EnumErrorCode.ERR_UnhandledException and
        ''' DATA_SALES_ALREADY_VALIDATE, so an ErrorNo alone cannot tell which enum it came from.
        ''' </summary>
        Public Enum EnumErrorCodeType
            DeleteFailed = 1
            DeleteMasterFailed = 2
            DeleteShipmentFailed = 3
            SaveMasterFailed = 4
            SaveShipmentFailed = 5
        End Enum
        Public Enum Code
            DatabaseError = 1
            DeleteFailed = 2
            SaveFailed = 3
        End Enum
        Public Enum ErrorCode
            Custom = 1
            DataValidate = 2
            DeleteUserLog = 3
            Other = 4
            RIDeleteFailed = 5
            ReceivedItemSqlFailed = 6
            ReceivingSqlFailed = 7
            RecordNotEmpty = 8
            SQLError = 9
            TransactionFailed = 10
        End Enum
        Public Enum Sender
            AccountStatement = 1
            AccountStatementBalance = 2
            DatabaseDeleteError = 3
            DatabaseError = 4
            DeliveryOrder = 5
        End Enum
        Public Enum Errors
            DBError = 1
            ErrorDataExist = 2
            ErrorFailedDeleteData = 3
            ErrorFailedSaveData = 4
        End Enum
        ''' <summary>
        ''' GeneralError here is 5, while EnumErrorMsgType.GeneralError is 2, so equal names do not
        ''' mean equal numbers.
        ''' </summary>
        Public Enum ErrorCodes
            BusinessLogicError = 1
            DataNotDeletedBySystem = 2
            DataNotSavedBySystem = 3
            DefaultError = 4
            GeneralError = 5
            SaveDataFail = 6
            UnknownError = 7
        End Enum
        Public Enum ErrorTypes
            DeleteItemTransferIn = 1
            SaveItemTransferIn = 2
            Validation = 3
        End Enum
    End Class


    ' Error numbers that Query passes as ErrorNo under these names.
    Public Enum ErrorNo
        ''' <summary>
        ''' This enum shares its name with the ErrorNo property, and its one member has the value 1,
        ''' the same as several other enums' first members.
        ''' </summary>
        RefValueNotFound = 1
    End Enum
    Public Enum MessageGeneratorCode
        CR00040 = 1
        RH00001 = 2
    End Enum
    Public Enum EnumErrorMsgType
        None = 1
        GeneralError = 2
        DeleteTablePOFailed = 3
        DeleteTableTableReservationFailed = 4
        InsertTablePOFailed = 5
        InsertTableTableReservationFailed = 6
    End Enum
    Public Enum EnumErrorSource
        Transaction = 1
    End Enum
    Public Enum EnumExceptionError
        DeleteError = 1
        ExecuteError = 2
        ValidationError = 3
    End Enum
    Public Enum ErrType
        CustomError = 1
        Exception = 2
        PurchasingOrderCannotSave = 3
    End Enum
    Public Enum MessageError
        UserError = 1
    End Enum
    ''' <summary>
    ''' Holds only a nested enum, reached as GlobalEnum.ErrorList; its SaveDataFail is 6, the same
    ''' value as ErrorCodes.SaveDataFail.
    ''' </summary>
    Public Class GlobalEnum
        Public Enum ErrorList
            DeleteDataFail = 1
            DeleteFromDatabaseFail = 2
            DeleteFromDatabaseFailReferenced = 3
            DeleteToDatabaseFail = 4
            InsertToDatabaseFail = 5
            SaveDataFail = 6
            SaveToDatabaseFail = 7
        End Enum
    End Class

End Namespace

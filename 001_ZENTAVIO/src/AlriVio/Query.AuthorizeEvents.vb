' Declares, inside the partial Query class, Byte- and Integer-backed enums for database-version
' comparison, authorization outcome and column data type, plus three handler delegate signatures
' using the sender-and-args pattern.
Imports BISP.BADGE
Imports BIS.SystemTableName
Imports IxroRel
Imports BISCommonVB.BISADO
Imports BIS.PeriodType
Imports ZENTAVIO.AlriVio.Stateless
Imports System.Transactions
Imports BISCommonVB.BISSystem
Imports BISCommonVB.BISDateTime
Imports System.Web
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "DataTable Structure"


    ''' <summary>
    ''' Aliases share values, so Below, DBversionSmaller and LowerThanApp all equal 2 and compare
    ''' equal.
    ''' </summary>
    Public Enum DatabaseVersionComparerType As Byte
        Same = 1
        LowerThanApp = 2
        HigherThanApp = 3
        ' Names the callers use for the members above
        Below = LowerThanApp
        DBVersionBigger = HigherThanApp
        DBversionEqual = Same
        DBversionSmaller = LowerThanApp
        SQLGreaterThanApp = HigherThanApp
    End Enum
#End Region

#Region "Deleteauthorization"
    Public Delegate Sub DeleteAuthorizeNeededEventHandler(sender As Object, e As DeleteAuthorizeEventArgs)
#End Region

#Region "BEFORE SEND CONFIRMATION"
    ''' <summary>
    ''' Handlers receive an AuthorizeNeededEventArgs as e.
    ''' </summary>
    Public Delegate Sub AuthorizeNeededEventHandler(sender As Object, e As AuthorizeNeededEventArgs)
#End Region

#Region "Temprarily"
    ''' <summary>
    ''' Every alias maps onto 0, 1 or 2; ToString on an aliased value may return any name sharing
    ''' it.
    ''' </summary>
    Public Enum AuthorizeType
        Allow = 1
        ''' <summary>
        ''' Being 0, Forbidden is also the default value of an uninitialized AuthorizeType.
        ''' </summary>
        Forbidden = 0
        Authorize = 2
        ' Names the callers use for the members above
        _False = Forbidden
        Denied = Forbidden
        Deny = Forbidden
        DontHave = Forbidden
        [False] = Forbidden
        Forbid = Forbidden
        Full = Allow
        NA = Forbidden
        No = Forbidden
        NoAccess = Forbidden
        NoAuth = Forbidden
        None = Forbidden
        NoRight = Forbidden
        [Not] = Forbidden
        NotAuthorized = Forbidden
        NotExist = Forbidden
        R = Forbidden
        [ReadOnly] = Forbidden
        Reject = Forbidden
        Write = Allow
        Y = Allow
    End Enum
    Public Delegate Sub BeforeSendConfirmationEventHandler(sender As Object, e As BeforeSendConfirmationEventArgs)
#End Region

#Region "_EventArgs"


    ''' <summary>
    ''' Numbering starts at 1, so a default ColumnDataType (0) matches no named member.
    ''' </summary>
    Public Enum ColumnDataType As Byte
        Varchar = 1
        Numeric = 2
        Dates = 3
    End Enum

#End Region

End Class
End Namespace

' Exposes, on the Query data-access class, read/write properties that hold a Role, its related
' permission lists, a UserLog entry, a chat server endpoint, a costing method, a transaction type,
' POS defaults and a set of string filters. Each property passes straight through to a private
' field, with no checks or side effects. Six protected On methods raise the class's events. Each
' one copies the event's delegate to a local, returns quietly when nobody has subscribed, and
' otherwise calls every subscriber synchronously on the calling thread with the given sender and
' arguments. All state is per Query instance, and this code enforces no call order.
Option Explicit On
Option Strict On

Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports IxroRel.AdoNetOOP
Imports IxroRel.EncString
Imports Newtonsoft.Json

Imports System.Math
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Security Level"
    ''' <summary>
    ''' Both accessors are plain pass-throughs. Reading returns exactly the instance last assigned,
    ''' with no copy and no validation.
    ''' </summary>
    Public Property LoginRole() As Role
        Get
            Return _LoginRole
        End Get
        Set(ByVal value As Role)
            _LoginRole = value
        End Set
    End Property
    ''' <summary>
    ''' The list reference is stored, not copied. If the caller later adds to or clears that list,
    ''' this property returns the changed list. The same holds for every list property below.
    ''' </summary>
    Public Property LoginRoleModule() As System.Collections.Generic.List(Of RoleModule)
        Get
            Return _LoginRoleModule
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleModule))
            _LoginRoleModule = value
        End Set
    End Property
    Public Property LoginRoleAccount() As System.Collections.Generic.List(Of RoleAccount)
        Get
            Return _LoginRoleAccount
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleAccount))
            _LoginRoleAccount = value
        End Set
    End Property
    Public Property LoginRoleAccountType() As System.Collections.Generic.List(Of RoleAccountType)
        Get
            Return _LoginRoleAccountType
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleAccountType))
            _LoginRoleAccountType = value
        End Set
    End Property
    ''' <summary>
    ''' The public name and the backing field spell the word differently
    ''' (_LoginRoleAccountAuithorization). A rename of either must keep both accessors pointing at
    ''' the same field.
    ''' </summary>
    Public Property LoginRoleAccountAuthorization() As System.Collections.Generic.List(Of RoleAccountAuthorization)
        Get
            Return _LoginRoleAccountAuithorization
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleAccountAuthorization))
            _LoginRoleAccountAuithorization = value
        End Set
    End Property
    Public Property LoginRoleAccountVerification() As System.Collections.Generic.List(Of RoleAccountVerification)
        Get
            Return _LoginRoleAccountVerification
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleAccountVerification))
            _LoginRoleAccountVerification = value
        End Set
    End Property
    Public Property LoginRoleOtherModule() As System.Collections.Generic.List(Of RoleOtherModule)
        Get
            Return _LoginRoleOtherModule
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleOtherModule))
            _LoginRoleOtherModule = value
        End Set
    End Property
    Public Property LoginRoleCustomModule() As System.Collections.Generic.List(Of RoleCustomModule)
        Get
            Return _LoginRoleCustomModule
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleCustomModule))
            _LoginRoleCustomModule = value
        End Set
    End Property
    Public Property LoginRoleCustomOtherModule() As System.Collections.Generic.List(Of RoleCustomOtherModule)
        Get
            Return _LoginRoleCustomOtherModule
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of RoleCustomOtherModule))
            _LoginRoleCustomOtherModule = value
        End Set
    End Property
    ''' <summary>
    ''' The report-related properties drop the LoginRole prefix from their names but behave the same
    ''' way: they store the given list reference as is.
    ''' </summary>
    Public Property LoginReport() As List(Of RoleReport)
        Get
            Return _LoginReport
        End Get
        Set(ByVal value As List(Of RoleReport))
            _LoginReport = value
        End Set
    End Property
    Public Property LoginReportCategory() As List(Of RoleReportCategory)
        Get
            Return _LoginReportCategory
        End Get
        Set(ByVal value As List(Of RoleReportCategory))
            _LoginReportCategory = value
        End Set
    End Property
    Public Property LoginCustomReport() As List(Of RoleCustomReport)
        Get
            Return _LoginCustomReport
        End Get
        Set(ByVal value As List(Of RoleCustomReport))
            _LoginCustomReport = value
        End Set
    End Property
    Public Property LoginRoleCustomer() As List(Of RoleCustomer)
        Get
            Return _LoginRoleCustomer
        End Get
        Set(ByVal value As List(Of RoleCustomer))
            _LoginRoleCustomer = value
        End Set
    End Property
    Public Property LoginRoleCustomerType() As List(Of RoleCustomerType)
        Get
            Return _LoginRoleCustomerType
        End Get
        Set(ByVal value As List(Of RoleCustomerType))
            _LoginRoleCustomerType = value
        End Set
    End Property
    Public Property LoginRoleSupplier() As List(Of RoleSupplier)
        Get
            Return _LoginRoleSupplier
        End Get
        Set(ByVal value As List(Of RoleSupplier))
            _LoginRoleSupplier = value
        End Set
    End Property
    Public Property LoginRoleSupplierType() As List(Of RoleSupplierType)
        Get
            Return _LoginRoleSupplierType
        End Get
        Set(ByVal value As List(Of RoleSupplierType))
            _LoginRoleSupplierType = value
        End Set
    End Property
    Public Property LoginRoleProduct() As List(Of RoleProduct)
        Get
            Return _LoginRoleProduct
        End Get
        Set(ByVal value As List(Of RoleProduct))
            _LoginRoleProduct = value
        End Set
    End Property
    Public Property LoginRoleCategory() As List(Of RoleCategory)
        Get
            Return _LoginRoleCategory
        End Get
        Set(ByVal value As List(Of RoleCategory))
            _LoginRoleCategory = value
        End Set
    End Property
    Public Property LoginRoleKitchenCategory() As List(Of RoleKitchenCategory)
        Get
            Return _LoginRoleKitchenCategory
        End Get
        Set(ByVal value As List(Of RoleKitchenCategory))
            _LoginRoleKitchenCategory = value
        End Set
    End Property
    Public Property LoginRoleOtherSetting() As List(Of RoleOtherSetting)
        Get
            Return _LoginRoleOtherSetting
        End Get
        Set(ByVal value As List(Of RoleOtherSetting))
            _LoginRoleOtherSetting = value
        End Set
    End Property
    Public Property LoginRoleReminder() As List(Of RoleReminder)
        Get
            Return _LoginRoleReminder
        End Get
        Set(ByVal value As List(Of RoleReminder))
            _LoginRoleReminder = value
        End Set
    End Property
    Public Property LoginRoleChat() As List(Of RoleChat)
        Get
            Return _LoginRoleChat
        End Get
        Set(ByVal value As List(Of RoleChat))
            _LoginRoleChat = value
        End Set
    End Property
    ''' <summary>
    ''' Holds whatever UserLog instance was assigned. Nothing here creates or fills it.
    ''' </summary>
    Public Property LogUser() As UserLog
        Get
            Return _LogUser
        End Get
        Set(ByVal value As UserLog)
            _LogUser = value
        End Set
    End Property

    ''' <summary>
    ''' The public name Recalculate reads and writes _RecalcOnSave. Searching for one name will not
    ''' find the other.
    ''' </summary>
    Public Property Recalculate() As Boolean
        Get
            Return _RecalcOnSave
        End Get
        Set(ByVal value As Boolean)
            _RecalcOnSave = value
        End Set
    End Property
    ''' <summary>
    ''' There is no range check. Any Integer, including zero or a negative value, is stored, and its
    ''' validity as a port number is left to whatever reads it.
    ''' </summary>
    Public Property ChatServerPort() As Integer
        Get
            Return _ChatServerPort
        End Get
        Set(ByVal value As Integer)
            _ChatServerPort = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as an arbitrary string. Nothing here parses or verifies it as an address.
    ''' </summary>
    Public Property ChatServerIPAddress() As String
        Get
            Return _ChatServerIPAddress
        End Get
        Set(ByVal value As String)
            _ChatServerIPAddress = value
        End Set
    End Property

    ''' <summary>
    ''' The name ends in an extra e, while the field is _COGSMethod. VB enums can hold undefined
    ''' values, so a converted integer outside EnumCOGSMethod's members is stored unchanged.
    ''' </summary>
    Public Property COGSMethode() As EnumCOGSMethod
        Get
            Return _COGSMethod
        End Get
        Set(ByVal value As EnumCOGSMethod)
            _COGSMethod = value
        End Set
    End Property

    Public Property TransactionType() As TransactionTypes
        Get
            Return _TransactionType
        End Get
        Set(ByVal value As TransactionTypes)
            _TransactionType = value
        End Set
    End Property
    'POS Customer Default
    Public Property DefaultPOSWarehouse() As String
        Get
            Return _DefaultPOSWarehouse
        End Get
        Set(ByVal value As String)
            _DefaultPOSWarehouse = value
        End Set
    End Property
    ''' <summary>
    ''' Typed as Byte, so only 0 through 255 fit. Under Option Strict, a caller holding an Integer
    ''' must convert explicitly, and CByte(256) throws OverflowException before the setter runs.
    ''' </summary>
    Public Property DefaultAreaNo() As Byte
        Get
            Return _DefaultAreaNo
        End Get
        Set(ByVal value As Byte)
            _DefaultAreaNo = value
        End Set
    End Property
    Public Property DefaultPOSCustomer() As String
        Get
            Return _DefaultPOSCustomer
        End Get
        Set(ByVal value As String)
            _DefaultPOSCustomer = value
        End Set
    End Property

    ''' <summary>
    ''' This and the following string properties ending in In are stored verbatim. Nothing here
    ''' builds, trims or escapes them, so any required format is up to the code that sets and reads
    ''' them.
    ''' </summary>
    Public Property ReportIn() As String
        Get
            Return _ReportIn
        End Get
        Set(ByVal value As String)
            _ReportIn = value
        End Set
    End Property
    Public Property ReportCategoryIn() As String
        Get
            Return _ReportCategoryIn
        End Get
        Set(ByVal value As String)
            _ReportCategoryIn = value
        End Set
    End Property
    Public Property CustomReportIn() As String
        Get
            Return _CustomReportIn
        End Get
        Set(ByVal value As String)
            _CustomReportIn = value
        End Set
    End Property
    Public Property SMSReportIn() As String
        Get
            Return _SMSReportIn
        End Get
        Set(ByVal value As String)
            _SMSReportIn = value
        End Set
    End Property
    Public Property ProductIn() As String
        Get
            Return _ProductIn
        End Get
        Set(ByVal value As String)
            _ProductIn = value
        End Set
    End Property
    Public Property AccountIn() As String
        Get
            Return _AccountIn
        End Get
        Set(ByVal value As String)
            _AccountIn = value
        End Set
    End Property
    Public Property AccountTypeIn() As String
        Get
            Return _AccountTypeIn
        End Get
        Set(ByVal value As String)
            _AccountTypeIn = value
        End Set
    End Property
    Public Property CustomerIn() As String
        Get
            Return _CustomerIn
        End Get
        Set(ByVal value As String)
            _CustomerIn = value
        End Set
    End Property
    Public Property SupplierIn() As String
        Get
            Return _SupplierIn
        End Get
        Set(ByVal value As String)
            _SupplierIn = value
        End Set
    End Property
    Public Property CustomerTypeIn() As String
        Get
            Return _CustomerTypeIn
        End Get
        Set(ByVal value As String)
            _CustomerTypeIn = value
        End Set
    End Property
    Public Property SupplierTypeIn() As String
        Get
            Return _SupplierTypeIn
        End Get
        Set(ByVal value As String)
            _SupplierTypeIn = value
        End Set
    End Property
    Public Property CategoryIn() As String
        Get
            Return _CategoryIn
        End Get
        Set(ByVal value As String)
            _CategoryIn = value
        End Set
    End Property
    ''' <summary>
    ''' The property name is RoleKitchenIn, but it is backed by _KitchenCategoryIn, matching the
    ''' LoginRoleKitchenCategory naming.
    ''' </summary>
    Public Property RoleKitchenIn() As String
        Get
            Return _KitchenCategoryIn
        End Get
        Set(ByVal value As String)
            _KitchenCategoryIn = value
        End Set
    End Property
    Public Property UserIn() As String
        Get
            Return _UserIn
        End Get
        Set(ByVal value As String)
            _UserIn = value
        End Set
    End Property
    Public Property UserSource() As EnumUserSourceNo
        Get
            Return _UserSource
        End Get
        Set(ByVal value As EnumUserSourceNo)
            _UserSource = value
        End Set
    End Property
#End Region

#Region "Error If Occured Event"

    ''' <summary>
    ''' Being Protected, this lets Query and derived classes raise the error event through one
    ''' method. An exception thrown by a subscriber is not caught here and propagates to whoever
    ''' called this method.
    ''' </summary>
    Protected Sub OnErrorOccured(ByVal sender As Object, ByVal e As ErrorInfo)
        ' Copying the backing delegate into a local means a subscriber removed on another thread
        ' between the check and the call cannot make the delegate Nothing mid-call. The local
        ' keeps the full invocation list as it was at this moment.
        Dim handler As ErrorOccurredEventHandler = ErrorOccuredEvent
        If handler IsNot Nothing Then
            Dim target As System.ComponentModel.ISynchronizeInvoke = Nothing
            Try
                ' For a multicast delegate, Target is the last subscriber's target. If that object
                ' does not implement ISynchronizeInvoke, CType throws InvalidCastException and the
                ' empty Catch leaves target as Nothing. For a Shared handler, Target is Nothing
                ' and the cast simply yields Nothing.
                target = CType(handler.Target, System.ComponentModel.ISynchronizeInvoke)
            Catch ex As Exception
            End Try
            ' Both branches make the same synchronous Invoke on the current thread. Whether the
            ' target is a synchronizing object therefore does not change how subscribers run, and
            ' subscribers that need a particular thread must marshal the call themselves.
            If target IsNot Nothing Then
                handler.Invoke(sender, e)
            Else
                handler.Invoke(sender, e)
            End If
        End If
    End Sub
#End Region

#Region "Over LossMargin"

    ''' <summary>
    ''' Uses the same copy, check, cast and invoke steps as OnErrorOccured, for the loss-margin
    ''' event. The same e reference goes to every subscriber, so any change one subscriber makes to
    ''' it is visible to later subscribers and to the caller after return.
    ''' </summary>
    Protected Sub OnOverLossMargin(ByVal sender As Object, ByVal e As OverLossMarginEventArgs)
        Dim handler As OverLossMarginEventHandler = OverLossMarginWarningEvent
        If handler IsNot Nothing Then
            Dim target As System.ComponentModel.ISynchronizeInvoke = Nothing
            Try
                ' As above, the cast inspects only the target of the last subscriber in the
                ' invocation list, and a failed cast just leaves target as Nothing.
                target = CType(handler.Target, System.ComponentModel.ISynchronizeInvoke)
            Catch ex As Exception
            End Try
            If target IsNot Nothing Then
                handler.Invoke(sender, e)
            Else
                handler.Invoke(sender, e)
            End If
        End If
    End Sub
#End Region

#Region "DeleteAuthorizeEvent"

    ''' <summary>
    ''' Subscribers run one after another, and the method returns only after all have finished. Code
    ''' that raises this event and then reads e sees the result of every subscriber's changes.
    ''' </summary>
    Protected Sub OnDeleteAuthorizeNeeded(ByVal sender As Object, ByVal e As DeleteAuthorizeEventArgs)
        Dim handler As DeleteAuthorizeNeededEventHandler = DeleteAuthorizeNeededEvent
        If handler IsNot Nothing Then
            Dim target As System.ComponentModel.ISynchronizeInvoke = Nothing
            Try
                target = CType(handler.Target, System.ComponentModel.ISynchronizeInvoke)
            Catch ex As Exception
            End Try
            If target IsNot Nothing Then
                handler.Invoke(sender, e)
            Else
                handler.Invoke(sender, e)
            End If
        End If
    End Sub
#End Region
#Region "AuthorizeEvent"

    ''' <summary>
    ''' Identical in shape to the delete variant except for the delegate and argument types. With no
    ''' subscribers it returns without touching e, so e keeps whatever values its creator set.
    ''' </summary>
    Protected Sub OnAuthorizeNeeded(ByVal sender As Object, ByVal e As AuthorizeNeededEventArgs)
        Dim handler As AuthorizeNeededEventHandler = AuthorizeNeededEvent
        If handler IsNot Nothing Then
            Dim target As System.ComponentModel.ISynchronizeInvoke = Nothing
            Try
                target = CType(handler.Target, System.ComponentModel.ISynchronizeInvoke)
            Catch ex As Exception
            End Try
            If target IsNot Nothing Then
                handler.Invoke(sender, e)
            Else
                handler.Invoke(sender, e)
            End If
        End If
    End Sub
#End Region

#Region "Before SendConfirmationEvent"

    ''' <summary>
    ''' The multicast Invoke calls subscribers in order and does not catch exceptions. A subscriber
    ''' that throws therefore stops the remaining subscribers from running, and the exception
    ''' reaches the caller.
    ''' </summary>
    Protected Sub OnBeforeSendConfirmation(ByVal sender As Object, ByVal e As BeforeSendConfirmationEventArgs)
        Dim handler As BeforeSendConfirmationEventHandler = BeforeSendConfirmationEvent
        If handler IsNot Nothing Then
            Dim target As System.ComponentModel.ISynchronizeInvoke = Nothing
            Try
                target = CType(handler.Target, System.ComponentModel.ISynchronizeInvoke)
            Catch ex As Exception
            End Try
            If target IsNot Nothing Then
                handler.Invoke(sender, e)
            Else
                handler.Invoke(sender, e)
            End If
        End If
    End Sub
#End Region

#Region "OverLimitWarningEvent"

    ''' <summary>
    ''' Last of the six event raisers. All share the same copy, check, cast and invoke steps, so any
    ''' change to how events are dispatched has to be made in each of them separately.
    ''' </summary>
    Protected Sub OnOverLimitWarning(ByVal sender As Object, ByVal e As OverLimitWarningEventArgs)
        Dim handler As OverLimitWarningEventHandler = OverLimitWarningEvent
        If handler IsNot Nothing Then
            Dim target As System.ComponentModel.ISynchronizeInvoke = Nothing
            Try
                target = CType(handler.Target, System.ComponentModel.ISynchronizeInvoke)
            Catch ex As Exception
            End Try
            If target IsNot Nothing Then
                handler.Invoke(sender, e)
            Else
                handler.Invoke(sender, e)
            End If
        End If
    End Sub
#End Region

End Class
End Namespace

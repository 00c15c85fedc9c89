''' <summary>
''' One customer's licence as the licence manager (ZendeRix) keeps it and sends it, serialized with
''' BinaryFormatter, to BIS25 when a machine id in License asks for it.
''' </summary>
<Serializable()>
Public Class CustomerLicense

    Public Enum EnumLicenseTypes
        None
        Invalid
        Trial
        Basic
        Soho
        Corporate
        Industry
        CRM
        POSBasic
        POSBasicBIS
        POSSohoBIS
        POSCorporateBIS
        POSIndustryBIS
        POSMember
        POSCafeBasic
        POSCafeBasicBIS
        POSCafeSohoBIS
        POSCafeCorporateBIS
        POSCafeIndustryBIS
        POSCafeMember
        POSSPABasic
        POSSPABasicBIS
        POSSPASohoBIS
        POSSPACorporateBIS
        POSSPAIndustryBIS
        POSSPAMember
        Perpetual
        Unlimited
        ST
        TEST
        ND
    End Enum

    Public Enum DbTypes
        SQL2008
        SQL2012
        LocalDB
        CloudDb
        Trial
    End Enum

    Public Property CustomerNo As String = ""
    Public Property Remarks As String = ""
    Public Property LicenseType As EnumLicenseTypes = EnumLicenseTypes.None
    Public Property OldLicenseType As EnumLicenseTypes = EnumLicenseTypes.None
    Public Property DbType As DbTypes = DbTypes.SQL2008
    ''' <summary>The machine ids this licence covers.</summary>
    Public Property License As New List(Of String)
    Public Property TotalLicense As Integer
    ''' <summary>The most user records the licence allows; -1 for no limit.</summary>
    Public Property TotalRecord1 As Integer = -1

End Class

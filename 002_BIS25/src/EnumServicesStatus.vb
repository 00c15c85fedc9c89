''' <summary>
''' Status of a service record (Service.ServiceStatusNo). A new service is saved as Post (1), and
''' only posted services are offered for a new service history, as BrowseForm lists them.
''' </summary>
Public Enum EnumServicesStatus As Byte
    Post = 1
End Enum

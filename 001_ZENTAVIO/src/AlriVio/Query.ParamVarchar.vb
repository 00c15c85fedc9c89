Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query

    Inherits SQLFramework


#Region "Param Varchar"


#End Region

End Class
End Namespace

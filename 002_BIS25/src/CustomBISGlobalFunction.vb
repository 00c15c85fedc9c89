''' <summary>
''' Public subclass of BISGlobalFunction that declares no members, so it behaves exactly as its
''' base.
''' </summary>
Public Class CustomBISGlobalFunction
    Inherits BISGlobalFunction

   

End Class

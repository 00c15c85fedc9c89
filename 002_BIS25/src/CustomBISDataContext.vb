''' <summary>
''' Friend subclass of ZENTAVIO.BisDataContext, visible only within this assembly, adding no
''' members.
''' </summary>
Friend Class CustomBISDataContext
    Inherits ZENTAVIO.BisDataContext

End Class

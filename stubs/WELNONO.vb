' Stand-in for the framework's WELNONOGEN and BRValidation assemblies: the DAL only creates these.
Namespace WELNONO.WELNONOGEN
    Public Class clsWELNONOGEN
    End Class
End Namespace

Namespace WELNONO.BRValidation
    Public Class ClsBRValidation
    End Class
End Namespace

' Stand-in for the framework's WELNONOFRW assembly: only the classes and members the DAL uses.
Namespace WELNONOFRW.FRW

    Public Class TTUnAuthorized
    End Class

    Namespace TTDeveloper
        Public Class StrManip
            Public Function FnDSToXML(ByVal DSObj As DataSet) As String
                Return DSObj.GetXml()
            End Function
        End Class
    End Namespace

    Namespace TTXMLMessage
        Public Class clsXMLMessage
        End Class
    End Namespace

    Namespace CBS_Config
        Public Class CBS_Config
        End Class
    End Namespace

End Namespace

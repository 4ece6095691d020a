' Stand-in for the two online stores' client libraries (esellerate and RegNow), because neither store
' can be reached from this machine. Asked for a store's buy address, each answers "" (no address), so
' RegHelper.GetBuyURL keeps the address it built from the program's resources.

Public Class esellerate
    Public Shared Function GetWebStoreURL(ByVal PublisherID As String, ByVal SkuID As String) As String
        Return ""
    End Function
End Class

Public Class RegNow
    Public Shared Function regGetBuyURL(ByVal Vendor As String, ByVal Product As String, ByVal Version As String) As String
        Return ""
    End Function
End Class

' The strings that agn hands out are hidden in the original build and are not decoded here: agn
' returns an empty string for each of them.
Friend Module EmbeddedResourceLoader
    Friend Function agn(ByVal n As Integer) As String
        Return ""
    End Function
End Module

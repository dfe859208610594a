' The strings that GetString hands out are hidden and are not decoded here: it returns an empty
' string for each of them.
Friend Module EmbeddedResourceLoader
    Friend Function GetString(ByVal n As Integer) As String
        Return ""
    End Function
End Module

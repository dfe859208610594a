Imports Autodesk.AutoCAD.DatabaseServices

Friend Module SingletonHolder015
    Friend Function cxc(ByVal formato As String, ByVal a As Object, ByVal b As Object) As String
        Return String.Format(formato, a, b)
    End Function
End Module

Friend Module SingletonHolder52
    Friend Function dei(ByVal formato As String, ByVal a As Object) As String
        Return String.Format(formato, a)
    End Function
End Module

Friend Module SingletonHolder189
    ''' <summary>
    ''' Entries whose names differ only in case share this key.
    ''' </summary>
    Friend Function bgq(ByVal nombre As String) As String
        Return nombre.ToUpperInvariant()
    End Function
End Module

Friend Module SingletonHolder201
    Friend Function bho() As Database
        Return HostApplicationServices.WorkingDatabase
    End Function
End Module

Friend Module SingletonHolder442
    Friend Function cac(ByVal blRef As BlockReference) As Boolean
        Return blRef.IsDynamicBlock
    End Function
End Module

Friend Module SingletonHolder351
    Friend Function btc(ByVal blRef As BlockReference) As String
        Return blRef.Name
    End Function
End Module

Friend Module SingletonHolder138
    Friend Function bcq(ByVal menu As Windows.Forms.ContextMenuStrip) As Windows.Forms.ToolStripItemCollection
        Return menu.Items
    End Function
End Module

Friend Module SingletonHolder052
    ''' <summary>
    ''' The menu starts with its items emptied.
    ''' </summary>
    Friend Sub dew(ByVal elementos As Windows.Forms.ToolStripItemCollection)
        elementos.Clear()
    End Sub
End Module

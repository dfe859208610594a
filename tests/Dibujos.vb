Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' Opens the test drawings the way the host stand-in does.
''' </summary>
Friend Module Dibujos

    Friend Function Abrir(Optional ByVal archivo As String = "dibujo.txt") As Database
        Return Application.DocumentManager.Open(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, archivo)).Database
    End Function

    Friend Function IdDe(ByVal db As Database, ByVal bloque As String) As ObjectId
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            Return CType(tr.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)(bloque)
        End Using
    End Function

End Module

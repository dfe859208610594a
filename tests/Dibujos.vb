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

''' <summary>
''' Answers the next dialog of type T from Application.Idle, as a user would.
''' </summary>
Friend Module Dialogos

    Friend Sub Responder(Of T As Form)(ByVal accion As Action(Of T))
        Dim manejador As EventHandler = Nothing
        manejador = Sub(s, e)
                        Dim dlg As T = Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList().OfType(Of T)().FirstOrDefault()
                        If dlg Is Nothing OrElse Not dlg.Visible Then Return
                        RemoveHandler Windows.Forms.Application.Idle, manejador
                        accion(dlg)
                    End Sub
        AddHandler Windows.Forms.Application.Idle, manejador
    End Sub

End Module

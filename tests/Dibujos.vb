Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' Opens the test drawings the way the host stand-in does.
''' </summary>
Friend Module Dibujos

    Friend Function Abrir(Optional ByVal archivo As String = "dibujo.txt") As Database
        Return Application.DocumentManager.Open(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, archivo)).Database
    End Function

    ''' <summary>
    ''' What the action writes to standard output, where the command line and the alert dialog write.
    ''' </summary>
    Friend Function Salida(ByVal accion As Action) As String
        Dim escritor As New IO.StringWriter
        Dim consola As IO.TextWriter = Console.Out
        Console.SetOut(escritor)
        Try
            accion()
        Finally
            Console.SetOut(consola)
        End Try
        Return escritor.ToString()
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

    Friend Function Responder(Of T As Form)(ByVal accion As Action(Of T)) As EventHandler
        Dim manejador As EventHandler = Nothing
        manejador = Sub(s, e)
                        Dim dlg As T = Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList().OfType(Of T)().FirstOrDefault()
                        If dlg Is Nothing OrElse Not dlg.Visible Then Return
                        RemoveHandler Windows.Forms.Application.Idle, manejador
                        accion(dlg)
                    End Sub
        AddHandler Windows.Forms.Application.Idle, manejador
        Return manejador
    End Function

End Module

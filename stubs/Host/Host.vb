' Stands in for AutoCAD, the host program: opens a drawing in the stand-in's text format, loads the
' plug-in as NETLOAD does, runs the commands named on its command line and prints the drawing after
' each one.
Imports System.Reflection
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime

Module Host

    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.WriteLine("usage: AcadHost <drawing.txt> <plug-in.dll> [command ...]")
            Return 2
        End If
        Dim db As Database = Application.DocumentManager.Open(args(0)).Database
        Dim plugIn As Assembly = Assembly.LoadFrom(args(1))
        ' The plug-in's own dependencies are looked up beside it.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(s, e)
                Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(plugIn.Location), New AssemblyName(e.Name).Name & ".dll")
                Return If(IO.File.Exists(file), Assembly.LoadFrom(file), Nothing)
            End Function
        Dim apps As List(Of IExtensionApplication) = (From t In plugIn.GetTypes()
                                                      Where GetType(IExtensionApplication).IsAssignableFrom(t)
                                                      Select CType(Activator.CreateInstance(t), IExtensionApplication)).ToList()
        apps.ForEach(Sub(a) a.Initialize())
        Dim commands As Dictionary(Of String, MethodInfo) = (From t In plugIn.GetTypes() From m In t.GetMethods()
                                                             Let attr = m.GetCustomAttribute(Of CommandMethodAttribute)()
                                                             Where attr IsNot Nothing
                                                             Select attr.GlobalName, m).ToDictionary(Function(c) c.GlobalName, Function(c) c.m, StringComparer.OrdinalIgnoreCase)
        For Each name As String In args.Skip(2)
            Console.WriteLine("Command: " & name)
            Dim method As MethodInfo = Nothing
            If commands.TryGetValue(name, method) Then
                ' Each run of a non-static command creates a new instance of its declaring type,
                ' so instance fields never carry over from one command to the next; AutoCAD
                ' instead creates one instance per document and reuses it for later commands in
                ' that document.
                method.Invoke(If(method.IsStatic, Nothing, Activator.CreateInstance(method.DeclaringType)), Nothing)
            Else
                Console.WriteLine("Unknown command """ & name & """.")
            End If
            PrintDrawing(db)
        Next
        apps.ForEach(Sub(a) a.Terminate())
        Return 0
    End Function

    Sub PrintDrawing(ByVal db As Database)
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            For Each id As ObjectId In CType(tr.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                Dim btr As BlockTableRecord = CType(tr.GetObject(id, OpenMode.ForRead), BlockTableRecord)
                Console.WriteLine("block " & btr.Name & If(btr.IsDynamicBlock, " dynamic", "") & If(btr.IsLayout, " layout", "") &
                                  If(btr.IsFromExternalReference, " xref", "") & If(btr.IsFromOverlayReference, " overlay", "") &
                                  If(btr.IsDependent, " dependent", "") & If(btr.HasAttributeDefinitions, " (attributes)", ""))
                For Each refId As ObjectId In btr.GetBlockReferenceIds(True, False)
                    Dim br As BlockReference = CType(tr.GetObject(refId, OpenMode.ForRead), BlockReference)
                    Console.WriteLine("  ref layer=" & br.Layer & If(br.IsDynamicBlock, " dynamic", "") & " attributes=" & br.AttributeCollection.Count &
                                      String.Concat(From p In br.DynamicBlockReferencePropertyCollection Select " " & p.PropertyName & "=" & p.Value.ToString()))
                Next
            Next
        End Using
    End Sub

End Module

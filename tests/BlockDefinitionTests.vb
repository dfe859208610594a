Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' These tests read the fixture drawing dibujo.txt through Abrir, and each one opens the drawing
''' again, so no test sees another test's changes.
''' </summary>
Public Class BlockDefinitionTests

    <Fact>
    Public Sub CuentaLasReferenciasDeSusRegistrosAnonimos()
        Dim def As New BlockDefinition(IdDe(Abrir(), "Puerta"))
        Assert.Equal("Puerta", def.Nombre)
        ' Puerta in the fixture drawing must yield exactly three references, and each must be
        ' valid and dynamic.
        Assert.Equal(3, def.BlRec.Count)
        Assert.True(def.BlRec.All(Function(r) r.Valido AndAlso r.EsDinamico))
    End Sub

    <Fact>
    Public Sub LasReferenciasDeLayoutsXrefsOverlaysYDependientesNoSonValidas()
        Dim db As Database = Abrir()
        ' Single throws unless each of these blocks yields exactly one reference, so the test also
        ' fixes how many references each block has.
        For Each bloque As String In {"*Model_Space", "Plano", "Capa", "Plano|Marco"}
            Assert.False(New BlockDefinition(IdDe(db, bloque)).BlRec.Single().Valido, bloque)
        Next
        Dim mesa As BlockReferenceInfo = New BlockDefinition(IdDe(db, "Mesa")).BlRec.Single()
        Assert.True(mesa.Valido)
        Assert.False(mesa.EsDinamico)
    End Sub

    <Fact>
    Public Sub UnIdDesconocidoMuestraElAvisoYDejaLaDefinicionVacia()
        Dim deOtroDibujo As ObjectId = IdDe(Abrir(), "Puerta")
        ' Opening the drawing again replaces the current database, so the id taken from the
        ' earlier copy is no longer known.
        Abrir()
        Dim def As BlockDefinition = Nothing
        ' The error goes to standard output, which Salida captures, and the constructor does not
        ' throw, so def still gets assigned.
        Assert.Contains("eUnknownHandle", Salida(Sub() def = New BlockDefinition(deOtroDibujo)))
        Assert.Null(def.Nombre)
        Assert.Empty(def.BlRec)
    End Sub

End Class

Imports Autodesk.AutoCAD.DatabaseServices

Public Class CommandHostTests

    ''' <summary>
    ''' A new BlockDefinition is built on each call, so it reads the drawing as it is after the
    ''' command has run.
    ''' </summary>
    Private Shared Function Referencias(ByVal db As Database, ByVal bloque As String) As List(Of BlockReferenceInfo)
        Return New BlockDefinition(IdDe(db, bloque)).BlRec
    End Function

    <Fact>
    Public Sub ConvierteLasReferenciasDelBloqueMarcadoEnBloquesEstaticos()
        Dim db As Database = Abrir()
        ' Only Puerta stays checked and the report is switched off, so only Puerta's three
        ' references are converted and no report is built.
        Responder(Of BlockSelectionForm)(
            Sub(f)
                f.lvBloques.Items("Ventana").Checked = False
                f.cbInforme.Checked = False
                f.btOK.PerformClick()
            End Sub)
        Dim comando As New CommandHost
        Dim mensajes As String = Salida(AddressOf comando.cyvivexBlDinAEstatico)
        Assert.Contains("3 referencias convertidas", mensajes)
        ' After conversion the original block has no references left. Each former reference now
        ' belongs to a block named Puerta plus CyvivexMarker plus its number 1 to 3, with one
        ' valid, non-dynamic reference each.
        Assert.Empty(Referencias(db, "Puerta"))
        For numero As Integer = 1 To 3
            Dim ref As BlockReferenceInfo = Referencias(db, "Puerta" & CyvivexMarker & numero).Single()
            Assert.True(ref.Valido)
            Assert.False(ref.EsDinamico)
        Next
        ' Ventana was left unchecked, so both of its references must still be dynamic.
        Assert.Equal(2, Referencias(db, "Ventana").Where(Function(r) r.EsDinamico).Count())
        Assert.Null(comando.Informe)
    End Sub

    <Fact>
    Public Sub SinBloquesDinamicosLoDiceSinMostrarElDialogo()
        Abrir("sin_dinamicos.txt")
        Dim dialogo As Boolean = False
        ' The handler is kept so it can be removed after the command. The dialog never opens here,
        ' and a handler left on Idle would answer a dialog in a later test.
        Dim manejador As EventHandler = Responder(Of BlockSelectionForm)(
            Sub(f)
                dialogo = True
                f.Close()
            End Sub)
        Dim mensajes As String = Salida(AddressOf New CommandHost().cyvivexBlDinAEstatico)
        RemoveHandler Windows.Forms.Application.Idle, manejador
        Assert.False(dialogo)
        Assert.Contains("no tiene bloques dinámicos", mensajes)
    End Sub

    <Fact>
    Public Sub CancelarNoCambiaNada()
        Dim db As Database = Abrir()
        Responder(Of BlockSelectionForm)(Sub(f) f.btCancel.PerformClick())
        Call New CommandHost().cyvivexBlDinAEstatico()
        Assert.Equal(3, Referencias(db, "Puerta").Where(Function(r) r.EsDinamico).Count())
        ' IdDe throws the host exception when the block name is absent, so this checks that
        ' cancelling created no converted block.
        Assert.Throws(Of Autodesk.AutoCAD.Runtime.Exception)(Function() IdDe(db, "Puerta" & CyvivexMarker & 1))
    End Sub

    <Fact>
    Public Sub ElInformeNombraElBloqueConvertidoYSuCuenta()
        Abrir()
        Responder(Of BlockSelectionForm)(
            Sub(f)
                f.lvBloques.Items("Ventana").Checked = False
                f.btOK.PerformClick()
            End Sub)
        Dim visto As Boolean = False
        ' Two answers are queued. Each one removes itself only once a form of its own type is
        ' visible, so the selection form is answered first and the report viewer after it.
        Responder(Of ReportViewerForm)(
            Sub(f)
                visto = True
                f.Close()
            End Sub)
        Dim comando As New CommandHost
        comando.cyvivexBlDinAEstatico()
        Assert.True(visto)
        ' The report is HTML with one table row per converted block; Puerta's row holds 3 in both
        ' count columns for this drawing.
        Assert.Contains("<tr><td>Puerta</td><td>3</td><td>3</td></tr>", comando.Informe)
        Assert.DoesNotContain("Ventana", comando.Informe)
    End Sub

End Class

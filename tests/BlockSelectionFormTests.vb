Imports Autodesk.AutoCAD.DatabaseServices

Public Class BlockSelectionFormTests

    <Fact>
    Public Sub ListaLosBloquesYDevuelveLosMarcados()
        Dim db As Database = Abrir()
        Dim blqs As New SortedList(Of String, BlockDefinition)
        For Each nombre As String In {"Ventana", "Puerta"}
            blqs.Add(nombre, New BlockDefinition(IdDe(db, nombre)))
        Next
        Dim filas As String = Nothing, ninguno As String = Nothing, todos As String = Nothing
        ' The answer is registered before ShowDialog. The Idle handler then runs inside the modal
        ' loop once the form is visible, and it copies what it reads into locals that are asserted
        ' after the dialog closes.
        Responder(Of BlockSelectionForm)(
            Sub(f)
                ' Each row is rendered as name=count followed by + or -, and every row must start
                ' checked. SortedList orders the keys, so Puerta comes first even though Ventana
                ' was added first.
                filas = String.Join(";", f.lvBloques.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text & "=" & i.SubItems(2).Text & If(i.Checked, "+", "-")))
                f.btNinguno.PerformClick()
                ninguno = f.lbSelec.Text
                f.btTodo.PerformClick()
                todos = f.lbSelec.Text
                ' Items(0) is Puerta, so after OK the only selected block is Ventana.
                f.lvBloques.Items(0).Checked = False
                f.btOK.PerformClick()
            End Sub)
        Using dlg As New BlockSelectionForm(blqs)
            Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            Assert.Equal("Puerta=3+;Ventana=2+", filas)
            Assert.Equal("0 de 2 bloques seleccionados", ninguno)
            Assert.Equal("2 de 2 bloques seleccionados", todos)
            Assert.Equal({"Ventana"}, dlg.SelecBloques)
            ' The report checkbox was never touched, so this checks that it is checked by default.
            Assert.True(dlg.cbInforme.Checked)
        End Using

        Responder(Of BlockSelectionForm)(Sub(f) f.btCancel.PerformClick())
        Using dlg As New BlockSelectionForm(blqs)
            Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
        End Using
    End Sub

End Class

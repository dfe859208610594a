Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

''' <summary>
''' The plug-in's command. Informe keeps the HTML of the last report built.
''' </summary>
Public Class CommandHost

    ''' <summary>
    ''' Assigned only when the report option is checked, so a run without it leaves the previous
    ''' report in place.
    ''' </summary>
    Friend Property Informe As String

    ''' <summary>
    ''' Converts the valid dynamic references of the blocks picked in BlockSelectionForm to static
    ''' blocks, and shows the report when it is asked for.
    ''' </summary>
    <CommandMethod("cyvivexBlDinAEstatico")>
    Public Sub cyvivexBlDinAEstatico()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        ' Keyed by block name, so the names the dialog returns in SelecBloques index straight back
        ' into it.
        Dim bloques As New SortedList(Of String, BlockDefinition)
        Using tr As Transaction = doc.Database.TransactionManager.StartTransaction()
            Dim bt As BlockTable = CType(tr.GetObject(doc.Database.BlockTableId, OpenMode.ForRead), BlockTable)
            For Each id As ObjectId In bt
                Dim btr As BlockTableRecord = CType(tr.GetObject(id, OpenMode.ForRead), BlockTableRecord)
                ' Only dynamic definitions count; layouts, definitions from external references or
                ' overlays, and dependent ones are skipped.
                If btr.IsDynamicBlock AndAlso Not (btr.IsLayout OrElse btr.IsFromExternalReference OrElse btr.IsFromOverlayReference OrElse btr.IsDependent) Then
                    bloques.Add(btr.Name, New BlockDefinition(id, tr))
                End If
            Next
            ' Returning inside Using disposes the uncommitted transaction, so nothing in the
            ' drawing changes.
            If bloques.Count = 0 Then
                doc.Editor.WriteMessage(vbLf & "El dibujo no tiene bloques dinámicos." & vbLf)
                Return
            End If
            Dim dlg As New BlockSelectionForm(bloques)
            ' Cancelling the dialog leaves before any object is opened for write.
            If Application.ShowModalDialog(dlg) <> DialogResult.OK Then Return
            Dim html As New Text.StringBuilder()
            html.AppendFormat("<html><body><h1>{0}{1}</h1><p>{2}</p><table><tr><th>Bloque</th><th>Referencias</th><th>Convertidas</th></tr>", AppTitle, VersionSuffix, Messages.MSG_progDescrp)
            Dim total As Integer = 0
            For Each nombre As String In dlg.SelecBloques
                Dim convertidas As Integer = 0
                ' The counter runs across all references of one block, so each conversion gets a
                ' new suffix number.
                Dim numero As Integer = 0
                For Each ref As BlockReferenceInfo In bloques(nombre).BlRec
                    If ref.Valido AndAlso ref.EsDinamico Then
                        ' Tries the next number until name, marker and number form a name the
                        ' block table lacks; if the name ending in 1 is taken, the first reference
                        ' gets 2.
                        Do
                            numero += 1
                        Loop While bt.Has(nombre & CyvivexMarker & numero)
                        CType(tr.GetObject(ref.ObjId, OpenMode.ForWrite), BlockReference).ConvertToStaticBlock(nombre & CyvivexMarker & numero)
                        convertidas += 1
                    End If
                Next
                total += convertidas
                ' The Referencias column counts every reference, including those skipped as not
                ' valid or not dynamic.
                html.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td></tr>", Net.WebUtility.HtmlEncode(nombre), bloques(nombre).BlRec.Count, convertidas)
            Next
            ' There is one commit for all blocks, so an exception earlier leaves every conversion
            ' undone.
            tr.Commit()
            doc.Editor.WriteMessage(vbLf & total & " referencias convertidas en bloques estáticos." & vbLf)
            If dlg.cbInforme.Checked Then
                Informe = html.AppendFormat("</table><p>{0}{1}</p></body></html>", Messages.InformeMasterTxt, Copyright).ToString()
                Application.ShowModalDialog(New ReportViewerForm(Informe))
            End If
        End Using
    End Sub

End Class

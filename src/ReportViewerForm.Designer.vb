<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportViewerForm
     Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btImprime As System.Windows.Forms.ToolStripButton
    Friend WithEvents wbInforme As System.Windows.Forms.WebBrowser
    Friend WithEvents btGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btConfig As System.Windows.Forms.ToolStripButton
    Friend WithEvents btPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents barraHerram As System.Windows.Forms.ToolStrip
End Class

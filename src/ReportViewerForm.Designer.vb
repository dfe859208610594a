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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.barraHerram = New System.Windows.Forms.ToolStrip()
        Me.btImprime = New System.Windows.Forms.ToolStripButton()
        Me.btGuardar = New System.Windows.Forms.ToolStripButton()
        Me.tsSep = New System.Windows.Forms.ToolStripSeparator()
        Me.btConfig = New System.Windows.Forms.ToolStripButton()
        Me.btPreview = New System.Windows.Forms.ToolStripButton()
        Me.wbInforme = New System.Windows.Forms.WebBrowser()
        Me.barraHerram.SuspendLayout()
        Me.SuspendLayout()
        '
        'barraHerram
        '
        Me.barraHerram.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btImprime, Me.btGuardar, Me.tsSep, Me.btConfig, Me.btPreview})
        Me.barraHerram.Name = "barraHerram"
        '
        'btImprime
        '
        Me.btImprime.Name = "btImprime"
        Me.btImprime.Text = "Imprimir"
        '
        'btGuardar
        '
        Me.btGuardar.Name = "btGuardar"
        Me.btGuardar.Text = "Guardar como..."
        '
        'btConfig
        '
        Me.btConfig.Name = "btConfig"
        Me.btConfig.Text = "Configurar página"
        '
        'btPreview
        '
        Me.btPreview.Name = "btPreview"
        Me.btPreview.Text = "Vista preliminar"
        '
        'wbInforme
        '
        Me.wbInforme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbInforme.Name = "wbInforme"
        '
        'ReportViewerForm
        '
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.wbInforme)
        Me.Controls.Add(Me.barraHerram)
        Me.Name = "ReportViewerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Informe"
        Me.barraHerram.ResumeLayout(False)
        Me.barraHerram.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

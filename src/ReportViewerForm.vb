''' <summary>
''' Shows a report's HTML in a web browser control and opens that control's own print, print
''' preview, page setup and save-as dialogs from four buttons.
''' </summary>
Public Class ReportViewerForm

    ''' <summary>
    ''' Private, so callers must use the constructor that takes the report text; this one only
    ''' builds the controls.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal Informe As String)
        Me.New()
        ' The HTML string is rendered straight from memory; no file is needed.
        wbInforme.DocumentText = Informe
    End Sub

    Private Sub btImprime_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btImprime.Click
        wbInforme.ShowPrintDialog()
    End Sub

    Private Sub btGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btGuardar.Click
        wbInforme.ShowSaveAsDialog()
    End Sub

    Private Sub btConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btConfig.Click
        wbInforme.ShowPageSetupDialog()
    End Sub

    Private Sub btPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btPreview.Click
        wbInforme.ShowPrintPreviewDialog()
    End Sub

End Class

Public Class ReportViewerForm

    Private Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal Informe As String)
        Me.New()
        ' The HTML string is rendered straight from memory; no file is needed.
        wbInforme.DocumentText = Informe
    End Sub

End Class

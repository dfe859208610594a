' Form whose constructor only builds its designer controls; its private fields stay at their
' defaults here.
Partial Public Class ItemSelectionForm

    Private _motivoCierre As System.Windows.Forms.ToolStripDropDownCloseReason
    Private _seleccion As String
    Private _indice As Integer
    Private _cerrado As Boolean = False

    Public Sub New()

        InitializeComponent()

    End Sub

End Class

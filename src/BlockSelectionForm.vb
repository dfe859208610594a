Partial Public Class BlockSelectionForm

    Private bCerrado As Boolean = False 'Para controlar si el form ya ha sido cerrado y las veces que me piden salir

    Private _Blqs As SortedList(Of String, BlockDefinition)
    Private _numBlqs As Integer

    Private _SelecBloques As List(Of String)

    Private _TeclaEscape As Boolean
    Private _ErrorSalir As Boolean

    ''' <summary>
    ''' Private, so callers must go through the constructor that takes the block list.
    ''' </summary>
    Private Sub New()

        InitializeComponent()
        ConfigurarFormulario()

    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="Blqs"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef Blqs As SortedList(Of String, BlockDefinition))
        Me.New()

        Me.Icon = Messages.Cyvivex

        'Si no tenemos lista de bloques no tiene sentido mostrar este diálogo
        If Blqs Is Nothing Then
            Me.Close()
            Return
        End If

        ' Keeps the caller's list rather than a copy; changes made through either reference are
        ' shared.
        _Blqs = Blqs
        ' Counted once here; later additions to the list do not update _numBlqs.
        _numBlqs = _Blqs.Count

        _SelecBloques = New List(Of String)

    End Sub

    Private Sub ConfigurarFormulario()
        Me.Text = AppTitle & VersionSuffix
        TTip.SetToolTip(btTodo, Messages.TIP_btTodos)
        TTip.SetToolTip(btNinguno, Messages.TIP_btNinguno)
        TTip.SetToolTip(cbInforme, Messages.TIP_informe)
    End Sub

End Class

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

    Friend ReadOnly Property SelecBloques As List(Of String)
        Get
            Return _SelecBloques
        End Get
    End Property

    Private Sub BlockSelectionForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each blq As KeyValuePair(Of String, BlockDefinition) In _Blqs
            lvBloques.Items.Add(New ListViewItem(New String() {"", blq.Key, blq.Value.BlRec.Count.ToString()}) With {.Name = blq.Key, .Checked = True})
        Next
        lvBloques_ItemChecked(Nothing, Nothing)
    End Sub

    Private Sub lvBloques_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lvBloques.ItemChecked
        lbSelec.Text = String.Format("{0} de {1} bloques seleccionados", lvBloques.CheckedItems.Count, _numBlqs)
    End Sub

    Private Sub btTodo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btTodo.Click, btNinguno.Click
        For Each item As ListViewItem In lvBloques.Items
            item.Checked = (sender Is btTodo)
        Next
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        For Each item As ListViewItem In lvBloques.CheckedItems
            _SelecBloques.Add(item.Name)
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btAcerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAcerca.Click
        MessageBox.Show(AppTitle & VersionSuffix & Environment.NewLine & Copyright, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ConfigurarFormulario()
        Me.Text = AppTitle & VersionSuffix
        TTip.SetToolTip(btTodo, Messages.TIP_btTodos)
        TTip.SetToolTip(btNinguno, Messages.TIP_btNinguno)
        TTip.SetToolTip(cbInforme, Messages.TIP_informe)
    End Sub

End Class

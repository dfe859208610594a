<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BlockSelectionForm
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

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpPrincipal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbMensaje As System.Windows.Forms.TextBox
    Friend WithEvents lvBloques As System.Windows.Forms.ListView
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btTodo As System.Windows.Forms.Button
    Friend WithEvents btNinguno As System.Windows.Forms.Button
    Friend WithEvents lbSelec As System.Windows.Forms.Label
    Friend WithEvents NomBloque As System.Windows.Forms.ColumnHeader
    Friend WithEvents NumRefs As System.Windows.Forms.ColumnHeader
    Friend WithEvents Selec As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbInforme As System.Windows.Forms.CheckBox
    Friend WithEvents btAcerca As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TTip As System.Windows.Forms.ToolTip

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.tbMensaje = New System.Windows.Forms.TextBox()
        Me.lvBloques = New System.Windows.Forms.ListView()
        Me.Selec = New System.Windows.Forms.ColumnHeader()
        Me.NomBloque = New System.Windows.Forms.ColumnHeader()
        Me.NumRefs = New System.Windows.Forms.ColumnHeader()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btTodo = New System.Windows.Forms.Button()
        Me.btNinguno = New System.Windows.Forms.Button()
        Me.btAcerca = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbSelec = New System.Windows.Forms.Label()
        Me.cbInforme = New System.Windows.Forms.CheckBox()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.TTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpPrincipal.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 2
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.tlpPrincipal.Controls.Add(Me.tbMensaje, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.lvBloques, 0, 1)
        Me.tlpPrincipal.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.tlpPrincipal.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 3
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPrincipal.SetColumnSpan(Me.tbMensaje, 2)
        Me.tlpPrincipal.SetColumnSpan(Me.TableLayoutPanel1, 2)
        '
        'tbMensaje
        '
        Me.tbMensaje.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMensaje.Multiline = True
        Me.tbMensaje.Name = "tbMensaje"
        Me.tbMensaje.ReadOnly = True
        Me.tbMensaje.TabStop = False
        Me.tbMensaje.Text = "Marque los bloques dinámicos que desea convertir en bloques estáticos."
        '
        'lvBloques
        '
        Me.lvBloques.CheckBoxes = True
        Me.lvBloques.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Selec, Me.NomBloque, Me.NumRefs})
        Me.lvBloques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvBloques.FullRowSelect = True
        Me.lvBloques.Name = "lvBloques"
        Me.lvBloques.UseCompatibleStateImageBehavior = False
        Me.lvBloques.View = System.Windows.Forms.View.Details
        '
        'Selec
        '
        Me.Selec.Text = "Sel."
        Me.Selec.Width = 40
        '
        'NomBloque
        '
        Me.NomBloque.Text = "Bloque"
        Me.NomBloque.Width = 200
        '
        'NumRefs
        '
        Me.NumRefs.Text = "Referencias"
        Me.NumRefs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumRefs.Width = 90
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btTodo, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btNinguno, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btAcerca, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        '
        'btTodo
        '
        Me.btTodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btTodo.Name = "btTodo"
        Me.btTodo.Text = "Todos"
        '
        'btNinguno
        '
        Me.btNinguno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btNinguno.Name = "btNinguno"
        Me.btNinguno.Text = "Ninguno"
        '
        'btAcerca
        '
        Me.btAcerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btAcerca.Name = "btAcerca"
        Me.btAcerca.Text = "Acerca de..."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbSelec, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbInforme, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btOK, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btCancel, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'lbSelec
        '
        Me.lbSelec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbSelec.Name = "lbSelec"
        Me.lbSelec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbInforme
        '
        Me.cbInforme.Checked = True
        Me.cbInforme.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbInforme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbInforme.Name = "cbInforme"
        Me.cbInforme.Text = "Crear informe"
        '
        'btOK
        '
        Me.btOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOK.Name = "btOK"
        Me.btOK.Text = "Aceptar"
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Text = "Cancelar"
        '
        'BlockSelectionForm
        '
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(520, 360)
        Me.Controls.Add(Me.tlpPrincipal)
        Me.MinimizeBox = False
        Me.Name = "BlockSelectionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tlpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

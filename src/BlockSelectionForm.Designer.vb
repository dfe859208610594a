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
    Friend WithEvents TTip As Autodesk.Internal.Windows.ControlToolTip
End Class

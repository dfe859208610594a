''' <summary>
''' Strongly typed accessor for the assembly's string resources. The ResourceManager is built from
''' this class's assembly on first access and reused afterwards. Every string property looks up its
''' entry through that manager using the Culture property. Culture stays null until it is set, in
''' which case the manager falls back to the current UI culture. The properties take no arguments
''' and cache nothing themselves, so each read performs a fresh lookup. The constructor only calls
''' the base constructor, and all members are shared.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class CommandStrings

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("", GetType(CommandStrings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property MyCommandLocal() As String
        Get
            Return ResourceManager.GetString("", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MyLispFunctionLocal() As String
        Get
            Return ResourceManager.GetString("", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MyPickFirstLocal() As String
        Get
            Return ResourceManager.GetString("", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MySessionCmdLocal() As String
        Get
            Return ResourceManager.GetString("", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cyvivexBlDinAEstaticoLocal() As String
        Get
            Return ResourceManager.GetString("", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property CyvivexCommandLocal() As String
        Get
            Return ResourceManager.GetString("", resourceCulture)
        End Get
    End Property
End Class

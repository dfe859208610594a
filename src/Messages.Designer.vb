Option Strict On
Option Explicit On



<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module Messages
    
    Private resourceMan As Global.System.Resources.ResourceManager
    
    Private resourceCulture As Global.System.Globalization.CultureInfo
    
    '<summary>
    '  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyvivex.Resources", GetType(Messages).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '<summary>
    '  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
    '  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Error al configurar la aplicación por defecto
    '  del correo.. 
    '</summary>
    Friend ReadOnly Property ERR_ProgCorreo() As String
        Get
            Return ResourceManager.GetString("ERR_ProgCorreo", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Error al configurar la aplicación por defecto
    '  del navegador de internet.. 
    '</summary>
    Friend ReadOnly Property ERR_progNavegador() As String
        Get
            Return ResourceManager.GetString("ERR_progNavegador", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Informe creado con el Conversor de Bloques
    '  Dinámicos para AutoCad®.
    '</summary>
    Friend ReadOnly Property InformeMasterTxt() As String
        Get
            Return ResourceManager.GetString("InformeMasterTxt", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Definiendo el nombre del bloque a renombrar.
    '</summary>
    Friend ReadOnly Property MensajeDesignar() As String
        Get
            Return ResourceManager.GetString("MensajeDesignar", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Se ha producido un error por excepción interna.
    'Envíe las instrucciones que han provocado el error junto con el dibujo defectuoso
    'a soporte.
    '</summary>
    Friend ReadOnly Property MSG_exception() As String
        Get
            Return ResourceManager.GetString("MSG_exception", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Hola, aquí está el informe que me pides.
    '</summary>
    Friend ReadOnly Property MSG_progDescrp() As String
        Get
            Return ResourceManager.GetString("MSG_progDescrp", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Deselecciona todos los bloques.
    '</summary>
    Friend ReadOnly Property TIP_btNinguno() As String
        Get
            Return ResourceManager.GetString("TIP_btNinguno", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Selecciona todos los bloques.
    '</summary>
    Friend ReadOnly Property TIP_btTodos() As String
        Get
            Return ResourceManager.GetString("TIP_btTodos", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida similar a Unchecking this checkbox the report won&apos;t
    'be created..
    '</summary>
    Friend ReadOnly Property TIP_informe() As String
        Get
            Return ResourceManager.GetString("TIP_informe", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca un recurso adaptado de tipo System.Drawing.Icon similar a (Icono).
    '</summary>
    Friend ReadOnly Property Cyvivex() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Cyvivex", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida.
    '</summary>
    Friend ReadOnly Property CYVIVEX_DIR() As String
        Get
            Return ResourceManager.GetString("CYVIVEX_DIR", resourceCulture)
        End Get
    End Property
    
    '<summary>
    '  Busca una cadena traducida.
    '</summary>
    Friend ReadOnly Property CYVIVEX_INTERNET() As String
        Get
            Return ResourceManager.GetString("CYVIVEX_INTERNET", resourceCulture)
        End Get
    End Property
End Module

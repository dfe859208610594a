''' <summary>
''' Builds context menus in two ways. ContextMenuHost and MenuEntry wrap a Windows Forms
''' ContextMenuStrip and ToolStripMenuItem objects. MenuGroup and MenuItemDescriptor describe native
''' popup menus whose handles come from user32 through NativeMenu. Each MenuEntry turns a label and
''' an integer code into a menu item whose Tag carries the code. Each MenuItemDescriptor stores a
''' label, a MenuFlags value and either a code or a submenu MenuGroup. NativeMenu declares the
''' user32 calls together with the flag enums and structures they take, and ApplicationEntry is an
''' AutoCAD extension entry point whose hooks do nothing.
''' </summary>
Public NotInheritable Class ContextMenuHost

    ''' <summary>
    ''' formulario owns the ContextMenuStrip, and menu refers to the form's CMenu1 rather than to a
    ''' separate strip.
    ''' </summary>
    Dim formulario As ItemSelectionForm
    Dim menu As Windows.Forms.ContextMenuStrip
    Dim motivoCierre As Windows.Forms.ToolStripDropDownCloseReason
    Dim aSource As Integer
    Dim name As String

    Sub New()
        aSource = 0
        ' formulario must be created first, since menu is its CMenu1; the menu starts with its items
        ' emptied.
        MyClass.formulario = New ItemSelectionForm
        MyClass.menu = formulario.CMenu1
        menu.Items.Clear()
    End Sub

End Class


Partial Public NotInheritable Class MenuEntry

    ''' <summary>
    ''' Stays Nothing unless the three-argument constructor supplies a HolderOptions.
    ''' </summary>
    Dim myOptions As HolderOptions = Nothing
    Dim aLabel As String
    Dim code As Integer
    Dim tsbtn As Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Neither constructor sets aImage, so CrearBoton passes Nothing and the item has no image.
    ''' </summary>
    Dim aImage As Image

    ''' <summary>
    ''' The private parameterless constructor forces callers to supply a label and a code.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' CrearBoton runs after aLabel and code are set; in this overload myOptions stays Nothing.
    ''' </summary>
    Sub New(ByVal s As String, ByVal c As Integer)
        MyClass.aLabel = s
        MyClass.code = c
        CrearBoton()
    End Sub

    ''' <summary>
    ''' Uses the same order as the two-argument overload: fields first, then CrearBoton, which reads
    ''' aLabel and code.
    ''' </summary>
    Sub New(ByVal s As String, ByVal c As Integer, ByVal t As HolderOptions)
        MyClass.myOptions = t
        MyClass.aLabel = s
        MyClass.code = c
        CrearBoton()
    End Sub

    Private Sub CrearBoton()
        ' Tag holds code boxed as Object, so a click handler reads it back with CInt; code 5 gives
        ' Tag 5.
        MyClass.tsbtn = New Windows.Forms.ToolStripMenuItem(aLabel, aImage) With {.Tag = code}
    End Sub

End Class


Public NotInheritable Class MenuGroup

    ''' <summary>
    ''' Handle holds the native menu handle as a 32-bit Integer; CreatePopupMenu returns 0 when it
    ''' fails.
    ''' </summary>
    Dim Handle As Integer
    Dim alMenuItems As List(Of MenuItemDescriptor)

    Sub New()
        ' The list starts empty, and so does the native popup menu created next; the two are
        ' separate stores.
        MyClass.alMenuItems = New List(Of MenuItemDescriptor)
        MyClass.Handle = NativeMenu.CreatePopupMenu()
    End Sub

End Class


Partial Public NotInheritable Class MenuItemDescriptor

    Dim aType As NativeMenu.MenuFlags
    Dim aLabel As String
    Dim code As Integer
    ''' <summary>
    ''' Only the Popup constructor sets menu; the other constructors leave it Nothing.
    ''' </summary>
    Dim menu As MenuGroup

    ''' <summary>
    ''' The private constructor means each descriptor gets its label and type through one of the
    ''' three overloads.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' tipo=0
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="c"></param>
    Sub New(ByVal s As String, ByVal c As Integer)
        MyClass.aType = NativeMenu.MenuFlags.Plain
        MyClass.aLabel = s
        MyClass.code = c
    End Sub

    ''' <summary>
    ''' tipo=16
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="cm"></param>
    Sub New(ByVal s As String, ByVal cm As MenuGroup)
        MyClass.aType = NativeMenu.MenuFlags.Popup
        MyClass.aLabel = s
        MyClass.menu = cm
        ' Code is 0 for popup entries; with the Popup flag, Win32 AppendMenu takes the submenu
        ' handle in place of a command id.
        MyClass.code = 0
    End Sub

    ''' <summary>
    ''' tipo!=0,16
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="t"></param>
    ''' <param name="c"></param>
    Sub New(ByVal s As String, ByVal t As Integer, ByVal c As Integer)
        ' Any Integer is accepted without a range check. For example, t = 9 becomes Grayed Or
        ' Checked, and t = 2048 becomes Separator.
        MyClass.aType = CType(t, NativeMenu.MenuFlags)
        MyClass.aLabel = s
        MyClass.code = c
    End Sub

End Class


Friend NotInheritable Class NativeMenu


    ''' <summary>
    ''' Each declaration binds to the user32 export of the same name, and the empty body is replaced
    ''' by the native call. SetLastError lets Marshal.GetLastWin32Error report the cause after a
    ''' failing result.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Friend Shared Function CreatePopupMenu() As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Friend Shared Function DestroyMenu(ByVal hMenu As Integer) As Integer
    End Function

    ''' <summary>
    ''' VBByRefStr lets the native side treat the VB String as a character buffer; the attribute is
    ''' only valid on a ByRef String parameter, which is why lpNewItem is ByRef.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Friend Shared Function AppendMenu(ByVal hMenu As Integer, ByVal wFlags As MenuFlags, ByVal wIDNewItem As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpNewItem As String) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Friend Shared Function TrackPopupMenu(ByVal hMenu As Integer, ByVal wFlags As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nReserved As Integer, ByVal hwnd As Integer, ByVal lprc As ScreenRect) As Integer
    End Function

    ''' <summary>
    ''' This overload takes lprc as an Integer, so 0 can be passed when no rectangle is wanted; the
    ''' other overload passes a ScreenRect by value.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Friend Shared Function TrackPopupMenu(ByVal hMenu As Integer, ByVal wFlags As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nReserved As Integer, ByVal hwnd As Integer, ByVal lprc As Integer) As Integer
    End Function

    ''' <summary>
    ''' lpPoint is ByRef so that user32 writes the cursor's screen coordinates into the caller's
    ''' ScreenPoint.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Friend Shared Function GetCursorPos(ByRef lpPoint As ScreenPoint) As Integer
    End Function

    ''' <summary>
    ''' Ansi with ExactSpelling binds to the export name exactly as written, with no A or W suffix
    ''' lookup.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> Friend Shared Function GetMenuItemCount(ByVal hMenu As Integer) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> Friend Shared Function GetSystemMetrics(ByVal nIndex As SystemMetric) As Integer
    End Function

    ''' <summary>
    ''' The private constructor keeps this class a holder of Shared declarations and nested types.
    ''' </summary>
    Private Sub New()
    End Sub


    ''' <summary>
    ''' Under Flags, the members equal to 0 (Plain, ByCommand, Unchecked, Enabled) add nothing when
    ''' combined. So Popup Or Enabled is still 16, and Popup Or Grayed is 17.
    ''' </summary>
    <Flags()> Friend Enum MenuFlags As Integer
        Plain = 0
        ByPosition = 1024
        ByCommand = 0
        Checked = 8
        BarBreak = 32
        Break = 64
        Unchecked = 0
        Grayed = 1
        Disabled = 2
        Enabled = 0
        Highlighted = 128
        Popup = 16
        OwnerDraw = 256
        Separator = 2048
    End Enum

    ''' <summary>
    ''' Follows the same pattern: None, Standard, Enabled and Normal are all 0, so combining any of
    ''' them with another member leaves that member's value unchanged.
    ''' </summary>
    <Flags()> Friend Enum MenuStyleFlags As Integer
        None = 0
        Disabled = 2
        Standard = 0
        Flag4 = 4
        Checked = 8
        Flag32 = 32
        Enabled = 0
        Flag128 = 128
        Flag256 = 256
        Normal = 0
        Flag16 = 16
        Flag64 = 64
    End Enum

    ''' <summary>
    ''' Members are passed straight to GetSystemMetrics as nIndex. Several names share one value
    ''' (Metric7 and Metric7Alias are both 7), so ToString on such a value may yield either name.
    ''' </summary>
    Public Enum SystemMetric As Integer
        Metric0 = 0
        Metric1 = 1
        Metric2 = 2
        Metric3 = 3
        Metric4 = 4
        Metric5 = 5
        Metric6 = 6
        Metric7 = 7
        Metric8 = 8
        Metric9 = 9
        Metric10 = 10
        Metric11 = 11
        Metric12 = 12
        Metric13 = 13
        Metric14 = 14
        Metric15 = 15
        Metric16 = 16
        Metric17 = 17
        Metric18 = 18
        Metric75 = 75
        Metric20 = 20
        Metric21 = 21
        Metric22 = 22
        Metric23 = 23
        Metric24 = 24
        Metric25 = 25
        Metric26 = 26
        Metric27 = 27
        Metric28 = 28
        Metric29 = 29
        Metric30 = 30
        Metric31 = 31
        Metric32 = 32
        Metric33 = 33
        Metric34 = 34
        Metric35 = 35
        Metric36 = 36
        Metric37 = 37
        Metric38 = 38
        Metric39 = 39
        Metric40 = 40
        Metric41 = 41
        Metric42 = 42
        Metric43 = 43
        Metric7Alias = 7
        Metric8Alias = 8
        Metric32Alias = 32
        Metric33Alias = 33
        Metric44 = 44
        Metric45 = 45
        Metric46 = 46
        Metric47 = 47
        Metric48 = 48
        Metric49 = 49
        Metric50 = 50
        Metric51 = 51
        Metric52 = 52
        Metric53 = 53
        Metric54 = 54
        Metric55 = 55
        Metric56 = 56
        Metric57 = 57
        Metric58 = 58
        Metric59 = 59
        Metric60 = 60
        Metric61 = 61
        Metric62 = 62
        Metric63 = 63
        Metric67 = 67
        Metric68 = 68
        Metric69 = 69
        Metric70 = 70
        Metric71 = 71
        Metric72 = 72
        Metric73 = 73
        Metric74 = 74
        Metric19 = 19
        Metric76 = 76
        Metric77 = 77
        Metric78 = 78
        Metric79 = 79
        Metric80 = 80
        Metric81 = 81
        Metric82 = 82
        Metric83 = 83
        Metric84 = 84
        Metric86 = 86
        Metric87 = 87
        Metric76Alias = 76
        Metric83Alias = 83
        Metric88 = 88
        Metric4096 = 4096
        Metric8192 = 8192
        Metric8193 = 8193
    End Enum


    ''' <summary>
    ''' VB structures use sequential layout by default, so the field order must stay Left, Top,
    ''' Right, Bottom to match the Win32 RECT.
    ''' </summary>
    Friend Structure ScreenRect
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure


    ''' <summary>
    ''' The same layout rule applies: X then Y, matching the Win32 POINT that GetCursorPos fills.
    ''' </summary>
    Friend Structure ScreenPoint
        Public X As Integer
        Public Y As Integer
    End Structure


End Class


Public NotInheritable Class ApplicationEntry
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication

    ''' <summary>
    ''' AutoCAD calls Initialize when it loads the assembly and Terminate when it shuts down; both
    ''' are empty, so no setup or cleanup happens here.
    ''' </summary>
    Public Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize

    End Sub

    Public Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate

    End Sub


End Class

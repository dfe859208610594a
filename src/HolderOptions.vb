' Flag values for choosing none, the first, the second, or both.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Interop

Imports System.Security.Permissions


<Flags()> Public Enum HolderOptions
    None
    First
    Second
    ''' <summary>
    ''' Both is implicitly 3, which equals First Or Second (1 Or 2).
    ''' </summary>
    Both
End Enum

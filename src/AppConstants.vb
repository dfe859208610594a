' Holds the constant strings and the one number shared across the add-in: window and about-box
' text, a registry location, a naming marker, a command name and a default limit.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.ApplicationServices

Public Module AppConstants

    Friend Const AppTitle As String = "Conversor de Bloques Dinámicos"
    Friend Const VersionSuffix As String = " v1.0"
    Friend Const Copyright As String = "  © 2011 Cyvivex S.L."

    Friend Const RegistryKeyPath As String = "HKEY_CURRENT_USER\Software\Cyvivex"
    Friend Const DynamicBlocksName As String = "BloquesDin"

    Friend Const CyvivexMarker As String = "_CYVIVEX_"

    Friend Const AnonymizerCommand As String = "Anonimizador"

    Friend Const DefaultLimit As Integer = 65

End Module

' Declares an empty public class with no members or behaviour.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.ApplicationServices

Public Class ApplicationHost

End Class

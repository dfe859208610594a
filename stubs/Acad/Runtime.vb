' Stands in for AutoCAD's managed API (runtime, editor and colours), which cannot be had here.

Namespace Autodesk.AutoCAD.Runtime

    ''' <summary>An error of the host; its message names the error status.</summary>
    Public Class Exception
        Inherits System.Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>Initialize runs when the host loads the plug-in, Terminate when it closes.</summary>
    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    ''' <summary>Marks a method as the command typed under GlobalName.</summary>
    <AttributeUsage(AttributeTargets.Method)>
    Public NotInheritable Class CommandMethodAttribute
        Inherits Attribute

        Public ReadOnly Property GlobalName As String

        Public Sub New(ByVal globalName As String)
            Me.GlobalName = globalName
        End Sub
    End Class

End Namespace

Namespace Autodesk.AutoCAD.EditorInput

    ''' <summary>The command line: messages go to standard output.</summary>
    Public Class Editor
        Public Sub WriteMessage(ByVal message As String)
            Console.Write(message)
        End Sub
    End Class

End Namespace

Namespace Autodesk.AutoCAD.Colors

    Public NotInheritable Class Color
    End Class

End Namespace

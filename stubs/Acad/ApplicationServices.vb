' Stands in for AutoCAD's managed API (application, documents), which cannot be had here.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Namespace Autodesk.AutoCAD.ApplicationServices

    Public NotInheritable Class Application
        Public Shared ReadOnly Property DocumentManager As New DocumentCollection

        Public Shared Function ShowModalDialog(ByVal formToShow As System.Windows.Forms.Form) As System.Windows.Forms.DialogResult
            Return formToShow.ShowDialog()
        End Function

        ''' <summary>The alert dialog writes its message to standard output.</summary>
        Public Shared Sub ShowAlertDialog(ByVal message As String)
            Console.WriteLine(message)
        End Sub
    End Class

    Public Class DocumentCollection
        Public Property MdiActiveDocument As Document

        ''' <summary>Opens a drawing in the stand-in's text format and makes it the active one.</summary>
        Public Function Open(ByVal fileName As String) As Document
            MdiActiveDocument = New Document(New Database(fileName))
            HostApplicationServices.WorkingDatabase = MdiActiveDocument.Database
            Return MdiActiveDocument
        End Function
    End Class

    Public Class Document
        Public ReadOnly Property Database As Database
        Public ReadOnly Property Editor As New Editor
        Public ReadOnly Property TransactionManager As TransactionManager

        Friend Sub New(ByVal db As Database)
            Database = db
            TransactionManager = New TransactionManager(db)
        End Sub
    End Class

    Public Class TransactionManager
        Inherits DatabaseServices.TransactionManager

        Friend Sub New(ByVal db As Database)
            MyBase.New(db)
        End Sub
    End Class

End Namespace

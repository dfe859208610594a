' Wraps one block table record together with info on every reference to it; for a dynamic block,
' references made through its anonymous records are gathered too. The ObjectId constructors read
' the database inside a transaction, either their own or the caller's. The record-based
' constructors only copy the name and id and leave the reference list empty.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.GraphicsInterface

Partial Public Class BlockDefinition
    Private pObjId As ObjectId
    Private pTblRec As BlockTableRecord
    Private pNombre As String
    Private pBlRec As List(Of BlockReferenceInfo)

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Every other constructor chains here, so BlRec is never null, even when reading the
        ' database fails.
        pBlRec = New List(Of BlockReferenceInfo)
    End Sub

    Public Sub New(ByVal id As ObjectId)
        Me.New()
        ' An AutoCAD exception from Inicializar is shown as a message and the transaction is
        ' disposed without commit. The object then keeps whatever was filled in before the
        ' failure.
        Dim bd As Database = HostApplicationServices.WorkingDatabase
        Using tr As Transaction = bd.TransactionManager.StartTransaction()
            Try
                Inicializar(id, tr)
                tr.Commit()
            Catch ex As Autodesk.AutoCAD.Runtime.Exception
                Utilities.MostrarMensaje("" & ex.Message & "")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Exceptions propagate to the caller, who owns the transaction. The objects held by the BlRec
    ''' entries were opened through tr, so they are only usable while it stays open.
    ''' </summary>
    Public Sub New(ByVal id As ObjectId, ByVal tr As Transaction)
        Me.New()
        Inicializar(id, tr)
    End Sub

    Public Sub New(ByVal tblRec As BlockTableRecord)
        Me.New()
        pTblRec = tblRec
        pObjId = pTblRec.ObjectId
        pNombre = pTblRec.Name
    End Sub

    ''' <summary>
    ''' The id is taken as given rather than read from tblRec.
    ''' </summary>
    Public Sub New(ByVal id As ObjectId, ByVal tblRec As BlockTableRecord)
        Me.New()
        pTblRec = tblRec
        pObjId = id
        pNombre = pTblRec.Name
    End Sub

    Public ReadOnly Property Nombre As String
        Get
            Return pNombre
        End Get
    End Property

    Public ReadOnly Property BlRec As List(Of BlockReferenceInfo)
        Get
            Return pBlRec
        End Get
    End Property

    ''' <summary>
    ''' Reads the record and its references; for a dynamic block also those of its anonymous records.
    ''' </summary>
    Private Sub Inicializar(ByVal id As ObjectId, ByVal tr As Transaction)
        pTblRec = CType(tr.GetObject(id, OpenMode.ForRead), BlockTableRecord)
        pObjId = id
        pNombre = pTblRec.Name
        ' The base record is always scanned first, so its own references come before those of the
        ' anonymous records.
        Dim registros As New List(Of BlockTableRecord) From {pTblRec}
        If pTblRec.IsDynamicBlock Then
            For Each anonId As ObjectId In pTblRec.GetAnonymousBlockIds()
                registros.Add(CType(tr.GetObject(anonId, OpenMode.ForRead), BlockTableRecord))
            Next
        End If
        For Each registro As BlockTableRecord In registros
            ' directOnly is True, so nested references are not counted. For example, two direct
            ' references plus anonymous records with 3 and 1 references give 6 entries. Entries
            ' that turn out not valid are still added.
            For Each refId As ObjectId In registro.GetBlockReferenceIds(True, False)
                pBlRec.Add(BlockReferenceInfo.Crear(refId, tr))
            Next
        Next
    End Sub
End Class

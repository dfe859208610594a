' Captures one block reference read through a caller's transaction: its name, the definition it
' comes from (the dynamic base record for dynamic blocks), and its attribute references. Instances
' are created only through Crear. An id that is not a block reference, or a reference to a layout,
' external, overlay or dependent record, stays marked not valid and carries no definition or
' attributes. Equality is decided by ObjectId alone.
Imports Autodesk.AutoCAD.DatabaseServices

Partial Public Class BlockReferenceInfo
    Private pObjId As ObjectId
    Private pObj As DBObject
    Private pBlRef As BlockReference
    Private pBlDef As BlockTableRecord
    Private pBtr As BlockTableRecord
    Private pNombre As String
    Private pNombreDef As String
    Private pValido As Boolean
    Private pEsDinamico As Boolean
    Private pAtribMText As Boolean
    Private pTieneAtributos As Boolean
    Private pAtributos As List(Of AttributeReference)

    Private Sub New(ByVal id As ObjectId, ByRef tr As Transaction)
        pObjId = id
        pValido = False
        ' Erased objects are not opened, but objects on locked layers are forced open.
        pObj = tr.GetObject(pObjId, OpenMode.ForRead, False, True)
        pBlRef = TryCast(pObj, BlockReference)
        ' Not a block reference: Valido stays False and only the id is kept.
        If pBlRef Is Nothing Then
            Return
        End If
        pNombre = pBlRef.Name
        pBtr = CType(tr.GetObject(pBlRef.BlockTableRecord, OpenMode.ForRead), BlockTableRecord)
        Dim attId As ObjectId
        Dim attRef As AttributeReference
        ' A layout record skips the whole block, so such references never become valid.
        If Not pBtr.IsLayout Then
            If pBtr.IsFromExternalReference Then
                Return
            End If
            If pBtr.IsFromOverlayReference Then
                Return
            End If
            If pBtr.IsDependent Then
                Return
            End If
            If pBlRef.IsDynamicBlock Then
                ' DynamicBlockTableRecord points at the base definition even when the reference
                ' uses an anonymous record, so pNombreDef holds the dynamic block's own name.
                pBlDef = CType(tr.GetObject(pBlRef.DynamicBlockTableRecord, OpenMode.ForRead, False, True), BlockTableRecord)
                pNombreDef = pBlDef.Name
                pEsDinamico = True
            Else
                pBlDef = pBtr
                pNombreDef = pBtr.Name
                pEsDinamico = False
            End If
            pTieneAtributos = pBlDef.HasAttributeDefinitions
            pAtributos = New List(Of AttributeReference)
            If pTieneAtributos Then
                ' pAtribMText turns True once any attribute is multiline and is never reset. The
                ' list stays empty when the definition has no attribute definitions.
                For Each attId In pBlRef.AttributeCollection
                    attRef = CType(tr.GetObject(attId, OpenMode.ForRead, False, True), AttributeReference)
                    If attRef.IsMTextAttribute Then
                        pAtribMText = True
                    End If
                    pAtributos.Add(attRef)
                Next
            End If
            pValido = True
        End If
    End Sub

    Friend Shared Function Crear(ByVal id As ObjectId, ByVal tr As Transaction) As BlockReferenceInfo
        Return New BlockReferenceInfo(id, tr)
    End Function

    Public ReadOnly Property ObjId As ObjectId
        Get
            Return pObjId
        End Get
    End Property

    Public ReadOnly Property Valido As Boolean
        Get
            Return pValido
        End Get
    End Property

    Public ReadOnly Property EsDinamico As Boolean
        Get
            Return pEsDinamico
        End Get
    End Property

    ''' <summary>
    ''' Two instances built from the same id are equal whatever their other fields hold, so list
    ''' lookups such as Contains match by id.
    ''' </summary>
    Public Overrides Function Equals(ByVal objeto As Object) As Boolean
        If objeto IsNot Nothing Then
            If TypeOf objeto Is BlockReferenceInfo Then
                If CType(objeto, BlockReferenceInfo).pObjId = Me.ObjId Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
End Class

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput


''' <summary>
''' Capa de encuadre de vistas.
''' </summary>
Partial Public NotInheritable Class LayoutContext


    ''' <summary>
    ''' Holds the state for one AutoCAD layout: its manager, layout object, block table record, a
    ''' viewport with its ObjectId, an index and several flags, all reset to Nothing, zero or False
    ''' by Inicializar.
    ''' </summary>
    Dim aLayoutManager As LayoutManager
    Dim aLayout As Layout
    Dim aBlTblRec As BlockTableRecord
    Dim aIndice As Integer
    Dim aProtected_Bloqueada As Boolean
    Dim aProtected_Visible As Boolean
    Dim aProtected_Name As String
    Dim aProtected_Id As ObjectId
    Dim aProtected_Desplazada As Boolean
    Dim aViewport As Viewport
    Dim aViewportActivo As Boolean
    Dim aProtected_Parte As Integer
    Dim aViewportId As ObjectId
    Dim aNombreLayout As String

    ''' <summary>
    ''' Delegates to Inicializar, so no field starts with a leftover value.
    ''' </summary>
    Sub New()
        Inicializar()
    End Sub

    ''' <summary>
    ''' Assigning Nothing to the ObjectId fields gives the structure's default value, so they read
    ''' as a null id rather than failing.
    ''' </summary>
    Private Sub Inicializar()
        aLayoutManager = Nothing
        aLayout = Nothing
        aBlTblRec = Nothing
        aIndice = 0
        aProtected_Bloqueada = False
        aProtected_Visible = False
        aProtected_Name = Nothing
        aProtected_Id = Nothing
        aProtected_Desplazada = False
        aViewport = Nothing
        aViewportActivo = False
        aProtected_Parte = 0
        aViewportId = Nothing
        aNombreLayout = Nothing
    End Sub


End Class

' Plain data types that capture AutoCAD drawing information: a drawing's custom summary
' properties, text style and layer settings, and a snapshot of a dynamic block reference with its
' dynamic properties. The outer class cannot be created from outside and just groups these nested
' types. BlockReferenceLoader opens the chosen reference in its own transaction on the active
' document. DatabaseSummary reads summary info from whichever Database it is given.
' DynamicBlockProperty copies one DynamicBlockReferenceProperty's values into plain fields. The
' other types only set starting values in their constructors.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Colors

Partial Public NotInheritable Class DynamicBlockTools

    ''' <summary>
    ''' Shared by every caller of the outer class; nothing here assigns it, so it is Nothing until
    ''' other code does.
    ''' </summary>
    Private Shared _registros As List(Of Dictionary(Of String, Object))

    ''' <summary>
    ''' Private constructor keeps outside code from creating the outer class, which here holds just
    ''' a shared field and nested types.
    ''' </summary>
    Private Sub New()
    End Sub


    ''' <summary>
    ''' Informacion y propiedades resumidas del objeto Database
    ''' </summary>
    Public NotInheritable Class DatabaseSummary


        ''' <summary>
        ''' dsiBuilder wraps the drawing's SummaryInfo, and dsiDictionary is taken from that
        ''' builder.
        ''' </summary>
        Dim dsiBuilder As DatabaseSummaryInfoBuilder
        Dim dsiDictionary As Dictionary(Of String, String)
        Dim dbDWG As Database

        ''' <summary>
        ''' Takes HostApplicationServices.WorkingDatabase so both constructors share one setup
        ''' path.
        ''' </summary>
        Sub New()
            MyClass.New(HostApplicationServices.WorkingDatabase)
        End Sub
        ''' <summary>
        ''' The builder must exist before dsiDictionary is read, because the table comes from its
        ''' CustomPropertyTable. A DWG of Nothing fails at dbDWG.SummaryInfo with a
        ''' NullReferenceException.
        ''' </summary>
        Sub New(ByVal DWG As Database)
            dbDWG = DWG
            dsiBuilder = New DatabaseSummaryInfoBuilder(dbDWG.SummaryInfo)
            dsiDictionary = dsiBuilder.CustomPropertyTable
        End Sub

    End Class


    ''' <summary>
    ''' Propiedades de un estilo de texto
    ''' </summary>
    Partial Public NotInheritable Class AnnotativeStyle

        Dim aNombre As String

        ''' <summary>
        ''' The constructor never assigns Fuente, so it stays Nothing.
        ''' </summary>
        Dim Fuente As String

        Dim aAlto As Double

        Dim aAncho As Double

        Dim aOblicua As Double

        Dim aAnotativo As AnnotativeStates

        Dim aDibujo As ObjectId

        ''' <summary>
        ''' aAlto and aOblicua start at 0, aAncho at 1 and aAnotativo at AnnotativeStates.True.
        ''' Assigning Nothing to the ObjectId aDibujo gives its default, ObjectId.Null.
        ''' </summary>
        Sub New(ByVal aCad As String)
            aNombre = aCad
            aAlto = 0
            aAncho = 1
            aOblicua = 0
            aAnotativo = AnnotativeStates.True
            aDibujo = Nothing
        End Sub

    End Class


    ''' <summary>
    ''' Propiedades de una capa.
    ''' </summary>
    Partial Public NotInheritable Class LayerProperties


        Dim aNombre As String
        Dim aColor As Autodesk.AutoCAD.Colors.Color
        ''' <summary>
        ''' The constructor does not set _indexColor, so it stays 0.
        ''' </summary>
        Dim _indexColor As Short 'indexcolor
        ''' <summary>
        ''' Nullable flags let Nothing stand apart from False, and the constructor leaves each of
        ''' them Nothing.
        ''' </summary>
        Dim aBloqueada As Nullable(Of Boolean)

        Dim aDescongelada As Nullable(Of Boolean)
        Dim aImprimible As Nullable(Of Boolean)
        Dim aVisible As Nullable(Of Boolean)
        Dim aTipoLinea_As As String
        Dim aLineaTipo_id As ObjectId
        Dim aGrosorLinea As Nullable(Of LineWeight)
        Dim aMaterial As String

        ''' <summary>
        ''' Starts as a Transparency built with TransparencyMethod.ErrorValue rather than an alpha,
        ''' ByLayer or ByBlock value.
        ''' </summary>
        Dim aTransparencia As Transparency
        Dim aDibujo As ObjectId

        ''' <summary>
        ''' Crea una instancia de Capa
        ''' </summary>
        ''' <param name="aCad"></param>
        Sub New(ByVal aCad As String)
            aNombre = aCad
            aColor = Nothing
            aBloqueada = Nothing
            aDescongelada = Nothing
            aImprimible = Nothing
            aVisible = Nothing
            aTipoLinea_As = Nothing
            aLineaTipo_id = Nothing
            aGrosorLinea = Nothing
            aMaterial = Nothing
            aTransparencia = New Transparency(TransparencyMethod.ErrorValue)
            aDibujo = Nothing
        End Sub

    End Class


    <Obsolete("CLASE OBSOLETA. Sustituir por: cyvivexDatosBD")> _
    Partial Public NotInheritable Class BlockReferenceLoader

        Dim aID As ObjectId 'id del BloqueReferencia
        Dim aBloqDin As Boolean 'TRUE si el bloque seleccionado es dinamico
        Dim aObj As DBObject 'objeto del bloque de referencia
        Dim aBlRef As BlockReference 'Bloque de referencia
        Dim aBlTblRec As BlockTableRecord 'BlockTableRecord del bloque de referencia
        Dim aBlRefProps As DynamicBlockReferencePropertyCollection 'propiedades del bloque de referencia
        Dim aNombreLay As String 'Nombre de capa
        Dim aNombreBlq As String 'Nombre del bloque
        Dim aLMBlq As Integer 'Longitud del nombreBloque

        ''' <summary>
        ''' Crear un nombreBloque
        ''' </summary>
        ''' <param name="aidBlRef">Bloque de referencia</param>
        Sub New(ByVal aidBlRef As ObjectId)
            ' Works on the active document, not on a Database passed in. The transaction started
            ' here is disposed in Finally on every exit, including the Exit Sub returns inside
            ' Try.
            Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument
            Dim acCurDb As Database = acDoc.Database
            Dim acCurEd As Editor = acDoc.Editor
            Dim acTransMng As Autodesk.AutoCAD.ApplicationServices.TransactionManager = acDoc.TransactionManager
            Dim acTrans As Transaction = acTransMng.StartTransaction()

            ' aBloqDin stays False whenever the object is not a BlockReference, is not dynamic, or
            ' reading it fails.
            MyClass.aBloqDin = False
            MyClass.aID = aidBlRef

            Try
                MyClass.aObj = acTrans.GetObject(MyClass.aID, OpenMode.ForRead)

                ' The type check before CType avoids an InvalidCastException for other entity
                ' types. Leaving here skips Commit.
                If Not TypeOf MyClass.aObj Is BlockReference Then Exit Sub
                MyClass.aBlRef = CType(MyClass.aObj, BlockReference)

                'En la tabla de bloques, obtenemos el bloque de referencia
                If Not MyClass.aBlRef.IsDynamicBlock Then Exit Sub
                ' Opens, read-only, the definition that the reference points to through its
                ' BlockTableRecord id.
                MyClass.aBlTblRec = CType(acTrans.GetObject(MyClass.aBlRef.BlockTableRecord, OpenMode.ForRead), BlockTableRecord)

                'Almacenamos los datos de la instancia (bloque de referencia seleccionado)
                MyClass.aBloqDin = (MyClass.aBlTblRec.IsDynamicBlock)
                MyClass.aNombreLay = MyClass.aBlRef.Layer
                MyClass.aNombreBlq = MyClass.aBlRef.Name 'Nombre del bloque
                MyClass.aBlRefProps = MyClass.aBlRef.DynamicBlockReferencePropertyCollection 'Propiedades del bloque de referencia

                ' Commit is reached only when every read above succeeded; Finally then disposes
                ' the transaction.
                acTrans.Commit()

            Catch ex As Autodesk.AutoCAD.Runtime.Exception
                ' Only AutoCAD runtime exceptions are caught. The text is resource 2325 formatted
                ' with ex.Message and written to the command line. Other exception types propagate
                ' after Finally runs.
                acCurEd.WriteMessage(String.Format(EmbeddedResourceLoader.GetString(2325), ex.Message))
                Exit Sub
            Finally
                acTrans.Dispose()
            End Try
        End Sub


    End Class


    Public NotInheritable Class BlockCollector


        Dim aObj As DBObject
        Dim aBlRef As BlockReference
        Dim aBlTblRec As BlockTableRecord
        Dim aNombreLay As String
        Dim aNombreBlq As String
        Dim aLMBlq As Integer
        Dim aAtList As ObjectIdCollection
        Dim aAtRefList As List(Of DynamicBlockProperty)

        ''' <summary>
        ''' Only the two collections are created; the reference, record and name fields stay Nothing
        ''' until assigned.
        ''' </summary>
        Sub New()
            aAtList = New ObjectIdCollection
            aAtRefList = New List(Of DynamicBlockProperty)
        End Sub


    End Class


    Public NotInheritable Class DynamicBlockProperty


        ''' <summary>
        ''' PropertyId receives the property's BlockId, not an id of the property itself.
        ''' </summary>
        Public PropertyId As ObjectId
        Public PropertyName As String
        Public Description As String
        ''' <summary>
        ''' Sequence holds PropertyTypeCode converted to Short.
        ''' </summary>
        Public Sequence As Short
        Public IsReadOnly As Boolean
        Public IsVisible As Boolean
        Public Units As DynamicBlockReferencePropertyUnitsType
        ''' <summary>
        ''' DefaultValue receives the property's current Value at construction time.
        ''' </summary>
        Public DefaultValue As Object
        Private aPermitidos As Object = New Object()
        Private aListaPermitidos As List(Of Object)

        Sub New(ByVal atts As Autodesk.AutoCAD.DatabaseServices.DynamicBlockReferenceProperty)
            MyClass.aListaPermitidos = New List(Of Object)
            MyClass.PropertyId = atts.BlockId
            MyClass.PropertyName = atts.PropertyName
            MyClass.Description = atts.Description
            MyClass.Sequence = atts.PropertyTypeCode
            MyClass.IsReadOnly = atts.ReadOnly
            MyClass.IsVisible = atts.Show
            MyClass.Units = atts.UnitsType
            MyClass.DefaultValue = atts.Value
            ' An empty allowed-value array leaves the list empty. GetAllowedValues is called
            ' twice, once for the list and once for the cloned array, so both hold the same
            ' elements.
            For Each v As Object In atts.GetAllowedValues()
                MyClass.aListaPermitidos.Add(v)
            Next
            ' Clone makes a shallow copy of the array, so aPermitidos holds the same element
            ' values as aListaPermitidos.
            MyClass.aPermitidos = atts.GetAllowedValues().Clone()
        End Sub


    End Class


End Class

' Stands in for AutoCAD's managed API (the drawing database), which cannot be had here. A drawing
' is kept in memory and read from a text file of the stand-in's own, a block or a reference a line:
'   block <name> [dynamic] [layout] [xref] [overlay] [dependent] [of=<dynamic block>] [attdef=<tag>] [mattdef=<tag>]
'   ref <block> [layer=<layer>] [<property>=<value>]...
' "of" makes the record an anonymous record of a dynamic block; "#" starts a comment line.
Imports Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices

    Public Enum OpenMode
        ForRead
        ForWrite
        ForNotify
    End Enum

    Public Enum AnnotativeStates
        [False]
        [True]
        NotApplicable
    End Enum

    Public Enum LineWeight
        ByLayer = -1
        ByBlock = -2
        ByLineWeightDefault = -3
    End Enum

    Public Enum TransparencyMethod
        ByLayer
        ByBlock
        ByAlpha
        ErrorValue
    End Enum

    Public Enum DynamicBlockReferencePropertyUnitsType
        NoUnits
        Angular
        Distance
        Area
    End Enum

    Public Structure Transparency
        Public ReadOnly Property Method As TransparencyMethod

        Public Sub New(ByVal method As TransparencyMethod)
            Me.Method = method
        End Sub
    End Structure

    Public Class LayoutManager
    End Class

    Public Class Layout
    End Class

    Public Class Viewport
    End Class

    Public Structure ObjectId
        Private ReadOnly _handle As Long

        Friend Sub New(ByVal handle As Long)
            _handle = handle
        End Sub

        Public Shared Operator =(ByVal a As ObjectId, ByVal b As ObjectId) As Boolean
            Return a._handle = b._handle
        End Operator

        Public Shared Operator <>(ByVal a As ObjectId, ByVal b As ObjectId) As Boolean
            Return a._handle <> b._handle
        End Operator
    End Structure

    Public Class ObjectIdCollection
        Inherits List(Of ObjectId)
    End Class

    Public Class HostApplicationServices
        Public Shared Property WorkingDatabase As Database
    End Class

    Public Class DatabaseSummaryInfo
        Friend ReadOnly CustomProperties As New Dictionary(Of String, String)
    End Class

    Public Class DatabaseSummaryInfoBuilder
        Public ReadOnly Property CustomPropertyTable As Dictionary(Of String, String)

        Public Sub New(ByVal info As DatabaseSummaryInfo)
            CustomPropertyTable = New Dictionary(Of String, String)(info.CustomProperties)
        End Sub
    End Class

    Public Class Database
        ''' <summary>
        ''' Handles count up across every Database this stub creates, unlike AutoCAD, where each
        ''' drawing numbers its own handles.
        ''' </summary>
        Private Shared _lastHandle As Long
        Private ReadOnly _objects As New Dictionary(Of ObjectId, DBObject)

        Public ReadOnly Property TransactionManager As TransactionManager
        Public ReadOnly Property BlockTableId As ObjectId
        Public ReadOnly Property SummaryInfo As New DatabaseSummaryInfo

        Friend Sub New(ByVal fileName As String)
            TransactionManager = New TransactionManager(Me)
            Dim bt As New BlockTable
            BlockTableId = Add(bt)
            Dim lineNumber As Integer = 0
            For Each line As String In IO.File.ReadAllLines(fileName)
                lineNumber += 1
                Dim words() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If words.Length = 0 OrElse words(0).StartsWith("#") Then Continue For
                If words.Length < 2 OrElse (words(0) <> "block" AndAlso words(0) <> "ref") Then
                    Throw New IO.InvalidDataException(fileName & ":" & lineNumber & ": " & line)
                End If
                If words(0) = "block" Then
                    Dim btr As New BlockTableRecord With {.Name = words(1)}
                    For Each word As String In words.Skip(2)
                        Dim value As String = word.Substring(word.IndexOf("="c) + 1)
                        Select Case word.Split("="c)(0)
                            Case "dynamic" : btr.IsDynamicBlock = True
                            Case "layout" : btr.IsLayout = True
                            Case "xref" : btr.IsFromExternalReference = True
                            Case "overlay" : btr.IsFromOverlayReference = True
                            Case "dependent" : btr.IsDependent = True
                            Case "of" : btr.DynamicId = bt(value)
                            Case "attdef", "mattdef" : btr.AttributeDefinitions.Add(New AttributeDefinition(value, word.StartsWith("m")))
                            Case Else : Throw New IO.InvalidDataException(fileName & ":" & lineNumber & ": " & word)
                        End Select
                    Next
                    bt.Add(btr)
                Else
                    Dim br As New BlockReference With {.BlockTableRecord = bt(words(1)), .Layer = "0"}
                    Add(br)
                    Dim def As BlockTableRecord = GetObject(br.DynamicBlockTableRecord)
                    For Each attDef As AttributeDefinition In def.AttributeDefinitions
                        br.AttributeCollection.Add(Add(New AttributeReference(attDef)))
                    Next
                    For Each word As String In words.Skip(2)
                        Dim name As String = word.Split("="c)(0)
                        Dim value As String = word.Substring(name.Length + 1)
                        If name = "layer" Then
                            br.Layer = value
                        Else
                            br.DynamicBlockReferencePropertyCollection.Add(New DynamicBlockReferenceProperty(br.DynamicBlockTableRecord, name, value))
                        End If
                    Next
                End If
            Next
        End Sub

        Friend Function Add(ByVal obj As DBObject) As ObjectId
            _lastHandle += 1
            obj.ObjectId = New ObjectId(_lastHandle)
            obj.Database = Me
            _objects.Add(obj.ObjectId, obj)
            Return obj.ObjectId
        End Function

        ''' <summary>Throws the host's exception for a null id or one this drawing does not hold.</summary>
        Friend Function GetObject(ByVal id As ObjectId) As DBObject
            If id = Nothing Then Throw New Runtime.Exception("eNullObjectId")
            If Not _objects.ContainsKey(id) Then Throw New Runtime.Exception("eUnknownHandle")
            Return _objects(id)
        End Function

        Friend Function Objects() As IEnumerable(Of DBObject)
            Return _objects.Values
        End Function
    End Class

    Public Class TransactionManager
        Private ReadOnly _db As Database

        Friend Sub New(ByVal db As Database)
            _db = db
        End Sub

        Public Function StartTransaction() As Transaction
            Return New Transaction(_db)
        End Function
    End Class

    ''' <summary>Opens objects; changes take effect at once and are kept whether or not it commits.</summary>
    Public Class Transaction
        Implements IDisposable
        Private ReadOnly _db As Database

        Friend Sub New(ByVal db As Database)
            _db = db
        End Sub

        ''' <summary>
        ''' The mode is ignored, so any object opened here can be changed, unlike AutoCAD, which
        ''' throws eNotOpenForWrite when an object opened ForRead is modified.
        ''' </summary>
        Public Function GetObject(ByVal id As ObjectId, ByVal mode As OpenMode) As DBObject
            Return _db.GetObject(id)
        End Function

        ''' <summary>
        ''' openErased and forceOpenOnLockedLayer are ignored, unlike AutoCAD, which throws when an
        ''' object on a locked layer is opened ForWrite without forceOpenOnLockedLayer.
        ''' </summary>
        Public Function GetObject(ByVal id As ObjectId, ByVal mode As OpenMode, ByVal openErased As Boolean, ByVal forceOpenOnLockedLayer As Boolean) As DBObject
            Return _db.GetObject(id)
        End Function

        Public Sub Commit()
        End Sub

        ''' <summary>
        ''' In AutoCAD, disposing a transaction that was not committed aborts it and rolls back its
        ''' changes. Here Dispose does nothing.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class DBObject
        Public Property ObjectId As ObjectId
        Public Property Database As Database
    End Class

    Public Class Entity
        Inherits DBObject
        Public Property Layer As String
    End Class

    Public Class BlockTable
        Inherits DBObject
        Private ReadOnly _ids As New List(Of ObjectId)

        Default Public ReadOnly Property Item(ByVal name As String) As ObjectId
            Get
                If Not Has(name) Then Throw New Runtime.Exception("eKeyNotFound")
                Return _ids.First(Function(id) Named(id, name))
            End Get
        End Property

        Public Function Has(ByVal name As String) As Boolean
            Return _ids.Any(Function(id) Named(id, name))
        End Function

        Private Function Named(ByVal id As ObjectId, ByVal name As String) As Boolean
            Return String.Equals(CType(Database.GetObject(id), BlockTableRecord).Name, name, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function GetEnumerator() As List(Of ObjectId).Enumerator
            Return _ids.GetEnumerator()
        End Function

        Friend Sub Add(ByVal btr As BlockTableRecord)
            _ids.Add(Database.Add(btr))
        End Sub
    End Class

    Public Class BlockTableRecord
        Inherits DBObject
        Friend DynamicId As ObjectId
        Friend ReadOnly AttributeDefinitions As New List(Of AttributeDefinition)

        Public Property Name As String
        Public Property IsDynamicBlock As Boolean
        Public Property IsLayout As Boolean
        Public Property IsFromExternalReference As Boolean
        Public Property IsFromOverlayReference As Boolean
        Public Property IsDependent As Boolean

        Public ReadOnly Property HasAttributeDefinitions As Boolean
            Get
                Return AttributeDefinitions.Count > 0
            End Get
        End Property

        Public Function GetBlockReferenceIds(ByVal directOnly As Boolean, ByVal forceValidity As Boolean) As ObjectIdCollection
            Dim ids As New ObjectIdCollection
            ids.AddRange(From br In Database.Objects().OfType(Of BlockReference)() Where br.BlockTableRecord = ObjectId Select br.ObjectId)
            Return ids
        End Function

        Public Function GetAnonymousBlockIds() As ObjectIdCollection
            Dim ids As New ObjectIdCollection
            ids.AddRange(From btr In Database.Objects().OfType(Of BlockTableRecord)() Where btr.DynamicId = ObjectId Select btr.ObjectId)
            Return ids
        End Function
    End Class

    Public Class AttributeDefinition
        Public ReadOnly Property Tag As String
        Public ReadOnly Property IsMTextAttributeDefinition As Boolean

        Friend Sub New(ByVal tag As String, ByVal isMText As Boolean)
            Me.Tag = tag
            IsMTextAttributeDefinition = isMText
        End Sub
    End Class

    Public Class AttributeReference
        Inherits Entity
        Public ReadOnly Property Tag As String
        Public ReadOnly Property IsMTextAttribute As Boolean

        Friend Sub New(ByVal definition As AttributeDefinition)
            Tag = definition.Tag
            IsMTextAttribute = definition.IsMTextAttributeDefinition
        End Sub
    End Class

    Public Class DynamicBlockReferenceProperty
        Public ReadOnly Property BlockId As ObjectId
        Public ReadOnly Property PropertyName As String
        ''' <summary>
        ''' Description, PropertyTypeCode, ReadOnly, Show and UnitsType keep the same fixed defaults
        ''' for every property in this stub, unlike AutoCAD, which takes them from the block's
        ''' parameters. Value always holds the text from the file, even where AutoCAD gives a
        ''' number.
        ''' </summary>
        Public ReadOnly Property Description As String = ""
        Public ReadOnly Property PropertyTypeCode As Short
        Public ReadOnly Property [ReadOnly] As Boolean
        Public ReadOnly Property Show As Boolean = True
        Public ReadOnly Property UnitsType As DynamicBlockReferencePropertyUnitsType
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal blockId As ObjectId, ByVal name As String, ByVal value As String)
            Me.BlockId = blockId
            PropertyName = name
            Me.Value = value
        End Sub

        ''' <summary>
        ''' Always empty in this stub, unlike AutoCAD, which returns the allowed values of a
        ''' property that has a value list.
        ''' </summary>
        Public Function GetAllowedValues() As Object()
            Return New Object() {}
        End Function
    End Class

    Public Class DynamicBlockReferencePropertyCollection
        Inherits List(Of DynamicBlockReferenceProperty)
    End Class

    Public Class BlockReference
        Inherits Entity

        Public Property BlockTableRecord As ObjectId
        Public ReadOnly Property AttributeCollection As New ObjectIdCollection
        Public ReadOnly Property DynamicBlockReferencePropertyCollection As New DynamicBlockReferencePropertyCollection

        Public ReadOnly Property Name As String
            Get
                Return Record().Name
            End Get
        End Property

        Public ReadOnly Property IsDynamicBlock As Boolean
            Get
                Return Record().IsDynamicBlock OrElse Record().DynamicId <> Nothing
            End Get
        End Property

        ''' <summary>The dynamic record behind an anonymous one; the block's own record otherwise.</summary>
        Public ReadOnly Property DynamicBlockTableRecord As ObjectId
            Get
                Return If(Record().DynamicId <> Nothing, Record().DynamicId, BlockTableRecord)
            End Get
        End Property

        ''' <summary>
        ''' Points the reference at a new record of that name that is not dynamic and holds the
        ''' dynamic definition's attribute definitions.
        ''' </summary>
        Public Sub ConvertToStaticBlock(ByVal newBlockName As String)
            Dim bt As BlockTable = Database.GetObject(Database.BlockTableId)
            If Not IsDynamicBlock Then Throw New Runtime.Exception("eNotApplicable")
            If bt.Has(newBlockName) Then Throw New Runtime.Exception("eDuplicateRecordName")
            Dim btr As New BlockTableRecord With {.Name = newBlockName}
            btr.AttributeDefinitions.AddRange(CType(Database.GetObject(DynamicBlockTableRecord), BlockTableRecord).AttributeDefinitions)
            bt.Add(btr)
            BlockTableRecord = btr.ObjectId
            DynamicBlockReferencePropertyCollection.Clear()
        End Sub

        Private Function Record() As BlockTableRecord
            Return Database.GetObject(BlockTableRecord)
        End Function
    End Class

End Namespace

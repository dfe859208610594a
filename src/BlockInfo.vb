''' <summary>
''' Holds counters and flags for one item identified by a string id, starting from a given reference
''' count. The constructor zeroes every other counter and clears both the analysed and processed
''' flags; nothing else touches them in this class.
''' </summary>
Friend Class BlockInfo
    Private pId As String
    Private pNumRef As Integer
    Private pAnalizado As Boolean
    Private pNumRefBloq As Integer
    Private pNumRefBloqDin As Integer
    Private pNumBloques As Integer
    Private pNumBloquesDin As Integer
    Private pProcesado As Boolean

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="Id"></param>
    ''' <param name="NumRef"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal Id As String, ByVal NumRef As Integer)
        pId = Id
        pNumRef = NumRef
        pAnalizado = False
        pNumRefBloq = 0
        pNumRefBloqDin = 0
        pNumBloques = 0
        pNumBloquesDin = 0
        pProcesado = False
    End Sub
End Class

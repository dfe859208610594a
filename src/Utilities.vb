' Small helper types. DisplaySettings holds display-related numbers and flags, reset to 0 or False
' on creation. Utilities shows an AutoCAD alert. RegistryHistory loads recent entries from the
' current user's registry. Its constructor first creates its collections, then opens the key and
' reads numbered pairs of text and count values. It merges entries whose text matches when case is
' ignored and feeds the merged names to both the Recientes list and an autocomplete collection.
Partial Public NotInheritable Class DisplaySettings


  Dim RectSelDisp As Integer
  Dim RectSelInvert As Boolean
  Dim RectSelWidth As Integer
  Dim RectSelHeight As Integer
  Dim Rotacion As Integer
  Dim CambioLayer As Boolean

  Sub New()
    Inicializar()
  End Sub

  ''' <summary>
  ''' Sets every field to 0 or False; this is all the constructor does.
  ''' </summary>
  Private Sub Inicializar()
    RectSelDisp = 0
    RectSelInvert = False
    RectSelWidth = 0
    RectSelHeight = 0
    Rotacion = 0
    CambioLayer = False
  End Sub

End Class


Public NotInheritable Class Utilities

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Shows a modal AutoCAD alert containing texto; the call returns once the user closes it.
    ''' </summary>
    Public Shared Sub MostrarMensaje(ByVal texto As String)
        Autodesk.AutoCAD.ApplicationServices.Application.ShowAlertDialog(texto)
    End Sub

End Class


Partial Public NotInheritable Class RegistryHistory


    ''' <summary>
    ''' Máximo
    ''' </summary>
    ''' <remarks></remarks>
    Dim aMax As Integer

    ''' <summary>
    ''' Pocisión inserción palabra recientes encontradas 
    ''' </summary>
    Dim aPos As Dictionary(Of String, HistoryEntry)

    ''' <summary>
    ''' Nombre Cuadro búsqueda
    ''' </summary>
    ''' <remarks></remarks>
    Dim aName As String

    ''' <summary>
    ''' teclas_busqueda
    ''' </summary>
    Dim aReg As Microsoft.Win32.RegistryKey

    ''' <summary>
    ''' Nombre del valor
    ''' </summary>
    Dim aValue As String

    ''' <summary>
    ''' Nombre del tiempo
    ''' </summary>
    Dim aTime As String

    ''' <summary>
    ''' Recientes
    ''' </summary>
    Dim aRecientes As List(Of String)

    ''' <summary>
    ''' Autocompletar
    ''' </summary>
    Dim aAc As Windows.Forms.AutoCompleteStringCollection

    ''' <summary>
    ''' A snapshot of the key's value names, taken once in the constructor. List.Contains compares
    ''' them case-sensitively, although registry value names are not case-sensitive.
    ''' </summary>
    Dim aListValName As List(Of String)


    Sub New(ByVal SubKey As String, ByVal rName As String, ByVal Nombre As String, ByVal vMax As String)
        ' Must run before the loop, which adds to aPos, Recientes and aAc.
        Inicializar()
        ' aCargarReg also sets aName, aValue, aTime and aMax, which the loop below reads.
        aReg = MyClass.aCargarReg(SubKey, rName, Nombre, vMax)
        MyClass.aListValName = MyClass.aReg.GetValueNames().ToList()
        For i = 0 To MyClass.aMax - 1
            ' Both names come from resource format 6936 applied to a prefix and the index i, so
            ' slot i pairs one text value with one time value.
            Dim TextoValor As String = String.Format(EmbeddedResourceLoader.GetString(6936), MyClass.aValue, i)
            Dim TiempoValor As String = String.Format(EmbeddedResourceLoader.GetString(6936), MyClass.aTime, i)
            ' A slot is loaded only when both names exist, the text value is a String and the time
            ' value is a DWord; any other slot is skipped silently.
            If MyClass.aListValName.Contains(TextoValor) Then
                If MyClass.aListValName.Contains(TiempoValor) Then
                    If MyClass.aReg.GetValueKind(TextoValor) = Microsoft.Win32.RegistryValueKind.String Then
                        If MyClass.aReg.GetValueKind(TiempoValor) = Microsoft.Win32.RegistryValueKind.DWord Then
                            Dim newTexto As New HistoryEntry(CStr(MyClass.aReg.GetValue(TextoValor)),
                                           CInt(MyClass.aReg.GetValue(TiempoValor)))
                            ' Keys are upper-cased. So "Muro" with 3 and "MURO" with 2 merge into
                            ' one entry with count 5, which keeps the first display text, "Muro".
                            If MyClass.aPos.ContainsKey(newTexto._key) Then
                                ' HistoryEntry is a structure, so existente is a copy; writing it
                                ' back through Item is what stores the new count.
                                Dim existente As HistoryEntry = MyClass.aPos.Item(newTexto._key)
                                existente._usageCount += newTexto._usageCount
                                MyClass.aPos.Item(newTexto._key) = existente
                            Else
                                MyClass.aPos.Add(newTexto._key, newTexto)
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' Names are added in the dictionary's enumeration order; nothing sorts them by count.
        For Each Item As KeyValuePair(Of String, HistoryEntry) In MyClass.aPos
            MyClass.Recientes.Add(Item.Value._displayName)
            MyClass.aAc.Add(Item.Value._displayName)
        Next
    End Sub


    Friend ReadOnly Property Recientes As List(Of String)
        Get
            ' Returns the list itself, not a copy, so changes made by callers show up here.
            Return aRecientes
        End Get
    End Property

    Private Sub Inicializar()
        aPos = New Dictionary(Of String, HistoryEntry)
        aRecientes = New List(Of String)
        aAc = New Windows.Forms.AutoCompleteStringCollection
    End Sub

    ''' <summary>
    ''' Opens, creating it where missing, the current user's key RegistryKeyPath\SubKey.
    ''' </summary>
    Private Function aCargarReg(ByVal SubKey As String, ByVal rName As String, ByVal Nombre As String, ByVal vMax As String) As Microsoft.Win32.RegistryKey
        aName = SubKey
        aValue = rName
        aTime = Nombre
        ' A numeric vMax such as "7" gives 7 slots, and a non-numeric one gives DefaultLimit. A
        ' value of 0 or below makes the loop read nothing, and a numeric string beyond Integer
        ' range makes CInt throw an OverflowException.
        aMax = If(IsNumeric(vMax), CInt(vMax), DefaultLimit)
        ' Registry.CurrentUser.Name is "HKEY_CURRENT_USER". When RegistryKeyPath begins with it
        ' and a backslash, Substring leaves the relative path, so "HKEY_CURRENT_USER\Software\App"
        ' gives "Software\App". A shorter path makes Substring throw.
        Dim ruta As String = RegistryKeyPath.Substring(Microsoft.Win32.Registry.CurrentUser.Name.Length + 1)
        ' CreateSubKey opens the key if it exists and creates it otherwise, returning it writable.
        Return Microsoft.Win32.Registry.CurrentUser.CreateSubKey(ruta & "\" & SubKey)
    End Function

    Friend Structure HistoryEntry

        Public _key As String
        Public _displayName As String
        Public _usageCount As Integer

        Public Sub New(ByVal nombre As String, ByVal uso As Integer)
            ' _key is the lookup key that ignores case, while _displayName keeps the original
            ' casing.
            _key = nombre.ToUpperInvariant()
            _displayName = nombre
            _usageCount = uso
        End Sub

    End Structure


End Class

' Gathers Windows interop declarations: a sequential-layout class matching a process information
' record, delegate types for native functions resolved by name at run time, and direct imports
' from kernel32 and user32. GetProcAddress is imported several times with a different delegate
' return type each time, so the marshaller turns the same kind of exported address into a typed,
' callable delegate. LoadLibrary supplies the module handle those imports take. Nothing is called
' here; the class only defines shapes and entry points.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports System.Runtime.InteropServices

Friend Class NativeMethods

#Region "Clases necesarias para el trabajo con las API's de Windows"
    ''' <summary>
    ''' New structure needed for this class
    ''' </summary>
    ''' <remarks></remarks>
    <StructLayout(LayoutKind.Sequential)> _
    Friend Class ProcessBasicInformation
        ''' <summary>
        ''' Sequential layout keeps these six pointer-sized fields in declared order. The record's
        ''' length is 6 × IntPtr.Size, for example 48 bytes in a 64-bit process.
        ''' </summary>
        Friend Reserved1 As IntPtr
        Friend PebBaseAddress As IntPtr
        Friend Reserved2 As IntPtr
        Friend Reserved3 As IntPtr
        Friend UniqueProcessId As IntPtr
        Friend InheritedFromUniqueProcessId As IntPtr
    End Class

#End Region

#Region "Elementos necesarios para trabajar con las API's de Windows"
    ''' <summary>
    ''' ProcessBasicInformation holds only IntPtr fields, so it is blittable and the native side
    ''' writes straight into the managed object passed here. The Integer result is the native status
    ''' code.
    ''' </summary>
    Friend Delegate Function QueryProcessInformationDelegate( _
    ByVal ProcessHandle As IntPtr, _
    ByVal ProcessInformationClass As Integer, _
    ByVal ProcessInformation As ProcessBasicInformation, _
    ByVal ProcessInformationLength As UInteger, _
    <Out()> ByRef ReturnLength As UInteger) As Integer

    ''' <summary>
    ''' Same shape as the previous delegate, but the information buffer is a ByRef UInteger, so the
    ''' call writes a single 32-bit value into it.
    ''' </summary>
    Friend Delegate Function QueryDebugPortDelegate( _
    ByVal ProcessHandle As IntPtr, _
    ByVal ProcessInformationClass As Integer, _
    <Out()> ByRef debugPort As UInteger, _
    ByVal ProcessInformationLength As UInteger, _
    <Out()> ByRef ReturnLength As UInteger) As Integer

    ''' <summary>
    ''' A nonzero Integer is the native BOOL true.
    ''' </summary>
    Friend Delegate Function IsDebuggerPresentDelegate() As Integer

    'Declaring a delegate so we can dynamically create a 
    'delegate for pointing to OutputDebugString
    Friend Delegate Sub OutputDebugStringDelegate( _
    <MarshalAs(UnmanagedType.LPStr)> ByVal lpOutputString As String)

    ''' <summary>
    ''' pbDebuggerPresent receives a native BOOL, and the return value reports whether the call
    ''' itself succeeded.
    ''' </summary>
    Friend Delegate Function CheckDebuggerDelegate( _
    ByVal hProcess As IntPtr, _
    ByRef pbDebuggerPresent As Integer) As Integer

#Region "EnumSoftware Processes"
    ''' <summary>
    ''' Returning zero from the callback stops the enumeration. The delegate instance must stay
    ''' referenced while the native side can still call it, or the garbage collector may collect it.
    ''' </summary>
    Friend Delegate Function EnumWindowsProc( _
    ByVal wnd As IntPtr, ByVal lParam As IntPtr) As Integer

    Friend Delegate Function EnumWindowsDelegate( _
    ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As IntPtr) As Integer

    Private Shared _verificado As Boolean

    ''' <summary>
    ''' Releases a handle such as the one OpenProcess returns; a nonzero result means success.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="CloseHandle", ExactSpelling:=True)> _
Friend Shared Function CloseHandle( _
ByVal hObject As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Returns IntPtr.Zero on failure, and a nonzero handle must later be passed to CloseHandle.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="OpenProcess", ExactSpelling:=True)> _
    Friend Shared Function OpenProcess(ByVal dwDesiredAccess As UInteger, ByVal bInheritHandle As Integer, ByVal _
    dwProcessId As UInteger) As IntPtr
    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetCurrentProcessId", ExactSpelling:=True)> _
    Friend Shared Function GetCurrentProcessId() As UInteger
    End Function


    ''' <summary>
    ''' CharSet.Auto selects the wide-character export. MAx is the buffer capacity in characters,
    ''' and the StringBuilder needs at least that capacity. The result is the number of characters
    ''' copied, or zero on failure.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetClassName", CharSet:=CharSet.Auto)> _
    Friend Shared Function GetClassName(ByVal Windows As IntPtr, ByVal ClassName As Text.StringBuilder, ByVal MAx As Integer) As Int32
        
    End Function

    ''' <summary>
    ''' SetLastError lets Marshal.GetLastWin32Error report why a zero handle came back.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="LoadLibrary", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Friend Shared Function LoadLibrary(ByVal libname As String) As IntPtr
    End Function

    'Importing GetProcAddress so we can dynamically link to OutputDebugString
    <DllImport("kernel32.dll", EntryPoint:="GetProcAddress", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Friend Shared Function GetQueryProcessInformation(ByVal hModule As IntPtr, ByVal procName As String) As QueryProcessInformationDelegate
    End Function

    ''' <summary>
    ''' GetProcAddress accepts only ANSI names, hence CharSet.Ansi with ExactSpelling. A name that
    ''' is not exported gives a null pointer, which comes back as Nothing and must be checked before
    ''' invoking.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetProcAddress", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Friend Shared Function GetQueryDebugPort(ByVal hModule As IntPtr, ByVal procName As String) As QueryDebugPortDelegate
    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetProcAddress", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Friend Shared Function GetCheckDebugger(ByVal hModule As IntPtr, ByVal procName As String) As CheckDebuggerDelegate
    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetProcAddress", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Friend Shared Function GetIsDebugger(ByVal hModule As IntPtr, ByVal procName As String) As IsDebuggerPresentDelegate
    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetProcAddress", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Friend Shared Function GetOutputDebugString(ByVal hModule As IntPtr, ByVal procName As String) As OutputDebugStringDelegate
    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetProcAddress", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Friend Shared Function GetEnumWindows(ByVal hModule As IntPtr, ByVal procName As String) As EnumWindowsDelegate
    End Function

    ''' <summary>
    ''' Sets the thread's last-error value directly, for example to clear it before a call whose
    ''' error code is read afterwards.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="SetLastError", ExactSpelling:=True)> _
        Friend Shared Sub SetLastError(ByVal dwErrCode As UInteger)
    End Sub

    'Must be used with OpenProcess
    Friend Const BufferSize As UInteger = &H400
    ''' <summary>
    ''' &amp;H40 is 64, one sixteenth of BufferSize (&amp;H400 = 1024).
    ''' </summary>
    Friend Const ChunkSize As UInteger = &H40
    Friend Const ZeroValue As Integer = 0

#End Region

#End Region

End Class

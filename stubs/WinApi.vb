' Stand-in for the user32, kernel32 and advapi32 functions that the add-in calls, with the names and
' parameters of CommonModule's Declare lines (a buffer that the API fills is ByRef). Windows are the
' open forms of this process, a message goes to the form's WndProc, named memory blocks live in this
' process, and the registry is Microsoft.Win32.Registry under HKEY_CURRENT_USER.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Module WinApi
    Private Const ERROR_FILE_NOT_FOUND As Long = 2
    Private Const ERROR_ALREADY_EXISTS As Integer = 183
    Private LastHandle As Long
    Private ReadOnly Keys As New Dictionary(Of Long, RegistryKey)
    Private ReadOnly Blocks As New Dictionary(Of Long, MemoryBlock)

    Private Class MemoryBlock
        Public Name As String
        Public Address As IntPtr
        Public HandleCount As Integer
    End Class

    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Long
        For Each f As Form In Application.OpenForms
            If Not f.IsDisposed AndAlso f.Text = lpWindowName Then Return f.Handle.ToInt64()
        Next
        Return 0
    End Function

    Public Function SendMessage(ByVal hWnd As Long, ByVal wMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long
        Dim target As Control = Control.FromHandle(New IntPtr(hWnd))
        If target Is Nothing Then Return 0
        Dim m As Message = Message.Create(New IntPtr(hWnd), CInt(wMsg), New IntPtr(wParam), New IntPtr(lParam))
        target.WindowTarget.OnMessage(m)
        Return m.Result.ToInt64()
    End Function

    Private Function NewHandle() As Long
        LastHandle += 1
        Return LastHandle
    End Function

    Private Function KeyOf(ByVal hKey As Long) As RegistryKey
        Return If(Keys.ContainsKey(hKey), Keys(hKey), Registry.CurrentUser)
    End Function

    Public Function RegCreateKeyEx(Of T)(ByVal hKey As Long, ByVal lpSubKey As String, ByVal reserved As Long, ByVal lpClass As String, ByVal dwOptions As Long, ByVal samDesired As Long, ByRef lpSecurityAttributes As T, ByRef phkResult As Long, ByRef lpdwDisposition As Long) As Long
        phkResult = NewHandle()
        Keys(phkResult) = KeyOf(hKey).CreateSubKey(lpSubKey)
        Return 0
    End Function

    Public Function RegOpenKeyEx(ByVal hKey As Long, ByVal lpSubKey As String, ByVal ulOptions As Long, ByVal samDesired As Long, ByRef phkResult As Long) As Long
        Dim key As RegistryKey = KeyOf(hKey).OpenSubKey(lpSubKey, True)
        If key Is Nothing Then Return ERROR_FILE_NOT_FOUND
        phkResult = NewHandle()
        Keys(phkResult) = key
        Return 0
    End Function

    ''' <summary>Hands back a text value in lpData, its type REG_SZ (1) and its length; a missing value
    ''' gives type 0 and length 0.</summary>
    Public Function RegQueryValueEx(ByVal hKey As Long, ByVal lpValueName As String, ByVal lpReserved As Long, ByRef lpType As Long, ByRef lpData As String, ByRef lpcbData As Long) As Long
        Dim value As Object = KeyOf(hKey).GetValue(lpValueName)
        If value Is Nothing Then
            lpType = 0
            lpcbData = 0
            Return ERROR_FILE_NOT_FOUND
        End If
        lpType = 1
        lpData = CStr(value)
        lpcbData = Len(lpData)
        Return 0
    End Function

    Public Function RegSetValueEx(ByVal hKey As Long, ByVal lpValueName As String, ByVal reserved As Long, ByVal dwType As Long, ByVal lpData As String, ByVal cbData As Long) As Long
        KeyOf(hKey).SetValue(lpValueName, Left(lpData, CInt(cbData)))
        Return 0
    End Function

    Public Function RegCloseKey(ByVal hKey As Long) As Long
        If Not Keys.ContainsKey(hKey) Then Return 6
        Keys(hKey).Close()
        Keys.Remove(hKey)
        Return 0
    End Function

    Public Function GetTempPathA(ByVal nBufferLength As Long, ByRef lpBuffer As String) As Long
        lpBuffer = IO.Path.GetTempPath()
        Return Len(lpBuffer)
    End Function

    ''' <summary>Makes the named block, or when it exists already hands back a new handle to it with the
    ''' last Win32 error set to ERROR_ALREADY_EXISTS.</summary>
    Public Function CreateFileMapping(ByVal hFile As Long, ByVal lpFileMappingAttributes As Long, ByVal flProtect As Long, ByVal dwMaximumSizeHigh As Long, ByVal dwMaximumSizeLow As Long, ByVal lpName As String) As Long
        Dim block As MemoryBlock = Blocks.Values.FirstOrDefault(Function(b) b.Name = lpName)
        Dim existed As Boolean = block IsNot Nothing
        If Not existed Then block = New MemoryBlock With {.Name = lpName, .Address = Marshal.AllocHGlobal(New IntPtr(dwMaximumSizeLow))}
        block.HandleCount += 1
        Dim h As Long = NewHandle()
        Blocks(h) = block
        GetType(Marshal).GetMethod("SetLastWin32Error", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {If(existed, ERROR_ALREADY_EXISTS, 0)})
        Return h
    End Function

    Public Function MapViewOfFile(ByVal hFileMappingObject As Long, ByVal dwDesiredAccess As Long, ByVal dwFileOffsetHigh As Long, ByVal dwFileOffsetLow As Long, ByVal dwNumberOfBytesToMap As Long) As Long
        If Not Blocks.ContainsKey(hFileMappingObject) Then Return 0
        Return Blocks(hFileMappingObject).Address.ToInt64() + dwFileOffsetLow
    End Function

    ''' <summary>A view is the block itself, which goes when its last handle is closed.</summary>
    Public Function UnmapViewOfFile(ByVal lpBaseAddress As Long) As Long
        Return 1
    End Function

    Public Function CloseHandle(ByVal hObject As Long) As Long
        Dim block As MemoryBlock = Nothing
        If Not Blocks.TryGetValue(hObject, block) Then Return 0
        Blocks.Remove(hObject)
        block.HandleCount -= 1
        If block.HandleCount = 0 Then Marshal.FreeHGlobal(block.Address)
        Return 1
    End Function

    Public Sub ZeroMemory(ByVal Destination As Long, ByVal length As Long)
        Marshal.Copy(New Byte(CInt(length) - 1) {}, 0, New IntPtr(Destination), CInt(length))
    End Sub

    Public Sub CopyMemory(ByVal Destination As Long, ByVal Source As IntPtr, ByVal length As Long)
        Dim bytes(CInt(length) - 1) As Byte
        Marshal.Copy(Source, bytes, 0, CInt(length))
        Marshal.Copy(bytes, 0, New IntPtr(Destination), CInt(length))
    End Sub
End Module

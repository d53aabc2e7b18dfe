''' <summary>
''' Selects the game process and writes into its memory through the Windows API. One of the finds
''' opens the process; every write then goes to that handle until FreeProcess closes it.
''' </summary>
Public Module Trainner
    Private Const PROCESS_ALL_ACCESS As Integer = &H1F0FFF
    Private hProcess As IntPtr = IntPtr.Zero

    <DllImport("kernel32")>
    Private Function OpenProcess(dwDesiredAccess As Integer, bInheritHandle As Boolean, dwProcessId As Integer) As IntPtr
    End Function
    <DllImport("kernel32")>
    Private Function WriteProcessMemory(hProcess As IntPtr, lpBaseAddress As IntPtr, lpBuffer As Byte(), nSize As IntPtr, lpNumberOfBytesWritten As IntPtr) As Boolean
    End Function
    <DllImport("kernel32")>
    Private Function VirtualAllocEx(hProcess As IntPtr, lpAddress As IntPtr, dwSize As IntPtr, flAllocationType As Integer, flProtect As Integer) As IntPtr
    End Function
    <DllImport("kernel32")>
    Private Function CloseHandle(hObject As IntPtr) As Boolean
    End Function
    <DllImport("user32", CharSet:=CharSet.Auto)>
    Private Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
    End Function
    <DllImport("user32")>
    Private Function GetWindowThreadProcessId(hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    End Function

    ''' <summary>
    ''' Starts name (".exe" added when it has no extension) from path, unless a process of that
    ''' name already runs or the file is not there, and opens it.
    ''' </summary>
    Public Function FindGameByPath(path As String, name As String, wait As Boolean) As Boolean
        If Not IO.Path.HasExtension(name) Then name &= ".exe"
        Dim file As String = IO.Path.Combine(path, name)
        If Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(name)).Length > 0 OrElse Not IO.File.Exists(file) Then Return False
        Dim game As Process = Process.Start(New ProcessStartInfo(file) With {.WorkingDirectory = path})
        If wait Then game.WaitForInputIdle()
        hProcess = OpenProcess(PROCESS_ALL_ACCESS, False, game.Id)
        Return True
    End Function

    ''' <summary>Opens the process that owns the top-level window with this title.</summary>
    Public Function FindGameByMainWindow(title As String) As Boolean
        Dim hWnd As IntPtr = FindWindow(Nothing, title)
        If hWnd = IntPtr.Zero Then Return False
        Dim pid As Integer
        GetWindowThreadProcessId(hWnd, pid)
        hProcess = OpenProcess(PROCESS_ALL_ACCESS, False, pid)
        Return True
    End Function

    ''' <summary>Opens the first process whose name is imageName less ".exe".</summary>
    Public Function FindGameInProcess(imageName As String) As Boolean
        Dim games() As Process = Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(imageName))
        If games.Length = 0 Then Return False
        hProcess = OpenProcess(PROCESS_ALL_ACCESS, False, games(0).Id)
        Return True
    End Function

    ''' <summary>Commits one executable page in the game and returns its address.</summary>
    Public Function AllocMemory() As Integer
        Return VirtualAllocEx(hProcess, IntPtr.Zero, New IntPtr(4096), &H3000, &H40).ToInt32()
    End Function

    Public Sub WriteBytes(address As Integer, bytes() As Byte)
        WriteProcessMemory(hProcess, New IntPtr(address), bytes, New IntPtr(bytes.Length), IntPtr.Zero)
    End Sub

    Public Sub WriteInteger(address As Integer, value As Integer)
        WriteBytes(address, BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteByte(address As Integer, value As Byte)
        WriteBytes(address, {value})
    End Sub

    ''' <summary>Writes a 5-byte near call at address to target.</summary>
    Public Sub CallTo(address As Integer, target As Integer)
        Dim code(4) As Byte
        code(0) = &HE8
        BitConverter.GetBytes(target - (address + 5)).CopyTo(code, 1)
        WriteBytes(address, code)
    End Sub

    Public Sub FreeProcess()
        If hProcess <> IntPtr.Zero Then CloseHandle(hProcess)
        hProcess = IntPtr.Zero
    End Sub
End Module

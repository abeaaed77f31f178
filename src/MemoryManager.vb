Imports System.Runtime.InteropServices

Public Class MemoryManager
    Public targetProcess As Process
    Private hProcess As IntPtr
    Private baseAddress As IntPtr

    ''' <summary>
    ''' Opens the process for reading and keeps it as targetProcess; False for Nothing or when the
    ''' process cannot be opened.
    ''' </summary>
    Public Function TryAttachToProcess(proc As Process) As Boolean
        If proc Is Nothing Then Return False
        Try
            hProcess = OpenProcess(ProcessAccessFlags.VMRead Or ProcessAccessFlags.QueryInformation, False, proc.Id)
            If hProcess = IntPtr.Zero Then Return False
            baseAddress = proc.MainModule.BaseAddress
        Catch
            DetachFromProcess()
            Return False
        End Try
        targetProcess = proc
        Return True
    End Function

    Public Sub DetachFromProcess()
        If hProcess <> IntPtr.Zero Then CloseHandle(hProcess)
        hProcess = IntPtr.Zero
        targetProcess = Nothing
    End Sub

    ''' <summary>
    ''' Reads 4 bytes at address, taken from the main module's base when relative is True; 0 when
    ''' nothing is attached or the read fails.
    ''' </summary>
    Public Function ReadInt32(address As Integer, relative As Boolean) As Integer
        If targetProcess Is Nothing Then Return 0
        Dim buffer(3) As Byte
        Dim read As IntPtr
        If Not ReadProcessMemory(hProcess, If(relative, baseAddress + address, New IntPtr(address)), buffer, New IntPtr(4), read) Then Return 0
        Return BitConverter.ToInt32(buffer, 0)
    End Function

#Region "API"

    <DllImport("kernel32.dll")>
    Private Shared Function OpenProcess(dwDesiredAccess As ProcessAccessFlags, bInheritHandle As Boolean, dwProcessId As Integer) As IntPtr
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function ReadProcessMemory(hProcess As IntPtr, lpBaseAddress As IntPtr, lpBuffer As Byte(), nSize As IntPtr, ByRef lpNumberOfBytesRead As IntPtr) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function CloseHandle(hHandle As IntPtr) As Boolean
    End Function

#End Region

End Class

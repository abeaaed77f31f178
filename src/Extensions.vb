Imports System.Runtime.InteropServices

Module Extensions
    ''' <summary>
    ''' Returns the point with X and Y exchanged when condition is true, otherwise unchanged; for
    ''' example (3,7) becomes (7,3). The point is passed by value, so the caller's variable is never
    ''' modified.
    ''' </summary>
    <Extension()>
    Function SwapIf(p As Point, condition As Boolean) As Point
        If (condition) Then
            p = New Point(p.Y, p.X)
        End If
        Return p
    End Function

    <Extension()>
    Public Function Name(This As Process) As String
        Try
            ' Takes the title text before the first " - ", so "Notes.txt - Editor" gives
            ' "Notes.txt". If the title has no " - ", IndexOf gives -1 and Left throws, which the
            ' Catch turns into an empty string.
            Return Left(This.MainWindowTitle, This.MainWindowTitle.IndexOf(" - "))
        Catch
            Return String.Empty
        End Try
    End Function

    <Extension()>
    Public Function Path(This As Process) As String
        Dim Result As String = ""
        ' Version 6 or later queries the image path through a limited-access handle. Result stays
        ' empty if the process cannot be opened or the query fails.
        If Environment.OSVersion.Version.Major >= 6 Then ' Windows Vista or higher
            Dim hprocess As IntPtr = OpenProcess(ProcessAccessFlags.QueryLimitedInformation, False, This.Id)
            Try
                If hprocess <> IntPtr.Zero Then
                    ' The buffer holds at most 1024 characters of path.
                    Dim sb As New System.Text.StringBuilder(1024)
                    If QueryFullProcessImageName(hprocess, 0, sb, sb.Capacity) Then
                        Result = sb.ToString()
                    End If
                End If
            Finally
                ' Runs in Finally, so the handle is released even if the query throws.
                CloseHandle(hprocess)
            End Try
        Else ' use slower fallback for Windows XP and 2003
            Result = This.MainModule.FileName
        End If
        Return Result
    End Function

    <Extension()>
    Public Function GetIcon(This As Process) As Icon
        ' Static, so it persists across calls and is shared by all processes; entries are keyed by
        ' executable path and never removed.
        Static cache As New System.Collections.Generic.Dictionary(Of String, Icon)
        Try
            Dim key As String = Path(This)
            If cache.ContainsKey(key) Then
                Return cache(key)
            Else
                Dim value = Icon.ExtractAssociatedIcon(key)
                cache.Add(key, value)
                Return value
            End If
        Catch
            Return Nothing
        End Try
    End Function

    <Extension()>
    Public Function GetWindowClass(This As Process) As String
        ' The buffer and the count passed to GetClassName are both 256, so longer class names are
        ' cut to fit.
        Dim className As New System.Text.StringBuilder("", 256)
        GetClassName(This.MainWindowHandle(), className, 256)
        Return className.ToString()
    End Function

#Region "API"

    <DllImport("kernel32.dll")>
    Private Function QueryFullProcessImageName(hprocess As IntPtr, dwFlags As Integer, lpExeName As System.Text.StringBuilder, ByRef size As Integer) As Boolean
    End Function

    <DllImport("kernel32.dll")>
    Private Function OpenProcess(dwDesiredAccess As ProcessAccessFlags, bInheritHandle As Boolean, dwProcessId As Integer) As IntPtr
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Function CloseHandle(hHandle As IntPtr) As Boolean
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Sub GetClassName(hWnd As IntPtr, lpClassName As System.Text.StringBuilder, nMaxCount As Integer)

    End Sub

    ''' <summary>
    ''' Win32 process access rights; only QueryLimitedInformation is requested here.
    ''' </summary>
    Enum ProcessAccessFlags As UInteger
        All = &H1F0FFF
        Terminate = &H1
        CreateThread = &H2
        VMOperation = &H8
        VMRead = &H10
        VMWrite = &H20
        DupHandle = &H40
        SetInformation = &H200
        QueryInformation = &H400
        QueryLimitedInformation = &H1000
        Synchronize = &H100000
    End Enum

#End Region

End Module

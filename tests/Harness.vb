Imports System.Collections.Concurrent
Imports System.Threading
Imports PentaChrome.My

''' <summary>
''' Runs each test on one thread, as the program runs on its own: the forms, My.Application and
''' the save-on-exit handler of My.Settings all belong to it. Starts client stand-ins from stubs/bin.
''' </summary>
Module Harness
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly clients As New List(Of Process)

    Sub New()
        Dim ui As New Thread(Sub()
                                 For Each job In work.GetConsumingEnumerable()
                                     job()
                                 Next
                             End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
    End Sub

    ''' <summary>
    ''' Runs body on the UI thread with the settings at their defaults, and waits for it; then
    ''' closes the forms and ends the clients that it started.
    ''' </summary>
    Sub OnUi(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             MySettings.Default.Reset()
                             body()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         For Each f In Application.OpenForms.Cast(Of Form).ToList()
                             f.Close()
                         Next
                         clients.ForEach(AddressOf [End])
                         clients.Clear()
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Handles window events until the condition holds, for at most the given time.</summary>
    Function WaitFor(condition As Func(Of Boolean), Optional milliseconds As Integer = 5000) As Boolean
        Dim watch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While watch.ElapsedMilliseconds < milliseconds
        Return False
    End Function

    ''' <summary>
    ''' Starts the client stand-in under the given name on a map of "x y sprite" lines, puts the
    ''' player at x,y and types its offsets into the settings.
    ''' </summary>
    Function StartClient(name As String, x As Integer, y As Integer, ParamArray map() As String) As Process
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(dir, "stubs"))
            dir = IO.Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Dim mapFile = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(mapFile, map)
        Dim client = Process.Start(New ProcessStartInfo(IO.Path.Combine(dir, "stubs", "bin", name), mapFile) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Dim offsets = Enumerable.Range(0, 4).Select(Function(i) client.StandardOutput.ReadLine().Split(" "c)).ToDictionary(Function(w) w(0))
        MySettings.Default.memX = CInt(offsets("Key")(1))
        MySettings.Default.memIsprite = CInt(offsets("iSprite")(1))
        MySettings.Default.memFlagsOffset = CInt(offsets("flagsOff")(1))
        MySettings.Default.memMapXoffset = CInt(offsets("offsetXY")(1))
        MySettings.Default.memMapYoffset = CInt(offsets("offsetXY")(2))
        clients.Add(client)
        MoveTo(client, x, y)
        Return client
    End Function

    Sub MoveTo(client As Process, x As Integer, y As Integer)
        client.StandardInput.WriteLine(x & " " & y)
        client.StandardInput.Flush()
    End Sub

    Sub [End](client As Process)
        If Not client.HasExited Then client.Kill()
        client.WaitForExit()
    End Sub
End Module

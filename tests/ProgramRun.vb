''' <summary>
''' The built program run as a user runs it: in a folder of its own, beside a copy of the sample export
''' changed by the given SQL, under the Xvfb display, driven with xdotool.
''' </summary>
Friend Class ProgramRun
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Database As String = Path.Combine(Folder, "7105-2021.mdb")
    Public ReadOnly Program As Process
    Public ReadOnly Window As String
    ''' <summary>How many message boxes Check answered.</summary>
    Public Messages As Integer

    Public Sub New(Optional change As String = "")
        Directory.CreateDirectory(Folder)
        Dim exe = Path.Combine(Folder, Path.GetFileName(GetType(Form1).Assembly.Location))
        File.Copy(GetType(Form1).Assembly.Location, exe)
        Run("sqlite3", Database, File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "7105-2021.sql")) & change)
        Program = Process.Start("mono", """" & exe & """")
        Window = WaitFor("^Kontrola exportu - verze z 20\.1\.2022$")
    End Sub

    ''' <summary>
    ''' Types the club number, clicks "Provést kontrolu exportu" and answers each message box with OK until
    ''' the program ends or stays quiet. Returns the status labels' texts, sorted, as the last box left them.
    ''' </summary>
    Public Function Check(club As String) As String
        XDo($"mousemove --window {Window} 128 20 click 1 sleep 0.3 type {club}")
        XDo($"mousemove --window {Window} 141 63 click 1")
        Dim labels = "", answered = "", quiet = Stopwatch.StartNew()
        Do Until Program.HasExited OrElse quiet.Elapsed.TotalSeconds > 4
            Dim ok = XDo("search --onlyvisible --name ^OK$").Trim()
            If ok <> "" AndAlso ok <> answered Then
                Dim names = XDo("search --name ""^(Hotovo - OK!|Zji.*chyba!|p.*raveno\.\.\.)$"" getwindowname %@").Trim().Split(ChrW(10))
                Array.Sort(names, StringComparer.Ordinal)
                labels = String.Join("|", names)
                Messages += 1
                answered = ok
                XDo($"mousemove --window {ok} 5 5 click 1")
                quiet.Restart()
            End If
            Threading.Thread.Sleep(200)
        Loop
        Return labels
    End Function

    Public Function Sql(query As String) As String
        Return Run("sqlite3", Database, query).Trim()
    End Function

    Public Function WaitFor(name As String) As String
        For i = 1 To 100
            Dim id = XDo($"search --onlyvisible --name ""{name}""").Trim()
            If id <> "" Then Return id
            Threading.Thread.Sleep(200)
        Next
        Throw New TimeoutException(name)
    End Function

    Public Shared Function XDo(arguments As String) As String
        Return Run("xdotool", arguments, "")
    End Function

    Private Shared Function Run(command As String, arguments As String, input As String) As String
        Dim info As New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            p.StandardInput.Write(input)
            p.StandardInput.Close()
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Program.HasExited Then Program.Kill()
        Program.WaitForExit()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>
''' Runs a built program under Mono as its own process, in a fresh folder holding a copy of it,
''' with HOME and MONO_REGISTRY_PATH in that folder so that Mono's registry is the test's own, and
''' reads what the program leaves there. The windows are found and clicked with xdotool.
''' </summary>
Public Class Sandbox
    Implements IDisposable

    ''' <summary>
    ''' BaseDirectory ends with a slash; trimming it makes net48 the last folder, so the
    ''' constructor's Parent call gives the build configuration name.
    ''' </summary>
    Private Shared ReadOnly TestsPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) ' tests/bin/<Configuration>/net48
    ''' <summary>
    ''' Four levels up from tests/bin/&lt;Configuration&gt;/net48 is the solution root, which holds
    ''' stubs beside the project folders.
    ''' </summary>
    Public Shared ReadOnly StubsPath As String = Path.GetFullPath(Path.Combine(TestsPath, "..", "..", "..", "..", "stubs"))
    ''' <summary>
    ''' Each instance gets its own random folder, so no two sandboxes share files or registry.
    ''' </summary>
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly App As String = Path.Combine(Root, "app")
    Public ReadOnly Exe As String
    Private ReadOnly Started As New List(Of Process)

    Public Sub New(ByVal Project As String, ByVal ExeName As String)
        Dim Built As String = Path.Combine(StubsPath, "..", Project, "src", "bin", New DirectoryInfo(TestsPath).Parent.Name, "net48")
        Directory.CreateDirectory(App)
        Exe = Path.Combine(App, ExeName & ".exe")
        ' GetFiles returns full paths, and Path.Combine with a rooted second part returns that
        ' part, so both the DLL paths and the bare exe names resolve.
        For Each Name As String In Directory.GetFiles(Built, "*.dll").Concat({ExeName & ".exe", ExeName & ".exe.config"})
            File.Copy(Path.Combine(Built, Name), Path.Combine(App, Path.GetFileName(Name)))
        Next
    End Sub

    ' A key of Mono's registry, HKCU or HKLM, as its values.xml file.
    Private Function KeyFile(ByVal Key As String, ByVal Machine As Boolean) As String
        ' These locations match Start: HOME/.mono/registry/CurrentUser for HKCU and
        ' MONO_REGISTRY_PATH/LocalMachine for HKLM. The key is lower-cased here, so callers may
        ' pass it in any case.
        Return Path.Combine(Root, If(Machine, "machine/LocalMachine", ".mono/registry/CurrentUser"), Key.ToLower, "values.xml")
    End Function

    ''' <summary>
    ''' Names and values alternate, and an odd count throws on the missing value. The key file is
    ''' replaced whole, so values set earlier for the same key are dropped, and only HKCU is
    ''' written.
    ''' </summary>
    Public Sub SetValues(ByVal Key As String, ByVal ParamArray NamesAndValues() As String)
        Dim Values As New XElement("values")
        For i As Integer = 0 To NamesAndValues.Length - 1 Step 2
            Values.Add(New XElement("value", New XAttribute("name", NamesAndValues(i)), New XAttribute("type", "string"), NamesAndValues(i + 1)))
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(KeyFile(Key, False)))
        Values.Save(KeyFile(Key, False))
    End Sub

    ''' <summary>
    ''' Returns Nothing when either the key file or the named value is absent.
    ''' </summary>
    Public Function Value(ByVal Key As String, ByVal Name As String, Optional ByVal Machine As Boolean = False) As String
        If Not File.Exists(KeyFile(Key, Machine)) Then Return Nothing
        Return XElement.Load(KeyFile(Key, Machine)).Elements("value").Where(Function(V) V.@name = Name).Select(Function(V) V.Value).FirstOrDefault()
    End Function

    Public Function Start(ByVal ParamArray Args() As String) As Process
        ' Arguments are joined unquoted, so none may hold spaces; stdout is redirected for the
        ' tests that read it.
        Dim Info As New ProcessStartInfo("mono", """" & Exe & """ " & String.Join(" ", Args)) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Info.EnvironmentVariables("HOME") = Root
        Info.EnvironmentVariables("MONO_REGISTRY_PATH") = Path.Combine(Root, "machine")
        Info.EnvironmentVariables("WMI_BIOS_SERIAL_FILE") = Path.Combine(Root, "serial")
        ' Stubs come first on PATH, so the xdg-open there is run instead of the desktop's.
        Info.EnvironmentVariables("PATH") = StubsPath & ":" & Environment.GetEnvironmentVariable("PATH")
        Started.Add(Process.Start(Info))
        Return Started.Last
    End Function

    Public Shared Function Xdo(ByVal ParamArray Args() As String) As String
        Dim Info As New ProcessStartInfo("xdotool", String.Join(" ", Args)) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using Tool As Process = Process.Start(Info)
            ' Output is read before waiting, so a full pipe cannot stall xdotool while the test
            ' waits for it.
            Dim Output As String = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return Output.Trim
        End Using
    End Function

    ' The first shown window whose name fits the pattern, waited for up to Seconds; Nothing if none.
    Public Shared Function Window(ByVal Pattern As String, Optional ByVal Seconds As Integer = 30) As String
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do
            ' xdotool prints one window id per line, and the pattern is matched as a regular
            ' expression.
            Dim Found As String = Xdo("search", "--onlyvisible", "--name", """" & Pattern & """").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault()
            If Found IsNot Nothing OrElse Now > Deadline Then Return Found
            Threading.Thread.Sleep(200)
        Loop
    End Function

    Public Shared Sub Click(ByVal Window As String, ByVal X As Integer, ByVal Y As Integer)
        ' X and Y are taken relative to the window's corner.
        Xdo("mousemove", "--window", Window, X.ToString, Y.ToString, "click", "1")
    End Sub

    Public Sub KillAll()
        For Each Program As Process In Started
            ' Waiting after Kill makes sure the program has let go of its files before Dispose
            ' deletes the folder.
            If Not Program.HasExited Then Program.Kill() : Program.WaitForExit()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        KillAll()
        Directory.Delete(Root, True)
    End Sub

End Class

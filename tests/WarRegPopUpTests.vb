<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance per test, so each test gets a fresh Sandbox with its own registry.
''' Parallel runs are switched off because windows are searched by title across the whole desktop.
''' </summary>
Public Class WarRegPopUpTests
    Implements IDisposable

    Private Const Settings As String = "software/vb and vba program settings/warregpopup/v1.0.0.0"
    ''' <summary>
    ''' A regular expression: the dots are escaped, and $ anchors the version at the end of the
    ''' title.
    ''' </summary>
    Private Const Title As String = "Registration - V1\.0\.0\.0$"
    ''' <summary>
    ''' Exactly 22 characters, the length SNLength asks for.
    ''' </summary>
    Private Const Serial As String = "ABCDEFGHIJ0123456789XY"
    Private ReadOnly Box As New Sandbox("002_WarRegPopUp", "WarRegPopUp")

    Public Sub New()
        ' The program reads its language ID from sLanguage; ENU is also the ID the fallback test
        ' trims.
        Box.SetValues("control panel/international", "sLanguage", "ENU")
    End Sub

    Private Function Status() As String
        Return Box.Value(Settings, "PopUp_Status")
    End Function

    Private Sub Beside(ByVal Name As String, ByVal Text As String)
        File.WriteAllText(Path.Combine(Box.App, Name), Text)
    End Sub

    ' Unchecks "remind me" and clicks Exit, then waits for the program to end.
    Private Sub OptOut(ByVal Program As Process, ByVal Window As String)
        ' The first point is the remind-me checkbox, the second the Exit button that
        ' FirstRunShowsTheWindowAsRun1 also clicks.
        Sandbox.Click(Window, 40, 383)
        Sandbox.Click(Window, 300, 340)
        Assert.True(Program.WaitForExit(30000))
    End Sub

    <Fact>
    Public Sub FirstRunShowsTheWindowAsRun1()
        Dim Program As Process = Box.Start()
        Dim Window As String = Sandbox.Window(Title)
        Assert.NotNull(Window)
        Sandbox.Click(Window, 300, 340)
        Assert.True(Program.WaitForExit(30000))
        Assert.Equal("/normal-run1", Status)
    End Sub

    <Fact>
    Public Sub LanguageFileTextsTheWindow()
        ' Eight lines, one per text. The first becomes the title, with <_new_line_> turned into
        ' whitespace, and the fifth must show up as a visible control named Leave.
        Beside("Lang_ENU.lcz", "Hello<_new_line_>ENU" & vbLf & "m1" & vbLf & "m2" & vbLf & "Sign up" & vbLf & "Leave" & vbLf & "Again" & vbLf & "SN" & vbLf)
        Box.Start()
        Assert.NotNull(Sandbox.Window("^Hello[[:space:]]+ENU - V1\.0\.0\.0$"))
        Assert.NotNull(Sandbox.Window("^Leave$", 5))
    End Sub

    <Fact>
    Public Sub LanguageFallsBackToTheIdLessItsLastLetterThenToDefLang()
        ' With ID ENU the fallback drops the last letter and keeps the underscore delimiter, so
        ' Lang_EN_.lcz is tried before Lang_DefLang.lcz. StrDup pads each file to eight lines.
        Beside("Lang_DefLang.lcz", "Default" & StrDup(7, vbLf))
        Beside("Lang_EN_.lcz", "English" & StrDup(7, vbLf))
        Box.Start()
        Assert.NotNull(Sandbox.Window("^English - V1"))
        Box.KillAll()
        File.Delete(Path.Combine(Box.App, "Lang_EN_.lcz"))
        Box.Start()
        Assert.NotNull(Sandbox.Window("^Default - V1"))
    End Sub

    <Fact>
    Public Sub OnlyA22CharacterSerialShowsTheSerialAndATallerWindow()
        ' The trailing newline still leaves a valid 22-character serial; 455 and 400 differ by the
        ' same 55 pixels as MainForm_BigHeight and MainForm_SmallHeight.
        File.WriteAllText(Path.Combine(Box.Root, "serial"), Serial & vbLf)
        Box.Start()
        Assert.Contains("HEIGHT=455", Sandbox.Xdo("getwindowgeometry", "--shell", Sandbox.Window(Title)))
        Assert.NotNull(Sandbox.Window("^The Serial Number for this PC is:$", 5))
        Box.KillAll()
        ' At 23 characters there is no serial label and the window stays short.
        File.WriteAllText(Path.Combine(Box.Root, "serial"), Serial & "Z")
        Box.Start()
        Assert.Contains("HEIGHT=400", Sandbox.Xdo("getwindowgeometry", "--shell", Sandbox.Window(Title)))
        Assert.Null(Sandbox.Window("^The Serial Number for this PC is:$", 1))
    End Sub

    <Fact>
    Public Sub RegisterOpensTheLinkWithTheSerial()
        File.WriteAllText(Path.Combine(Box.Root, "serial"), Serial)
        ' Only the first line is used, and the mixed-case _Sn_ tag is still expected to be
        ' replaced by the serial.
        Beside("Register.www", "http://reg.example/?SN=_Sn_&a=1" & vbLf & "http://second.example/" & vbLf)
        Dim Program As Process = Box.Start()
        Dim Window As String = Sandbox.Window(Title)
        Sandbox.Click(Window, 120, 340)
        ' Registering must leave the window open; only Exit ends the program.
        Threading.Thread.Sleep(1000)
        Assert.NotNull(Sandbox.Window(Title, 1))
        Sandbox.Click(Window, 300, 340)
        Assert.True(Program.WaitForExit(30000))
        Assert.Contains("xdg-open: http://reg.example/?SN=" & Serial & "&a=1" & vbLf, Program.StandardOutput.ReadToEnd())
    End Sub

    <Fact>
    Public Sub WithoutRegisterWwwOrSerialTheBuiltInLinkLosesItsTag()
        Dim Program As Process = Box.Start()
        Dim Window As String = Sandbox.Window(Title)
        Sandbox.Click(Window, 120, 340)
        Sandbox.Click(Window, 300, 340)
        Assert.True(Program.WaitForExit(30000))
        ' With no Register.www and no serial file, the built-in link is used and its tag is
        ' replaced by nothing.
        Assert.Contains("xdg-open: http://www.registration.example/stdreg/startpage.jsp?sn=" & vbLf, Program.StandardOutput.ReadToEnd())
    End Sub

    <Fact>
    Public Sub OptOutIdlesRun1AndDisablesRun2()
        OptOut(Box.Start(), Sandbox.Window(Title))
        Assert.Equal("/idle", Status)
        ' Str puts a leading space before positive numbers, so Str(5) is " 5", the form the stored
        ' month takes.
        Assert.Equal(Str(Now.Month), Box.Value(Settings, "PopUpDisabled_Month"))
        Assert.Equal(Str(Now.Year), Box.Value(Settings, "PopUpDisabled_Year"))
        ' A second opt-out, this time from run2, disables the popup and copies LogModel.log into
        ' Completed.log.
        Box.SetValues(Settings, "PopUp_Status", "/normal-run2")
        Beside("LogModel.log", "model")
        OptOut(Box.Start(), Sandbox.Window(Title))
        Assert.Equal("/disabled", Status)
        Assert.Equal("model", File.ReadAllText(Path.Combine(Box.App, "Completed.log")))
    End Sub

    Private Sub Idle(ByVal Stamp As Date)
        Box.SetValues(Settings, "PopUp_Status", "/idle", "PopUpDisabled_Month", Str(Stamp.Month), "PopUpDisabled_Year", Str(Stamp.Year))
    End Sub

    <Fact>
    Public Sub IdleShowsAgainThreeMonthsLaterAsRun2()
        Idle(Now.AddMonths(-3))
        Dim Program As Process = Box.Start()
        Sandbox.Click(Sandbox.Window(Title), 300, 340)
        Assert.True(Program.WaitForExit(30000))
        Assert.Equal("/normal-run2", Status)
    End Sub

    <Fact>
    Public Sub IdleBeforeThreeMonthsExits_NovemberWrapsIntoNextYear()
        ' Two months is one short of MonthDelay. A November stamp plus three months is February of
        ' the next year, so it is not yet due this year.
        For Each Stamp As Date In {Now.AddMonths(-2), New Date(Now.Year, 11, 1)}
            Idle(Stamp)
            Assert.True(Box.Start().WaitForExit(30000))
            Assert.Equal("/idle", Status)
        Next
    End Sub

    <Fact>
    Public Sub DisabledOrCompletedLogExitsAtOnce()
        Box.SetValues(Settings, "PopUp_Status", "/disabled")
        Assert.True(Box.Start().WaitForExit(30000))
        Box.SetValues(Settings, "PopUp_Status", "/normal-run1")
        ' An empty Completed.log is enough: the program exits and turns a run1 status into
        ' /disabled.
        Beside("Completed.log", "")
        Assert.True(Box.Start().WaitForExit(30000))
        Assert.Equal("/disabled", Status)
    End Sub

    <Fact>
    Public Sub EnableRun1SetsRun1AndTheRunKey()
        Box.SetValues(Settings, "PopUp_Status", "/disabled")
        Assert.True(Box.Start("/enable-run1").WaitForExit(30000))
        Assert.Equal("/normal-run1", Status)
        ' The Run entry lives in HKLM and holds the executable's full path.
        Assert.Equal(Box.Exe, Box.Value("software/microsoft/windows/currentversion/run", "WarRegPopUp", True))
    End Sub

    <Fact>
    Public Sub DiagShowsTheWindowWhenDisabledAndFiveMessagesOnTheHiddenLabel()
        Box.SetValues(Settings, "PopUp_Status", "/disabled")
        Box.Start("/diag")
        ' Clicking at (5, 5) hits a hidden label in the corner of the form.
        Sandbox.Click(Sandbox.Window(Title), 5, 5)
        Dim Messages As New List(Of String)
        Do
            Dim Message As String = Sandbox.Window("^WarRegPopUp$", 10)
            If Message Is Nothing Then Exit Do
            ' A message box may still be found before Return closes it, so each id is counted
            ' once; the loop ends when none appears for ten seconds.
            If Not Messages.Contains(Message) Then Messages.Add(Message)
            Sandbox.Xdo("key", "--window", Message, "Return")
        Loop
        Assert.Equal(5, Messages.Count)
        Assert.NotNull(Sandbox.Window(Title, 1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Box.Dispose()
    End Sub
End Class

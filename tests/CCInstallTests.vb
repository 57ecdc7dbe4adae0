Public Class CCInstallTests

    ' Runs CCInstall with the stand-in Setup.exe beside it and tells whether the installer started.
    Private Function Installs(ByVal Nation As String, ByVal ExcludedCountries As String, ByVal ParamArray Args() As String) As Boolean
        Using Box As New Sandbox("001_CCInstall", "CCInstall")
            File.Copy(Path.Combine(Sandbox.StubsPath, "Setup.exe"), Path.Combine(Box.App, "Setup.exe"))
            Box.SetValues("control panel/international/geo", "Nation", Nation)
            If ExcludedCountries IsNot Nothing Then File.WriteAllText(Path.Combine(Box.App, "Excluded_Countries.lst"), ExcludedCountries)
            Assert.True(Box.Start(Args).WaitForExit(30000))
            ' Setup.exe runs as its own process, so its log may appear a moment after CCInstall
            ' exits; two seconds are allowed for it.
            Dim Deadline As Date = Now.AddSeconds(2)
            Do Until File.Exists(Path.Combine(Box.App, "Setup.log")) OrElse Now > Deadline
                Threading.Thread.Sleep(100)
            Loop
            Return File.Exists(Path.Combine(Box.App, "Setup.log"))
        End Using
    End Function

    <Fact>
    Public Sub StartsSetupWhenTheCountryIsNotExcluded()
        Assert.True(Installs("244", "_12_" & vbLf & "_112_" & vbLf))
    End Sub

    <Fact>
    Public Sub ExcludedCountryOrMissingListStartsNothing_OnlyWholeWrappedIdsInTheFirstFiveLinesCount()
        Assert.False(Installs("244", "_12_" & vbLf & "_244_" & vbLf))
        Assert.False(Installs("244", Nothing))
        Assert.True(Installs("12", "_112_" & vbLf))
        ' _12_ sits on the sixth line, past FilteredCountries_Rows (5), so it is never read and
        ' region 12 installs.
        Assert.True(Installs("12", "_1_" & vbLf & "_2_" & vbLf & "_3_" & vbLf & "_4_" & vbLf & "_5_" & vbLf & "_12_" & vbLf))
    End Sub

    <Fact>
    Public Sub NccStartsSetupWhateverTheList()
        Assert.True(Installs("244", "_244_" & vbLf, "/ncc"))
    End Sub

End Class

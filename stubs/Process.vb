' Stand-in for Process.Start of a web link, which Mono cannot open: the link goes to the desktop's
' URL opener, xdg-open, as a plain command. Compiled into WarRegPopUp alone, whose root namespace
' makes the unchanged call Process.Start(link) bind here.
Public Class Process

    Public Shared Function Start(ByVal FileName As String) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & FileName & """") With {.UseShellExecute = False})
    End Function

End Class

' Stand-in for WMI, Windows' management service, which is not on this machine. It answers the
' program's GetObject("winmgmts:...") with a service whose ExecQuery gives the Win32_BIOS entries:
' one holding the BIOS serial number read from the Linux kernel's DMI file (or the file named by
' the environment variable WMI_BIOS_SERIAL_FILE), none when that file is absent. Other monikers go
' on to Visual Basic's own GetObject. Whatever the query, the BIOS entries are returned.
Public Module WMI

    Public Function GetObject(ByVal PathName As String) As Object
        If Not PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then Return Interaction.GetObject(PathName)
        Return New WMIService
    End Function

    Public Class WMIService

        Public Function ExecQuery(ByVal Query As String) As Object
            Dim SerialFile As String = If(Environment.GetEnvironmentVariable("WMI_BIOS_SERIAL_FILE"), "/sys/class/dmi/id/product_serial")
            Dim Entries As New List(Of Win32_BIOS)
            If System.IO.File.Exists(SerialFile) Then Entries.Add(New Win32_BIOS With {.SerialNumber = System.IO.File.ReadAllText(SerialFile)})
            Return Entries
        End Function

    End Class

    Public Class Win32_BIOS
        Public SerialNumber As String
    End Class

End Module

' Stand-in for Scripting.FileSystemObject, the Windows Script Runtime's COM server, which is not on
' this machine. CreateObject("Scripting.FileSystemObject") makes this class through its ProgId. It
' holds only what the programs call: FileExists, and OpenTextFile for reading, whose reader gives
' ReadLine (Nothing past the end) and Close.
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function FileExists(ByVal FileSpec As String) As Boolean
        Return System.IO.File.Exists(FileSpec)
    End Function

    ' Only reading is served; format -2 (the system default) reads in the system's default encoding.
    Public Function OpenTextFile(ByVal FileName As String, ByVal IOMode As Integer, ByVal Create As Boolean, ByVal Format As Integer) As System.IO.StreamReader
        Return New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
    End Function

End Class

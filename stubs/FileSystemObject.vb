' Stand-in for Scripting.FileSystemObject, the Windows Script Runtime's COM server, which is not on
' this machine. CreateObject("Scripting.FileSystemObject") makes this class through its ProgId. It
' holds only what the programs call: FileExists, and OpenTextFile for reading, whose TextStream gives
' AtEndOfStream, ReadLine (an error past the end, as the real one raises) and Close.
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function FileExists(ByVal FileSpec As String) As Boolean
        Return System.IO.File.Exists(FileSpec)
    End Function

    ' Only reading is served; format -2 (the system default) reads in the system's default encoding.
    Public Function OpenTextFile(ByVal FileName As String, ByVal IOMode As Integer, ByVal Create As Boolean, ByVal Format As Integer) As TextStream
        Return New TextStream(FileName)
    End Function

End Class

Public Class TextStream
    Inherits System.IO.StreamReader

    Public Sub New(ByVal FileName As String)
        MyBase.New(FileName, System.Text.Encoding.Default)
    End Sub

    Public ReadOnly Property AtEndOfStream As Boolean
        Get
            Return EndOfStream
        End Get
    End Property

    Public Overrides Function ReadLine() As String
        If EndOfStream Then Throw New System.IO.EndOfStreamException("Input past end of file")
        Return MyBase.ReadLine()
    End Function

End Class

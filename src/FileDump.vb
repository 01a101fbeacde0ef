Imports Microsoft.VisualBasic.FileIO

Public Class FileDump
    Inherits FileSystem
    ''' <summary>
    ''' Loads the whole file into memory in one call, through the inherited ReadAllBytes.
    ''' </summary>
    Public Function Read(ByVal fName As String) As Byte()
        Dim b() As Byte
        b = ReadAllBytes(fName)
        Return b
    End Function


End Class

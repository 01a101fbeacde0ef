' Returns a file's entire contents as a byte array through the inherited FileSystem helper.
Imports Microsoft.VisualBasic.FileIO

Public Class FileDump
    Inherits FileSystem
    Public Function Read(ByVal fName As String) As Byte()
        Return ReadAllBytes(fName)
    End Function


End Class

' Adds two Form1 members: a menu handler that removes Explorer's drive-hiding policy values from a
' user registry hive, and a helper that opens a path or URL through the shell. Both show a message
' box on failure instead of letting the exception escape.
Imports Microsoft.Win32

Partial Public Class Form1

    ''' <summary>
    ''' Deletes the NoDrives and NoViewOnDrives policy values from the user hive named by s21key.
    ''' An exception shows an error message instead of the result.
    ''' </summary>
    Private Sub UnHideDrivesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnHideDrivesToolStripMenuItem.Click
        ' Runs before s21key is read to build the hive path below.
        prokeys()

        Dim val As Integer = 0
        Try

            Dim SOFTWARE As RegistryKey

            Dim valueNames() As String
            ' The key is opened writable (True) so that values can be deleted. A missing key
            ' returns Nothing, which leads to the "No Drives Hidden" message.
            SOFTWARE = Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", True)

            If SOFTWARE IsNot Nothing Then
                valueNames = SOFTWARE.GetValueNames
                For Each valueName As String In valueNames
                    ' Names are matched case-insensitively. Registry value names ignore case, so
                    ' the lower-case literal still deletes the value. val becomes 1 if either
                    ' value was removed.
                    If valueName.ToLower = "nodrives" Then SOFTWARE.DeleteValue("nodrives") : val = 1
                    If valueName.ToLower = "noviewondrives" Then SOFTWARE.DeleteValue("noviewondrives") : val = 1
                Next
            End If

            If SOFTWARE IsNot Nothing Then SOFTWARE.Close()
            If val > 0 Then
                MsgBox("Drives Visible", MsgBoxStyle.Information)
            Else
                MsgBox("No Drives Hidden", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            MsgBox("Error writing registry key", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub gowebsites(website As Object)
        Dim mp As Process = Nothing
        Dim mpsi As New ProcessStartInfo()

        mpsi.FileName = website
        mpsi.Arguments = ""
        mpsi.WindowStyle = ProcessWindowStyle.Normal
        ' With shell execute, a URL or document opens in its associated program. Disposing the
        ' returned Process only frees this handle, and the program keeps running.
        mpsi.UseShellExecute = True
        Try
            mp = Process.Start(mpsi)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not (mp Is Nothing) Then
                mp.Dispose()
            End If
        End Try

    End Sub

End Class

Imports System.IO

''' <summary>
''' Resets the attributes of every file and folder below a chosen folder to Normal, undoing the
''' Hidden, System and ReadOnly attributes that malware sets to hide a drive's contents.
''' </summary>
Public Class SplashScreen1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox1.Text = "" OrElse Not Directory.Exists(TextBox1.Text) Then
            MsgBox("Directory not found")
            Exit Sub
        End If
        MsgBox(Str(resetfolder(TextBox1.Text)) & " File(s) / Folder(s) Attributes Reset", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Returns how many entries below Root were reset. One that fails is passed over, and a folder
    ''' that cannot be listed ends only its own branch.
    ''' </summary>
    Private Function resetfolder(ByVal Root As String) As Integer
        Dim count As Integer = 0
        Try
            For Each entry As String In Directory.GetFileSystemEntries(Root)
                Try
                    File.SetAttributes(entry, FileAttributes.Normal)
                    count += 1
                Catch ex As Exception
                End Try
                If Directory.Exists(entry) Then count += resetfolder(entry)
            Next
        Catch ex As Exception
        End Try
        Return count
    End Function
End Class

Imports System.Net

''' <summary>
''' Reads the latest version number from My.Settings.UpdateUrl and tells whether a newer one is
''' available.
''' </summary>
Public Class Updatesweb

    Private Sub Updatesweb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim latest As Version
            Using web As New WebClient()
                latest = New Version(web.DownloadString(My.Settings.UpdateUrl).Trim())
            End Using
            If latest > My.Application.Info.Version Then
                Label1.Text = "Version " & latest.ToString() & " is available from www.telsalor.co.uk"
            Else
                Label1.Text = "Up to date: version " & My.Application.Info.Version.ToString() & " is the latest"
            End If
        Catch ex As Exception
            Label1.Text = "Unable to check for updates" & vbCrLf & ex.Message
        End Try
    End Sub
End Class

Imports System.IO
Imports Re_Enable_v2.My

''' <summary>About > Updates > Check for Updates, reading the version file that UpdateUrl names.</summary>
Public Class UpdatesTests

    Private Shared Function Checked(versionFile As String) As String
        MySettings.Default("UpdateUrl") = New Uri(versionFile).AbsoluteUri
        Dim label As String = Nothing
        Ui.Run(Sub(ui)
                   ui.Main().CheckForUpdatesToolStripMenuItem.PerformClick()
                   label = MyProject.Forms.Updatesweb.Label1.Text
               End Sub)
        Return label
    End Function

    <Fact>
    Public Sub CheckForUpdatesNamesANewerVersionOrSaysItIsUpToDateOrThatItCannotCheck()
        Dim versionFile = Path.Combine(Ui.RunDir, "version.txt")
        File.WriteAllText(versionFile, "2.1.0.0" & vbLf)
        Assert.Equal("Version 2.1.0.0 is available from www.telsalor.co.uk", Checked(versionFile))
        File.WriteAllText(versionFile, "2.0.0.0")
        Assert.Equal("Up to date: version 2.0.0.0 is the latest", Checked(versionFile))
        Assert.StartsWith("Unable to check for updates" & vbCrLf, Checked(Path.Combine(Ui.RunDir, "no such file")))
    End Sub
End Class

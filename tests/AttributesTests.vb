Imports System.IO
Imports Re_Enable_v2.My

''' <summary>Tools > Reset files/ folder Attributes.</summary>
Public Class AttributesTests

    <Fact>
    Public Sub ResetMakesEveryFileBelowTheFolderWritableOrSaysTheFolderIsMissing()
        Dim folder = Path.Combine(Ui.RunDir, "hidden by malware")
        Dim files = {Path.Combine(folder, "a.txt"), Path.Combine(folder, "sub", "b.txt"), Path.Combine(folder, "sub", "deeper", "c.txt")}
        For Each file In files
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllText(file, "data")
            IO.File.SetAttributes(file, FileAttributes.ReadOnly)
        Next
        Ui.Run(Sub(ui)
                   ui.Main().ResetFilesFolderAttributesToolStripMenuItem.PerformClick()
                   Dim reset = MyProject.Forms.SplashScreen1
                   reset.Button2.PerformClick()
                   Assert.All(files, Sub(f) Assert.True(IO.File.GetAttributes(f).HasFlag(FileAttributes.ReadOnly)))
                   reset.TextBox1.Text = folder
                   reset.Button2.PerformClick()
                   Assert.Equal({"Directory not found", " 5 File(s) / Folder(s) Attributes Reset"}, ui.Messages)
               End Sub)
        Assert.All(files, Sub(f) Assert.False(File.GetAttributes(f).HasFlag(FileAttributes.ReadOnly)))
    End Sub
End Class

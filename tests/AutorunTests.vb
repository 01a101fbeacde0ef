Imports System.IO
Imports Re_Enable_v2
Imports Re_Enable_v2.My

''' <summary>Tools > Scan and Delete Autorun.inf, on the stand-in drive of the test run.</summary>
Public Class AutorunTests
    Private Shared ReadOnly Drive As String = Path.Combine(Ui.RunDir, "drive")

    ''' <summary>Empties the drive and puts an autorun.inf in each of two folders, beside other files.</summary>
    Private Shared Function Infected() As String()
        For Each entry In Directory.GetDirectories(Drive) : Directory.Delete(entry, True) : Next
        For Each entry In Directory.GetFiles(Drive) : File.Delete(entry) : Next
        Dim found = {Path.Combine(Drive, "usb", "autorun.inf"), Path.Combine(Drive, "games", "setup", "autorun.inf")}
        For Each file In found
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllText(file, "[autorun]" & vbCrLf & "open=virus.exe")
            IO.File.WriteAllText(Path.Combine(Path.GetDirectoryName(file), "readme.txt"), "not this one")
        Next
        Return found
    End Function

    ''' <summary>Opens the scan window from the main window; its scan runs as it opens.</summary>
    Private Shared Function Scanned(ui As Ui) As Form2
        ui.Main().ScanAndDeleteAutoruninfToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Form2
    End Function

    Private Shared Function Paths(scan As Form2) As String()
        Return scan.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).OrderBy(Function(p) p).ToArray()
    End Function

    <Fact>
    Public Sub TheScanListsEveryAutorunInfOrSaysNoneWasFound()
        ' Sparse disk images on either side of an autorun.inf sum to more than the drive's used space.
        Dim disk = Path.Combine(Drive, "disk")
        Dim found = Infected().Concat({Path.Combine(disk, "autorun.inf")}).ToArray()
        Directory.CreateDirectory(disk)
        For Each name In {"before.img", "autorun.inf", "after.img"}
            Using stream As New FileStream(Path.Combine(disk, name), FileMode.Create)
                If name.EndsWith(".img") Then stream.SetLength(1L << 30)
            End Using
        Next
        Ui.Run(Sub(ui)
                   Dim scan = Scanned(ui)
                   Assert.Equal(found.OrderBy(Function(p) p), Paths(scan))
                   Assert.All(scan.ListView1.Items.Cast(Of ListViewItem)(), Sub(i) Assert.Equal("autorun.inf", i.Text))
                   scan.Button4.PerformClick()
                   Assert.Equal(found.OrderBy(Function(p) p), Paths(scan))
                   Assert.Equal({"Scan Complete  3 Files Found", "Scan Complete  3 Files Found"}, ui.Messages)
               End Sub)
        For Each file In found : IO.File.Delete(file) : Next
        Ui.Run(Sub(ui)
                   Assert.Empty(Scanned(ui).ListView1.Items)
                   Assert.Equal({"Scan Complete no files found"}, ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectAllChecksEveryRowAndDeselectAllClearsThem()
        Infected()
        Ui.Run(Sub(ui)
                   Dim scan = Scanned(ui)
                   scan.Button1.PerformClick()
                   Assert.Equal(2, scan.ListView1.CheckedItems.Count)
                   scan.Button2.PerformClick()
                   Assert.Empty(scan.ListView1.CheckedItems)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteSelectedDeletesTheCheckedFileWhenAnsweredYes()
        Dim found = Infected()
        Ui.Run(Sub(ui)
                   Dim scan = Scanned(ui)
                   Dim row = scan.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = found(0))
                   row.Checked = True
                   ui.Answer(DialogResult.No)
                   scan.Button3.PerformClick()
                   Assert.True(File.Exists(found(0)))
                   ui.Answer(DialogResult.Yes)
                   scan.Button3.PerformClick()
                   Assert.False(File.Exists(found(0)))
                   Assert.True(File.Exists(found(1)))
                   Assert.Equal({found(1)}, Paths(scan))
                   Assert.Equal(" 1 File(s) deleted successfully", ui.Messages.Last())
                   Assert.Equal(4, ui.Messages.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub EditOpensTheOneCheckedFileInNotepad()
        Dim found = Infected()
        Ui.ClearStarted()
        Ui.Run(Sub(ui)
                   Dim scan = Scanned(ui)
                   scan.Button1.PerformClick()
                   scan.Button5.PerformClick()
                   Assert.Equal("Please Only Select 1 Item", ui.Messages.Last())
                   Assert.Empty(Ui.Started(0))
                   scan.ListView1.Items(0).Checked = False
                   scan.Button5.PerformClick()
                   Assert.Equal({"notepad.exe " & scan.ListView1.Items(1).SubItems(1).Text}, Ui.Started(1))
                   scan.Button1.PerformClick()
                   ui.Answer(DialogResult.Yes)
                   scan.Button3.PerformClick()
                   scan.Button5.PerformClick()
               End Sub)
        Assert.Single(Ui.Started(0))
    End Sub

    <Fact>
    Public Sub TheAbortButtonEndsTheScan()
        Infected()
        For i = 1 To 400
            Directory.CreateDirectory(Path.Combine(Drive, "folders", i.ToString()))
        Next
        Ui.Run(Sub(ui)
                   ui.Whenever(Sub()
                                   Dim progress = Application.OpenForms.OfType(Of ScanDelAutorun)().FirstOrDefault()
                                   If progress IsNot Nothing AndAlso progress.Visible Then progress.Button1.PerformClick()
                               End Sub)
                   Scanned(ui)
                   Assert.Equal({"Scan Aborted"}, ui.Messages)
               End Sub)
    End Sub
End Class

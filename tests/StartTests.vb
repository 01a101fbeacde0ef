Imports System.IO
Imports Re_Enable_v2.My

''' <summary>The main window: start, options, About, the hosts items and the Windows tools.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheSystemAndOffersTheSafeModeRestoreOfItsVersion()
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   Assert.Equal("Operating System Windows 7 Ultimate", main.Label2.Text)
                   Assert.Equal("Mode: Administrator", main.Label1.Text)
                   Assert.False(main.WindowsXPToolStripMenuItem.Enabled)
                   Assert.True(main.WindowsVistaSevenToolStripMenuItem.Enabled)
                   Assert.Empty(ui.Messages)
               End Sub)
        Ui.WithVersion("5.1", Sub() Ui.Run(Sub(ui)
                                                Dim main = ui.Main()
                                                Assert.True(main.WindowsXPToolStripMenuItem.Enabled)
                                                Assert.False(main.WindowsVistaSevenToolStripMenuItem.Enabled)
                                            End Sub))
    End Sub

    <Fact>
    Public Sub AClickFlipsAnOptionAndCheckAllClearsThenChecksAllTwelve()
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   Dim options = {main.chreg, main.ckcmd, main.foldchk, main.chksrc, main.cpanel, main.taskscr,
                                  main.chtask, main.context, main.chrun, main.mycomp, main.Msconfig, main.search}
                   Ui.ClickOption(main.chreg)
                   Assert.False(main.chreg.Checked)
                   Ui.ClickOption(main.chreg)
                   Assert.True(main.chreg.Checked)
                   main.Button3.PerformClick()
                   Assert.All(options, Sub(o) Assert.False(o.Checked))
                   main.Button3.PerformClick()
                   Assert.All(options, Sub(o) Assert.True(o.Checked))
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutOpensAndItsCreditsScrollUntilAboutComesBack()
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   main.Button2.PerformClick()
                   Dim about = MyProject.Forms.About
                   Assert.True(about.Visible)
                   about.Close()
                   main.AboutToolStripMenuItem1.PerformClick()
                   about = MyProject.Forms.About
                   Assert.True(about.Visible)
                   about.Button1.PerformClick()
                   Assert.True(about.Timer1.Enabled)
                   Assert.False(about.TextBox1.Visible)
                   Assert.True(about.Button4.Visible)
                   about.Button4.PerformClick()
                   Assert.False(about.Timer1.Enabled)
                   Assert.True(about.TextBox1.Visible)
                   Assert.True(about.Button1.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheHostsItemsOpenTheirFileInNotepadOrSayTheFolderIsMissing()
        Dim etc As String = Environment.GetEnvironmentVariable("Systemroot") & "\System32\drivers\etc\"
        Ui.ClearStarted()
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   Dim items = {main.HostsToolStripMenuItem, main.NetworkToolStripMenuItem, main.ServicesToolStripMenuItem, main.ProtocolToolStripMenuItem}
                   Dim names = {"hosts", "Networks", "Services", "Protocol"}
                   For i = 0 To 3
                       items(i).PerformClick()
                       ' Mono splits the argument like a shell line, which drops the backslashes.
                       Assert.Equal("notepad.exe " & (etc & names(i)).Replace("\", ""), Ui.Started(i + 1).Last())
                   Next
               End Sub)
        Dim systemroot = Environment.GetEnvironmentVariable("Systemroot")
        Ui.ClearStarted()
        Environment.SetEnvironmentVariable("Systemroot", Path.Combine(Ui.RunDir, "no such folder"))
        Try
            Ui.Run(Sub(ui)
                       ui.Main().HostsToolStripMenuItem.PerformClick()
                       Assert.Equal({"Directory not found"}, ui.Messages)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("Systemroot", systemroot)
        End Try
        Assert.Empty(Ui.Started(0))
    End Sub

    <Fact>
    Public Sub TheToolsStartTheirProgramsAndGroupPolicyIsNotFoundOnXp()
        ' Found under Systemroot, whichever folder the program is in (Edit Hosts moves it).
        Dim gpedit = Path.Combine(Environment.GetEnvironmentVariable("Systemroot"), "System32", "gpedit.msc")
        Ui.ClearStarted()
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   main.RegeditToolStripMenuItem.PerformClick()
                   Assert.Equal({"Regedit.exe "}, Ui.Started(1))
                   main.MsconfigToolStripMenuItem.PerformClick()
                   Assert.Equal("Msconfig.exe ", Ui.Started(2).Last())
                   main.TaskManagerToolStripMenuItem.PerformClick()
                   Assert.Equal("Taskmgr.exe ", Ui.Started(3).Last())
                   main.GpeditmscToolStripMenuItem.PerformClick()
                   Assert.Equal("Gpedit.msc ", Ui.Started(4).Last())
                   main.HostsToolStripMenuItem.PerformClick()
                   Assert.StartsWith("notepad.exe ", Ui.Started(5).Last())
                   main.GpeditmscToolStripMenuItem.PerformClick()
                   Assert.Equal("Gpedit.msc ", Ui.Started(6).Last())
                   Assert.Empty(ui.Messages)
               End Sub)
        ' Windows XP Home has no gpedit.msc.
        File.Move(gpedit, gpedit & ".away")
        Try
            Ui.WithVersion("5.1", Sub() Ui.Run(Sub(ui)
                                                    ui.Main().GpeditmscToolStripMenuItem.PerformClick()
                                                    Assert.Single(ui.Messages)
                                                    Assert.StartsWith("C:\Windows\System32\Gpedit.msc" & vbCr & "Not Found", ui.Messages(0))
                                                End Sub))
        Finally
            File.Move(gpedit & ".away", gpedit)
        End Try
        Assert.Equal(6, Ui.Started(0).Length)
    End Sub
End Class

Imports System.IO
Imports Microsoft.Win32

''' <summary>The registry repairs of the Re-Enable button and the Tools menu.</summary>
Public Class RegistryTests
    Private Const RestorePolicy As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Policies\Microsoft\Windows NT\SystemRestore"
    Private Const MyComputer As String = "{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
    Private Const SafeBoot As String = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\SafeBoot"
    Private Const TaskScheduler As String = "HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0"

    <Fact>
    Public Sub ReEnableWritesTheTickedOptionsOnlyAndAsksToRestart()
        Registry.SetValue(RestorePolicy, "DisableSR", 1)
        Registry.SetValue(User & "Policies\NonEnum", MyComputer, 1)
        Reg.Remove(Hkcu & "Policies\system", "DisableCMD", "DisableTaskMgr")
        Reg.Remove(Hkcu & "Policies\Explorer", "NoRun", "NoControlPanel", "NoFolderOptions")
        Registry.SetValue(TaskScheduler, "Task Creation", 1)
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   main.Button3.PerformClick()
                   For Each ticked In {main.chreg, main.chtask, main.cpanel, main.chksrc, main.mycomp, main.foldchk, main.taskscr}
                       Ui.ClickOption(ticked)
                   Next
                   ui.Answer(DialogResult.No)
                   main.Button1.PerformClick()
                   Assert.Single(ui.Messages)
                   Assert.StartsWith("Restart Required For Settings To Take Affect", ui.Messages(0))
               End Sub)
        Assert.Equal(0, Reg.Value(User & "Policies\System", "disableregistrytools"))
        Assert.Equal(0, Reg.Value(Hkcu & "Policies\system", "DisableTaskMgr"))
        Assert.Equal(0, Reg.Value(Hkcu & "Policies\Explorer", "NoControlPanel"))
        Assert.Equal(0, Reg.Value(Hklm & "Policies\Explorer", "NoControlPanel"))
        Assert.Equal(0, Reg.Value("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\SystemRestore", "DisableSR"))
        Assert.False(Reg.Exists(RestorePolicy))
        Assert.Null(Reg.Value(User & "Policies\NonEnum", MyComputer))
        Assert.Equal(0, Reg.Value(User & "Policies\Explorer", "NoPropertiesMyComputer"))
        Assert.Equal(&H80000001, Reg.Value(Hklm & "Explorer\Advanced\Folder\ClassicViewState", "HkeyRoot"))
        Assert.Equal(&H80000002, Reg.Value(Hklm & "Explorer\Advanced\Folder\SimpleSharing", "HkeyRoot"))
        Assert.Equal(0, Reg.Value(TaskScheduler, "Task Creation"))
        Assert.Null(Reg.Value(Hkcu & "Policies\system", "DisableCMD"))
        Assert.Null(Reg.Value(Hkcu & "Policies\Explorer", "NoRun"))
        Assert.Equal(0, Reg.Value(Hkcu & "Policies\Explorer", "NoFolderOptions"))
    End Sub

    <Fact>
    Public Sub ReEnableOnXpWritesRegeditForBothUsersAndMsconfigsAppPath()
        Ui.WithVersion("5.1", Sub() Ui.Run(Sub(ui)
                                                Dim main = ui.Main()
                                                main.Button3.PerformClick()
                                                Ui.ClickOption(main.chreg)
                                                Ui.ClickOption(main.Msconfig)
                                                ui.Answer(DialogResult.No)
                                                main.Button1.PerformClick()
                                            End Sub))
        Assert.Equal(0, Reg.Value(Hkcu & "Policies\system", "disableregistrytools"))
        Assert.Equal(0, Reg.Value(User & "Policies\System", "DisableRegistryTools"))
        Assert.Equal("C:\WINDOWS\PCHealth\HelpCtr\Binaries\MSConfig.exe", Reg.Value(Hklm & "App Paths\MSCONFIG.EXE", ""))
    End Sub

    <Fact>
    Public Sub ReEnableWithNoOptionTickedSaysSoAndWritesNothing()
        Reg.Remove(Hkcu & "Policies\system", "DisableCMD", "DisableTaskMgr")
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   main.Button3.PerformClick()
                   main.Button1.PerformClick()
                   Assert.Single(ui.Messages)
                   Assert.StartsWith("No Options selected", ui.Messages(0))
               End Sub)
        Assert.Null(Reg.Value(Hkcu & "Policies\system", "DisableTaskMgr"))
    End Sub

    <Fact>
    Public Sub UnHideDrivesDeletesTheDriveRestrictionsOrSaysNoneAreThere()
        Registry.SetValue(User & "Policies\Explorer", "nodrives", 4)
        Registry.SetValue(User & "Policies\Explorer", "noviewondrives", 4)
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   main.UnHideDrivesToolStripMenuItem.PerformClick()
                   Assert.Null(Reg.Value(User & "Policies\Explorer", "nodrives"))
                   Assert.Null(Reg.Value(User & "Policies\Explorer", "noviewondrives"))
                   main.UnHideDrivesToolStripMenuItem.PerformClick()
                   Assert.Equal({"Drives Visible", "No Drives Hidden"}, ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub RepairDesktopDeletesTheDesktopPoliciesOrSaysNoneAreThere()
        Registry.SetValue(User & "Policies\system", "Wallpaper", "bad.bmp")
        Registry.SetValue(User & "Policies\Explorer", "NoDesktop", 1)
        Registry.SetValue(User & "Policies\ActiveDesktop", "NoChangingWallpaper", 1)
        Ui.ClearStarted()
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   ui.Answer(DialogResult.OK, DialogResult.No)
                   main.RepairDesktopIconsBackgroupToolStripMenuItem.PerformClick()
                   Assert.Null(Reg.Value(User & "Policies\system", "Wallpaper"))
                   Assert.Null(Reg.Value(User & "Policies\Explorer", "NoDesktop"))
                   Assert.Null(Reg.Value(User & "Policies\ActiveDesktop", "NoChangingWallpaper"))
                   main.RepairDesktopIconsBackgroupToolStripMenuItem.PerformClick()
                   Assert.Equal({"Desktop Repaired Successful", "Would You Like To Reset The Desktop Wallpaper",
                                 "No Bad Desktop Registry Keys Found"}, ui.Messages)
               End Sub)
        Assert.Empty(Ui.Started(0))
    End Sub

    <Fact>
    Public Sub RepairExplorerRestoresTheShell()
        Const winlogon As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon"
        Registry.SetValue(winlogon, "Shell", "explorer.exe, malware.exe")
        Ui.Run(Sub(ui)
                   ui.Main().RepairExplorerexeToolStripMenuItem.PerformClick()
                   Assert.Equal({"Success key restored"}, ui.Messages)
               End Sub)
        Assert.Equal("Explorer.exe", Reg.Value(winlogon, "Shell"))
    End Sub

    <Fact>
    Public Sub SafeModeRestoreForSevenWritesBothListsWhenAnsweredYesOnly()
        Registry.LocalMachine.DeleteSubKeyTree("SYSTEM\CurrentControlSet\Control\SafeBoot\Minimal", False)
        Registry.LocalMachine.DeleteSubKeyTree("SYSTEM\CurrentControlSet\Control\SafeBoot\Network", False)
        Dim blocked = Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine", "system", "currentcontrolset", "control", "safeboot", "minimal")
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   ui.Answer(DialogResult.No)
                   main.WindowsVistaSevenToolStripMenuItem.PerformClick()
                   Assert.False(Reg.Exists(SafeBoot & "\Minimal"))
                   ' A file where Minimal's key would be makes its writes fail, as without rights.
                   File.WriteAllText(blocked, "")
                   ui.Answer(DialogResult.Yes)
                   main.WindowsVistaSevenToolStripMenuItem.PerformClick()
                   File.Delete(blocked)
                   Assert.Equal("Error writing registry key", ui.Messages.Last())
                   ui.Answer(DialogResult.Yes)
                   main.WindowsVistaSevenToolStripMenuItem.PerformClick()
                   Assert.Equal(5, ui.Messages.Count)
                   Assert.Equal("Registry values restored to defaults", ui.Messages(4))
               End Sub)
        Assert.Equal("Service", Reg.Value(SafeBoot & "\Minimal\DcomLaunch", ""))
        Assert.Equal("Driver", Reg.Value(SafeBoot & "\Minimal\vga.sys", ""))
        Assert.Equal("Service", Reg.Value(SafeBoot & "\Network\DcomLaunch", ""))
        Assert.Equal("Service", Reg.Value(SafeBoot & "\Network\Dhcp", ""))
        Assert.False(Reg.Exists(SafeBoot & "\Minimal\Dhcp"))
    End Sub

    <Fact>
    Public Sub SafeModeRestoreForXpRestoresAPatchedNtldrAndRebuildsSafeBoot()
        Dim drive = Path.Combine(Ui.RunDir, "xp")
        Dim ntldr = Path.Combine(drive, "ntldr")
        Directory.CreateDirectory(drive)
        Dim patched(3000) As Byte
        patched(1950) = 144 : patched(1951) = 144 : patched(1952) = 144
        Dim clean(3000) As Byte
        clean(100) = 144 : clean(101) = 144 : clean(102) = 144
        Dim systemDrive = Environment.GetEnvironmentVariable("SystemDrive")
        Environment.SetEnvironmentVariable("SystemDrive", drive)
        Registry.SetValue(SafeBoot & "\Minimal\Malware", "", "Service")
        Try
            Ui.WithVersion("5.1", Sub() Ui.Run(Sub(ui)
                                                    Dim main = ui.Main()
                                                    File.WriteAllBytes(ntldr, patched)
                                                    ui.Answer(DialogResult.Yes)
                                                    main.WindowsXPToolStripMenuItem.PerformClick()
                                                    File.SetAttributes(ntldr, FileAttributes.Normal)
                                                    Dim restored = File.ReadAllBytes(ntldr)
                                                    Assert.Equal({15, 133, 9}, {restored(1950), restored(1951), restored(1952)})
                                                    Assert.Equal(patched.Length, restored.Length)
                                                    File.WriteAllBytes(ntldr, clean)
                                                    ui.Answer(DialogResult.Yes)
                                                    main.WindowsXPToolStripMenuItem.PerformClick()
                                                    Assert.Equal(clean, File.ReadAllBytes(ntldr))
                                                    Assert.Equal({drive & "\ntldr Had been modified and restored to orginal" & vbCr & "Registry values restored to defaults",
                                                                  drive & "\ntldr Has not been modified" & vbCr & "Registry values restored to defaults"},
                                                                 ui.Messages.Where(Function(m) m.Contains("ntldr H")))
                                                End Sub))
        Finally
            Environment.SetEnvironmentVariable("SystemDrive", systemDrive)
        End Try
        Assert.False(Reg.Exists(SafeBoot & "\Minimal\Malware"))
        For Each controlSet In {"CurrentControlSet", "ControlSet001", "ControlSet002"}
            Dim root = "HKEY_LOCAL_MACHINE\SYSTEM\" & controlSet & "\Control\SafeBoot"
            Assert.Equal("cmd.exe", Reg.Value(root, "AlternateShell"))
            Assert.Equal("Service", Reg.Value(root & "\Minimal\AppMgmt", ""))
            Assert.Equal("Service", Reg.Value(root & "\Network\Dhcp", ""))
            Assert.False(Reg.Exists(root & "\Minimal\Dhcp"))
        Next
    End Sub

    <Fact>
    Public Sub EditIniShowsHiddenFilesWhileAFileIsPickedForNotepad()
        Dim advanced = User & "Explorer\Advanced"
        Dim picked = Path.Combine(Ui.RunDir, "boot.ini")
        File.WriteAllText(picked, "[boot loader]")
        Registry.SetValue(Hklm & "Policies\Explorer", "NoFolderOptions", 1)
        Ui.ClearStarted()
        Ui.Run(Sub(ui)
                   Dim main = ui.Main()
                   Dim hiddenWhilePicking As Object = Nothing
                   ui.Whenever(Sub() If main.OpenFileDialog1.FileName = "" Then hiddenWhilePicking = Reg.Value(advanced, "Hidden"))
                   ui.ChooseFile(main.OpenFileDialog1, Nothing)
                   main.OpenToolStripMenuItem.PerformClick()
                   Assert.Equal(1, hiddenWhilePicking)
                   Assert.Empty(Ui.Started(0))
                   ui.ChooseFile(main.OpenFileDialog1, picked)
                   main.OpenToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal({"Notepad.exe " & picked}, Ui.Started(1))
        Assert.Equal(2, Reg.Value(advanced, "Hidden"))
        Assert.Equal(0, Reg.Value(advanced, "SuperHidden"))
        Assert.Equal(0, Reg.Value(advanced, "ShowSuperHidden"))
        Assert.Equal(0, Reg.Value(Hklm & "Policies\Explorer", "NoFolderOptions"))
    End Sub
End Class

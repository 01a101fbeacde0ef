Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites the SafeBoot lists that decide what loads in safe mode, but only when osversion()
    ''' returns more than 5. Each write creates the key if it is missing. The confirmation dialog is
    ''' the only way out before any registry change is made.
    ''' </summary>
    Private Sub WindowsVistaSevenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowsVistaSevenToolStripMenuItem.Click
        ' Any other result from osversion() skips every write and goes straight to the closing
        ' message.
        If osversion() > 5 Then
            Select Case MsgBox("Re-Enable will Delete registry modifications and reset to defaults" & Chr(13) & _
                               "Re-Enable will NOT enable safemode if disabled by NoSafeMode.exe " & Chr(13) & " " _
                               & Chr(13) & "Do you wish to continue", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                Case MsgBoxResult.No
                    Exit Sub
                Case Else
                    Dim startSafeModewith As String
                    ' Starts with the Minimal list (plain safe mode). The loop below switches it
                    ' to Network (safe mode with networking) for its second pass.
                    startSafeModewith = "\Minimal"
                    Dim localMachine As String
                    ' Writes under HKEY_LOCAL_MACHINE need administrator rights. Without them,
                    ' each SetValue throws and the Catch below reports it.
                    localMachine = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\SafeBoot"
                    ' Two passes over the same entries, first under Minimal and then under
                    ' Network. Both safe modes need this shared base set.
                    For I = 1 To 2
                        ' One failed write ends the rest of this pass, because every SetValue sits
                        ' in a single Try. The next pass still runs.
                        Try
                            ' Each subkey name is the service, driver or driver group allowed to
                            ' start. The string written is only a label for it.
                            Registry.SetValue(localMachine & startSafeModewith & "\DcomLaunch", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmadmin", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmboot.sys", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmio.sys", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmload.sys", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmserver", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\EFS", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\EventLog", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\File system", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Filter", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\HelpSvc", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\KeyIso", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Netlogon", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\PCI Configuration", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\PlugPlay", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\PNP Filter", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Primary disk", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\RpcEptMapper", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\RpcSs", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\sascsvr", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\SCSI Class", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\sermouse.sys", "(Default value)", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\sr.sys", "(Default value)", "FSFilter System Recovery", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\SRService", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\SWPRV", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\System Bus Extender", "(Default value)", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\TabletInputService", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\TBS", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\TrustedInstaller", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\VDS", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\vga.sys", "(Default value)", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\vgasave.sys", "(Default value)", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\vmms", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\volmgr.sys", "(Default value)", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\volmgrx.sys", "(Default value)", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\WinMgmt", "(Default value)", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Wudfpf", "(Default value)", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Wudfrd", "(Default value)", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\WudfSvc", "(Default value)", "Service", RegistryValueKind.String)
                            ' Keys named by a GUID are device setup classes. The text written is
                            ' only a description of the class.
                            Registry.SetValue(localMachine & startSafeModewith & "\{36FC9E60-C465-11CF-8056-444553540000}", "(Default value)", "Universal Serial Bus controllers", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E965-E325-11CE-BFC1-08002BE10318}", "(Default value)", "CD-ROM Drive", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E967-E325-11CE-BFC1-08002BE10318}", "(Default value)", "DiskDrive", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E969-E325-11CE-BFC1-08002BE10318}", "(Default value)", "Standard floppy disk controller", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E96A-E325-11CE-BFC1-08002BE10318}", "(Default value)", "Hdc", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E96B-E325-11CE-BFC1-08002BE10318}", "(Default value)", "Keyboard", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E96F-E325-11CE-BFC1-08002BE10318}", "(Default value)", "Mouse", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E977-E325-11CE-BFC1-08002BE10318}", "(Default value)", "PCMCIA Adapters", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E97B-E325-11CE-BFC1-08002BE10318}", "(Default value)", "SCSIAdapter", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E97D-E325-11CE-BFC1-08002BE10318}", "(Default value)", "System", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E980-E325-11CE-BFC1-08002BE10318}", "(Default value)", "Floppy disk drive", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{533C5B84-EC70-11D2-9505-00C04F79DEAF}", "(Default value)", "Volume shadow copy", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{6BDD1FC1-810F-11D0-BEC7-08002BE2092F}", "(Default value)", "IEEE 1394 Bus host controllers", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{D48179BE-EC20-11D1-B6B8-00C04FA372A7}", "(Default value)", "SBP2 IEEE 1394 Devices", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{71A27CDD-812A-11D0-BEC7-08002BE2092F}", "(Default value)", "Volume", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{D94EE5D8-D189-4994-83D2-F68D7D41B0E6}", "(Default value)", "SecurityDevices", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{745A17A0-74D3-11D0-B6FE-00A0C90F57DA}", "(Default value)", "Human Interface Devices", RegistryValueKind.String)
                        Catch ex As Exception
                            ' The error is shown once per failed pass, so a full failure shows two
                            ' dialogs here and possibly a third below.
                            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                        End Try
                        ' This assignment sits outside the Try, so a failed first pass still moves
                        ' the second pass to Network. It is also still Network after the loop
                        ' ends.
                        startSafeModewith = "\Network" 'For loop to write reg values for both safeboot and safebootnetwork
                    Next
                    ' startSafeModewith is "\Network" at this point, so these entries go only to
                    ' the networking list, on top of the shared set.
                    Try
                        Registry.SetValue(localMachine & startSafeModewith & "\Browser", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\BFE", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\dfsc", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Dhcp", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Dot3svc", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Eaphost", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\EFS", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\DnsCache", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\IKEEXT", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ip6fw.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ipnat.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\LanmanServer", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\LanmanWorkstation", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\LmHosts", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Messenger", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\MPSDrv", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\MpSSvc", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\mrxsmb", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\mrxsmb10", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\mrxsmb20", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NativeWifiP", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NDIS", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NDIS Wrapper", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ndiscap", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Ndisuio", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetBIOS", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetBIOSGroup", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetBT", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetDDEGroup", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetMan", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\netprofm", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Network", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetworkProvider", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NlaSvc", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Nsi", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\nsiproxy.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NTDS", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NtLmSsp", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\PNP_TDI", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\PolicyAgent", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Power", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ProfDvc", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdbss", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpcdd.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpdd.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpencdd.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpwd.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdsessmgr", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\SCardSvr", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\SharedAccess", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Streams Drivers", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Tcpip", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\TDI", "(Default value)", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\tdpipe.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\tdtcp.sys", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\termservice", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\VaultSvc", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\WinDefend", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Wlansvc", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\WudfUsbccidDriver", "(Default value)", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\WZCSVC", "(Default value)", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E972-E325-11CE-BFC1-08002BE10318}", "(Default value)", "Net", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E973-E325-11CE-BFC1-08002BE10318}", "(Default value)", "NetClient", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E974-E325-11CE-BFC1-08002BE10318}", "(Default value)", "NetService", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E975-E325-11CE-BFC1-08002BE10318}", "(Default value)", "NetTrans", RegistryValueKind.String)
                    Catch ex As Exception
                        MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    End Try
            End Select
        End If
        ' This message appears after the Select and the If, whatever the writes did.
        MsgBox("Registry values restored to defaults", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Sets the Winlogon Shell value to Explorer.exe under HKEY_LOCAL_MACHINE. This needs
    ''' administrator rights like the safe-mode writes.
    ''' </summary>
    Private Sub RepairExplorerexeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepairExplorerexeToolStripMenuItem.Click
        Try
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon", "Shell", _
                              "Explorer.exe", RegistryValueKind.String)
        Catch ex As Exception
            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
        ' This line runs after the Try/Catch, so it also follows the error dialog.
        MsgBox("Success key restored", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' Uses the default form instance, so a second click reuses the same Form2 while it is still
    ''' open.
    ''' </summary>
    Private Sub ScanAndDeleteAutoruninfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanAndDeleteAutoruninfToolStripMenuItem.Click
        Form2.Show()
    End Sub

    ''' <summary>
    ''' Deletes known desktop and wallpaper policy values from four Policies subkeys under
    ''' HKEY_USERS\s21key. Each subkey is handled in its own Try, so one failing does not stop the
    ''' others.
    ''' </summary>
    Private Sub RepairDesktopIconsBackgroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepairDesktopIconsBackgroupToolStripMenuItem.Click

        Dim proid As String

        proid = prokeys()

        ' Becomes 1 once any value is deleted, and decides which closing message is shown. An
        ' exception inside a block leaves it as it was.
        Dim foundkey As Integer = 0

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' True opens the key for writing, which DeleteValue requires. OpenSubKey returns
            ' Nothing when the path does not exist.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\system", True)

            ' A missing key means there is nothing to remove. The values are then left as they
            ' are.
            If Not regKey Is Nothing Then
                ' GetValueNames returns an array copy, so deleting values inside this loop does
                ' not disturb the enumeration.
                For Each Value As String In regKey.GetValueNames
                    ' Value names are compared in lower case to match any casing. The registry
                    ' treats names without regard to case, so DeleteValue with the fixed spelling
                    ' removes the same value.
                    If Value.ToLower = "wallpaper" Then
                        regKey.DeleteValue("Wallpaper")
                        foundkey = 1
                    End If
                    If Value.ToLower = "wallpaperstyle" Then
                        regKey.DeleteValue("WallpaperStyle")
                        foundkey = 1
                    End If
                    If Value.ToLower = "nodispbackgroundpage" Then
                        regKey.DeleteValue("NoDispBackgroundPage")
                        foundkey = 1
                    End If
                Next
            End If
            ' This Close sits inside the Try. Any exception it raises is swallowed by the empty
            ' Catch, like every other failure in this block.
            regKey.Close()
        Catch ex As Exception

        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' Same pattern as above, for the Explorer policy values.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", True)

            If Not regKey Is Nothing Then
                For Each Value As String In regKey.GetValueNames
                    If Value.ToLower = "nodesktop" Then
                        regKey.DeleteValue("NoDesktop")
                        foundkey = 1
                    End If
                    If Value.ToLower = "noactivedesktop" Then
                        regKey.DeleteValue("NoActiveDesktop")
                        foundkey = 1
                    End If
                Next
            End If
            regKey.Close()
        Catch ex As Exception

        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' Same pattern, for the ActiveDesktop policy value.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\ActiveDesktop", True)
            If Not regKey Is Nothing Then
                For Each Value As String In regKey.GetValueNames
                    If Value.ToLower = "nochangingwallpaper" Then
                        regKey.DeleteValue("NoChangingWallpaper")
                        foundkey = 1
                    End If
                Next
            End If
            regKey.Close()
        Catch ex As Exception

        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' Same pattern, for a NonEnum entry named by a GUID.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\NonEnum", True)

            If Not regKey Is Nothing Then
                For Each Value As String In regKey.GetValueNames
                    ' The GUID is compared in lower case but deleted with its upper-case spelling.
                    ' Both name the same value because name lookup ignores case.
                    If Value.ToLower = "{20d04fe0-3aea-1069-a2d8-08002b30309d}" Then
                        regKey.DeleteValue("{20D04FE0-3AEA-1069-A2D8-08002B30309D}")
                        foundkey = 1
                    End If
                Next
            End If
            regKey.Close()
        Catch ex As Exception

        End Try

        ' With nothing deleted, or with every block failing, the "not found" message is shown
        ' instead.
        If foundkey > 0 Then
            MsgBox("Desktop Repaired Successful", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            Select Case MsgBox("Would You Like To Reset The Desktop Wallpaper", MsgBoxStyle.Information + MsgBoxStyle.YesNo)
                Case MsgBoxResult.Yes
                    ' The trailing number after desk.cpl picks which page of the display settings
                    ' opens. The two branches open different pages depending on osversion().
                    If osversion() > 5 Then
                        Process.Start("Rundll32.exe", "shell32.dll,Control_RunDLL desk.cpl,,2")
                    Else
                        Process.Start("Rundll32.exe", "shell32.dll,Control_RunDLL desk.cpl,,0")
                    End If
            End Select
        Else
            MsgBox("No Bad Desktop Registry Keys Found", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Uses the default instance of Updatesweb, like Form2 above.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        Updatesweb.Show()
    End Sub

End Class

' Restores Windows registry settings from Form1's menu commands and opens two other windows. One
' handler asks for confirmation and then rewrites the default values of the SafeBoot Minimal and
' Network subkeys under HKEY_LOCAL_MACHINE. Another resets the Winlogon Shell value. A third
' deletes desktop and wallpaper policy values from the user hive named by s21key, which it reads
' only after calling prokeys(). Two handlers branch on whether osversion() returns more than 5:
' one skips all its work otherwise, and the other picks a different control-panel argument. Every
' outcome and failure is reported with MsgBox, and apart from s21key each handler keeps its state
' in its own locals.
Imports Microsoft.Win32

Partial Public Class Form1

    ''' <summary>
    ''' Restores the SafeBoot subkeys in two phases. A two-pass loop writes one shared list, first
    ''' under Minimal and then under Network, and a later block writes a network-only list under
    ''' Network. Each phase has its own Try, so a failure stops only the rest of that phase and the
    ''' next phase still runs. Writes made before a failure stay in place. Every step is a SetValue,
    ''' so subkeys missing from these lists are left untouched.
    ''' </summary>
    Private Sub WindowsVistaSevenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowsVistaSevenToolStripMenuItem.Click
        ' Any other result from osversion() skips every write and shows no message. restored is
        ' set once the writes start and cleared by any failed write.
        Dim restored As Boolean = False
        ' The version test comes before the prompt, so on a version of 5 or lower the user is
        ' never asked anything.
        If osversion() > 5 Then
            ' The Critical, Question and YesNo flags are added into one style. vbCr breaks the
            ' text into lines, and the lone space between two vbCr gives a blank line before the
            ' question.
            Select Case MsgBox("Re-Enable will Delete registry modifications and reset to defaults" & vbCr & _
                               "Re-Enable will NOT enable safemode if disabled by NoSafeMode.exe " & vbCr & " " _
                               & vbCr & "Do you wish to continue", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                ' Only No leaves here. A YesNo box offers just Yes and No, so Case Else is the Yes
                ' path.
                Case MsgBoxResult.No
                    Exit Sub
                Case Else
                    ' This is set before any write, so the final message depends only on whether
                    ' one of the Catch blocks below clears it.
                    restored = True
                    Dim startSafeModewith As String
                    ' Holds the SafeBoot child key for the current pass. It starts as \Minimal and
                    ' becomes \Network at the end of the first pass.
                    startSafeModewith = "\Minimal"
                    Dim localMachine As String
                    ' Registry.SetValue takes a full key name whose first part names the root
                    ' hive. Each call joins this path with the pass suffix and an entry name, for
                    ' example
                    ' HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\SafeBoot\Minimal\DcomLaunch.
                    localMachine = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\SafeBoot"
                    For I = 1 To 2
                        Try
                            ' Each call creates the subkey if it is missing and sets the key's
                            ' unnamed default value to a string naming the entry kind, such as
                            ' Service, Driver or Driver Group. An existing default value is
                            ' overwritten with this string.
                            Registry.SetValue(localMachine & startSafeModewith & "\DcomLaunch", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmadmin", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmboot.sys", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmio.sys", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmload.sys", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\dmserver", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\EFS", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\EventLog", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\File system", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Filter", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\HelpSvc", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\KeyIso", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Netlogon", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\PCI Configuration", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\PlugPlay", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\PNP Filter", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Primary disk", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\RpcEptMapper", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\RpcSs", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\sascsvr", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\SCSI Class", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\sermouse.sys", "", "Driver", RegistryValueKind.String)
                            ' This entry's data differs from the usual kinds, but it is written
                            ' the same way, as a plain string.
                            Registry.SetValue(localMachine & startSafeModewith & "\sr.sys", "", "FSFilter System Recovery", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\SRService", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\SWPRV", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\System Bus Extender", "", "Driver Group", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\TabletInputService", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\TBS", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\TrustedInstaller", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\VDS", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\vga.sys", "", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\vgasave.sys", "", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\vmms", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\volmgr.sys", "", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\volmgrx.sys", "", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\WinMgmt", "", "Service", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Wudfpf", "", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\Wudfrd", "", "Driver", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\WudfSvc", "", "Service", RegistryValueKind.String)
                            ' Subkeys named by braced GUIDs take a descriptive label as their data
                            ' instead of a kind such as Service or Driver.
                            Registry.SetValue(localMachine & startSafeModewith & "\{36FC9E60-C465-11CF-8056-444553540000}", "", "Universal Serial Bus controllers", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E965-E325-11CE-BFC1-08002BE10318}", "", "CD-ROM Drive", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E967-E325-11CE-BFC1-08002BE10318}", "", "DiskDrive", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E969-E325-11CE-BFC1-08002BE10318}", "", "Standard floppy disk controller", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E96A-E325-11CE-BFC1-08002BE10318}", "", "Hdc", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E96B-E325-11CE-BFC1-08002BE10318}", "", "Keyboard", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E96F-E325-11CE-BFC1-08002BE10318}", "", "Mouse", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E977-E325-11CE-BFC1-08002BE10318}", "", "PCMCIA Adapters", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E97B-E325-11CE-BFC1-08002BE10318}", "", "SCSIAdapter", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E97D-E325-11CE-BFC1-08002BE10318}", "", "System", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{4D36E980-E325-11CE-BFC1-08002BE10318}", "", "Floppy disk drive", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{533C5B84-EC70-11D2-9505-00C04F79DEAF}", "", "Volume shadow copy", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{6BDD1FC1-810F-11D0-BEC7-08002BE2092F}", "", "IEEE 1394 Bus host controllers", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{D48179BE-EC20-11D1-B6B8-00C04FA372A7}", "", "SBP2 IEEE 1394 Devices", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{71A27CDD-812A-11D0-BEC7-08002BE2092F}", "", "Volume", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{D94EE5D8-D189-4994-83D2-F68D7D41B0E6}", "", "SecurityDevices", RegistryValueKind.String)
                            Registry.SetValue(localMachine & startSafeModewith & "\{745A17A0-74D3-11D0-B6FE-00A0C90F57DA}", "", "Human Interface Devices", RegistryValueKind.String)
                        Catch ex As Exception
                            ' A failure ends the rest of the current pass, shows this box, and
                            ' lets the loop go on to the next pass. For example, if pass 1 fails
                            ' at its third write, the first two Minimal entries stay written and
                            ' pass 2 still starts. If both passes and the later block all fail,
                            ' the user sees three identical boxes and no success message.
                            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                            restored = False
                        End Try
                        ' This sits after the Try, so it runs after a failure as well. On pass 2
                        ' it assigns the same value again, which leaves startSafeModewith as
                        ' \Network for the block after the loop.
                        startSafeModewith = "\Network" 'For loop to write reg values for both safeboot and safebootnetwork
                    Next
                    ' The network-only block depends on startSafeModewith still holding \Network
                    ' from the loop. Moving it before the loop, or resetting the variable in
                    ' between, would write these entries under Minimal instead.
                    Try
                        Registry.SetValue(localMachine & startSafeModewith & "\Browser", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\BFE", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\dfsc", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Dhcp", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Dot3svc", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Eaphost", "", "Service", RegistryValueKind.String)
                        ' EFS was already written under Network in loop pass 2. Writing it here
                        ' sets the same data again and changes nothing.
                        Registry.SetValue(localMachine & startSafeModewith & "\EFS", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\DnsCache", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\IKEEXT", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ip6fw.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ipnat.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\LanmanServer", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\LanmanWorkstation", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\LmHosts", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Messenger", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\MPSDrv", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\MpSSvc", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\mrxsmb", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\mrxsmb10", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\mrxsmb20", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NativeWifiP", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NDIS", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NDIS Wrapper", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ndiscap", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Ndisuio", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetBIOS", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetBIOSGroup", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetBT", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetDDEGroup", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetMan", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\netprofm", "", "Service", RegistryValueKind.String)
                        ' This creates a subkey named Network inside the Network key, giving
                        ' ...\SafeBoot\Network\Network. The name is simply an entry in the list
                        ' and has nothing to do with the startSafeModewith suffix.
                        Registry.SetValue(localMachine & startSafeModewith & "\Network", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NetworkProvider", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NlaSvc", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Nsi", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\nsiproxy.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NTDS", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\NtLmSsp", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\PNP_TDI", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\PolicyAgent", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Power", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\ProfDvc", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdbss", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpcdd.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpdd.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpencdd.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdpwd.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\rdsessmgr", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\SCardSvr", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\SharedAccess", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Streams Drivers", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Tcpip", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\TDI", "", "Driver Group", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\tdpipe.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\tdtcp.sys", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\termservice", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\VaultSvc", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\WinDefend", "", "Service", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\Wlansvc", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\WudfUsbccidDriver", "", "Driver", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\WZCSVC", "", "Service", RegistryValueKind.String)
                        ' These braced class subkeys appear only in the Network list, so Minimal
                        ' never receives them.
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E972-E325-11CE-BFC1-08002BE10318}", "", "Net", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E973-E325-11CE-BFC1-08002BE10318}", "", "NetClient", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E974-E325-11CE-BFC1-08002BE10318}", "", "NetService", RegistryValueKind.String)
                        Registry.SetValue(localMachine & startSafeModewith & "\{4D36E975-E325-11CE-BFC1-08002BE10318}", "", "NetTrans", RegistryValueKind.String)
                    Catch ex As Exception
                        ' A failure here stops only the remaining network-only writes. Everything
                        ' written in both loop passes, and earlier in this block, stays in place.
                        MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                        restored = False
                    End Try
            End Select
        End If
        ' This message appears only when every write above succeeded.
        If restored Then MsgBox("Registry values restored to defaults", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Sets the Winlogon Shell value under HKEY_LOCAL_MACHINE to Explorer.exe, replacing whatever
    ''' program was named there. If the registry refuses the write, for example for lack of rights,
    ''' the exception lands in the Catch.
    ''' </summary>
    Private Sub RepairExplorerexeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepairExplorerexeToolStripMenuItem.Click
        Try
            ' Registry.SetValue creates the Winlogon key if it is missing. Because the kind is
            ' String, any existing Shell data of another kind is replaced with a plain string
            ' value.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon", "Shell", _
                              "Explorer.exe", RegistryValueKind.String)
        Catch ex As Exception
            ' The error box uses the same text as the other handlers, so it does not say which
            ' value could not be written.
            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Exit Sub
        End Try
        ' This line is reached only when the write succeeded.
        MsgBox("Success key restored", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' Opens Form2's default instance with Show. Show is modeless, so this handler returns at once
    ''' and the main form stays usable while Form2 is open.
    ''' </summary>
    Private Sub ScanAndDeleteAutoruninfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanAndDeleteAutoruninfToolStripMenuItem.Click
        Form2.Show()
    End Sub

    ''' <summary>
    ''' Removes policy values that hide or lock the desktop and wallpaper from one user's hive under
    ''' HKEY_USERS. Four independent Try blocks each open one Policies subkey for writing, scan its
    ''' value names, and delete the ones that match. foundkey records whether any block deleted
    ''' something, failed records whether any block threw, and together they choose the closing
    ''' messages.
    ''' </summary>
    Private Sub RepairDesktopIconsBackgroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepairDesktopIconsBackgroupToolStripMenuItem.Click

        ' This runs first because every key path below begins with s21key, so the hive that gets
        ' opened is whichever one s21key names after this call returns.
        prokeys()

        ' Works as a flag: it stays 0 until any block deletes a value and then becomes 1. It is
        ' never reset between blocks, so one deletion anywhere is enough to reach the success
        ' path.
        Dim foundkey As Integer = 0
        ' Set when a block fails; its error is shown, and the not-found message is not.
        Dim failed As Boolean = False

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' OpenSubKey with writable True returns Nothing when the key does not exist, which
            ' this block treats as nothing to remove. If write access is refused it throws
            ' instead, so a locked key is reported through the Catch rather than silently skipped.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\system", True)

            If Not regKey Is Nothing Then
                ' Each name is lowered before comparison, so Wallpaper, WALLPAPER and wallpaper
                ' all match. DeleteValue then uses one fixed spelling, which still works because
                ' registry value names ignore case.
                For Each Value As String In regKey.GetValueNames
                    If Value.ToLower = "wallpaper" Then
                        regKey.DeleteValue("Wallpaper")
                        foundkey = 1
                    End If
                    If Value.ToLower = "wallpaperstyle" Then
                        regKey.DeleteValue("WallpaperStyle")
                        foundkey = 1
                    End If
                    ' The checks are separate Ifs, not ElseIf. Any one name can match at most one
                    ' of them, so a match never deletes more than one value per name.
                    If Value.ToLower = "nodispbackgroundpage" Then
                        regKey.DeleteValue("NoDispBackgroundPage")
                        foundkey = 1
                    End If
                Next
            End If
            ' A missing key leaves regKey as Nothing, with nothing to close. Any failure in this
            ' block is reported by the Catch, and the next block still runs.
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception
            ' The text is the same in all four blocks, so this box does not say which Policies key
            ' could not be opened or changed.
            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            failed = True
        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' Uses the same open, scan and delete pattern as the system block, here for the
            ' Explorer Policies key.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", True)

            If Not regKey Is Nothing Then
                For Each Value As String In regKey.GetValueNames
                    ' NoDesktop and NoActiveDesktop are matched and deleted independently, and
                    ' finding either one sets foundkey.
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
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception
            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            failed = True
        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' The ActiveDesktop key is checked for only one value, and a missing key is skipped
            ' just as in the other blocks.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\ActiveDesktop", True)
            If Not regKey Is Nothing Then
                For Each Value As String In regKey.GetValueNames
                    If Value.ToLower = "nochangingwallpaper" Then
                        regKey.DeleteValue("NoChangingWallpaper")
                        foundkey = 1
                    End If
                Next
            End If
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception
            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            failed = True
        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            ' The NonEnum key is checked for a single value whose name is a braced GUID.
            regKey = Microsoft.Win32.Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\NonEnum", True)

            If Not regKey Is Nothing Then
                For Each Value As String In regKey.GetValueNames
                    ' The stored name is compared against the lower-case GUID text and deleted by
                    ' its upper-case spelling. Both refer to the same value because value names
                    ' ignore case.
                    If Value.ToLower = "{20d04fe0-3aea-1069-a2d8-08002b30309d}" Then
                        regKey.DeleteValue("{20D04FE0-3AEA-1069-A2D8-08002B30309D}")
                        foundkey = 1
                    End If
                Next
            End If
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception
            MsgBox("Error writing registry key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            failed = True
        End Try

        ' With nothing deleted and no block failing, the "not found" message is shown instead.
        If foundkey > 0 Then
            ' This is shown whenever at least one value was deleted, even if another block also
            ' failed and already showed an error. For example, if Wallpaper is removed from the
            ' system key and the Explorer block throws, the user sees an error box followed by
            ' this success box.
            MsgBox("Desktop Repaired Successful", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            ' The wallpaper reset is offered only after a deletion. Answering No ends the handler
            ' with no further message.
            Select Case MsgBox("Would You Like To Reset The Desktop Wallpaper", MsgBoxStyle.Information + MsgBoxStyle.YesNo)
                Case MsgBoxResult.Yes
                    ' Both branches open desk.cpl through Rundll32 and differ only in the trailing
                    ' number. The choice rests on the same osversion() greater-than-5 test that
                    ' gates the SafeBoot handler.
                    If osversion() > 5 Then
                        ' Process.Start returns as soon as Rundll32 has been launched, so the
                        ' handler does not wait for the control panel to close.
                        Process.Start("Rundll32.exe", "shell32.dll,Control_RunDLL desk.cpl,,2")
                    Else
                        Process.Start("Rundll32.exe", "shell32.dll,Control_RunDLL desk.cpl,,0")
                    End If
            End Select
        ElseIf Not failed Then
            ' This is reached only when foundkey is still 0 and no block failed. That means each
            ' Policies key was either missing or held none of the listed values.
            MsgBox("No Bad Desktop Registry Keys Found", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Shows the Updatesweb form's default instance modelessly. No other work happens in this
    ''' handler.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        Updatesweb.Show()
    End Sub

End Class

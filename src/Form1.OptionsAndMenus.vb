' Handles the main form's option toggles, menu commands and a Windows XP safe-mode repair. Twelve
' option controls each flip their own Checked state on click, and one button sets all twelve
' together, taking its direction from the shared field checkedstate. The XP repair runs only when
' osversion is 5. It patches the first matching byte run in the boot loader file on the system
' drive, then deletes and rebuilds the SafeBoot registry tree under three control sets. The other
' menu items open system text files in Notepad, start system tools, pass web addresses to
' gowebsites, or show the About and SplashScreen1 forms.
Imports System.IO

Partial Public Class Form1

#Region "button event controls"
    ''' <summary>
    ''' Each click flips this control's Checked value, so a checked option becomes unchecked and the
    ''' reverse; the eleven handlers below follow the same pattern for their own controls.
    ''' </summary>
    Private Sub chreg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chreg.Click
        If chreg.Checked = True Then
            chreg.Checked = False
        Else
            chreg.Checked = True
        End If
    End Sub
    Private Sub ckcmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckcmd.Click
        If ckcmd.Checked = True Then
            ckcmd.Checked = False
        Else
            ckcmd.Checked = True
        End If
    End Sub
    Private Sub foldchk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles foldchk.Click
        If foldchk.Checked = True Then
            foldchk.Checked = False
        Else
            foldchk.Checked = True
        End If
    End Sub
    Private Sub chksrc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksrc.Click
        If chksrc.Checked = True Then
            chksrc.Checked = False
        Else
            chksrc.Checked = True
        End If
    End Sub
    Private Sub cpanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cpanel.Click
        If cpanel.Checked = True Then
            cpanel.Checked = False
        Else
            cpanel.Checked = True
        End If
    End Sub
    Private Sub taskscr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles taskscr.Click
        If taskscr.Checked = True Then
            taskscr.Checked = False
        Else
            taskscr.Checked = True
        End If
    End Sub
    Private Sub chtask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chtask.Click
        If chtask.Checked = True Then
            chtask.Checked = False
        Else
            chtask.Checked = True
        End If
    End Sub
    Private Sub context_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles context.Click
        If context.Checked = True Then
            context.Checked = False
        Else
            context.Checked = True
        End If
    End Sub
    Private Sub chrun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chrun.Click
        If chrun.Checked = True Then
            chrun.Checked = False
        Else
            chrun.Checked = True
        End If
    End Sub
    Private Sub mycomp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mycomp.Click
        If mycomp.Checked = True Then
            mycomp.Checked = False
        Else
            mycomp.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Visual Basic names are case-insensitive, so this handler and the Msconfig control it flips
    ''' are the same one that Button3 sets along with the other eleven.
    ''' </summary>
    Private Sub msconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Msconfig.Click
        If Msconfig.Checked = True Then
            Msconfig.Checked = False
        Else
            Msconfig.Checked = True
        End If
    End Sub
    Private Sub search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles search.Click
        If search.Checked = True Then
            search.Checked = False
        Else
            search.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Shows the About form through its default instance, the same action as the About menu item
    ''' further down.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        About.Show()
    End Sub
    ''' <summary>
    ''' Sets all twelve option controls at once. The direction comes from checkedstate, not from the
    ''' controls, so with checkedstate False and three options already checked by hand, one press
    ''' leaves all twelve checked.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If checkedstate = True Then
            checkedstate = False
            chreg.Checked = False
            ckcmd.Checked = False
            foldchk.Checked = False
            chksrc.Checked = False
            cpanel.Checked = False
            taskscr.Checked = False
            chtask.Checked = False
            context.Checked = False
            chrun.Checked = False
            mycomp.Checked = False
            Msconfig.Checked = False
            search.Checked = False
            ' This exit is required: checkedstate is now False, so without it the second If would
            ' run at once and re-check everything, and the button would appear to do nothing.
            Exit Sub
        End If
        If checkedstate = False Then
            checkedstate = True
            chreg.Checked = True
            ckcmd.Checked = True
            foldchk.Checked = True
            chksrc.Checked = True
            cpanel.Checked = True
            taskscr.Checked = True
            chtask.Checked = True
            context.Checked = True
            chrun.Checked = True
            mycomp.Checked = True
            Msconfig.Checked = True
            search.Checked = True
            checkedstate = True
            Exit Sub
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Repairs safe-mode boot support on Windows XP by patching the boot loader file and then
    ''' rebuilding the SafeBoot registry keys; nothing happens unless osversion is 5.
    ''' </summary>
    Private Sub WindowsXPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowsXPToolStripMenuItem.Click
        If osversion = 5 Then
            ' Answering No returns before any file or registry change is made.
            If MsgBox("Re-Enable will check NTLDR for any modifications and will restore back to orginal  " _
                                & vbCr & "Re-Enable will Delete registry modifications and reset to defaults" _
                                & vbCr & "Re-Enable will NOT enable safemode if disabled by NoSafeMode.exe " _
                                & vbCr & " " _
                                & vbCr _
                                & "Do you wish to continue", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) _
               = MsgBoxResult.No Then Exit Sub

            ' SystemDrive is normally a bare drive such as C:, so the loader path built below
            ' becomes C:\ntldr.
            Dim systemdrive As String = Environ("SystemDrive")
            Dim theDir As String
            theDir = systemdrive
            Dim regstrysafemode As String

            ' Changing into the drive serves as an existence check, and it also changes the
            ' process's current directory.
            Try
                Directory.SetCurrentDirectory(theDir)
            Catch ex As Exception
                theDir = "The specified directory does not exist"
            End Try

            theDir = theDir & "\ntldr"
            ' Clearing the attributes to Normal lets the read-write stream below open the file;
            ' read-only, hidden and system are put back only on the path where a patch is written.
            File.SetAttributes(theDir, FileAttributes.Normal)
            ' Starts as the not-modified message and is replaced only when a patch is written, so
            ' the final message box reports which case occurred.
            Dim NTLDR_MODIFIED As String = theDir & " Has not been modified"
            Dim dump As New FileDump()
            ' The scan reads the byte array returned by dump.Read, while the writes go to the file
            ' through a separate stream, so the array itself is never changed.
            Dim data() As Byte = dump.Read(theDir)
            Dim sitem As Integer
            'find start
            For sitem = 0 To data.Count - 1
                ' Only positions from 1901 onward are examined, and the first run of three
                ' consecutive bytes with value 144 is the one patched; a run starting at index
                ' 2050 leads to writes at 2050, 2051 and 2052.
                If sitem > 1900 Then
                    If data(sitem) = 144 Then ' 144 bigin of try
                        If data(sitem + 1) = 144 Then ' next 144
                            If data(sitem + 2) = 144 Then ' next 144
                                ' A freshly opened stream is at position 0, so seeking sitem bytes
                                ' from Current lands on the same absolute offset as the match
                                ' found in data.
                                Dim fs As New System.IO.FileStream(theDir, IO.FileMode.Open, IO.FileAccess.ReadWrite)
                                ' overwrite 144 with  Jae 133 jump back
                                fs.Seek(sitem, IO.SeekOrigin.Current)
                                ' The three matched bytes are overwritten in place with 15, 133
                                ' and 9, so the file length stays the same.
                                fs.WriteByte(15)
                                fs.WriteByte(133)
                                fs.WriteByte(9)
                                fs.Close()
                                fs.Dispose()
                                NTLDR_MODIFIED = theDir & " Had been modified and restored to orginal"
                                ' Attributes are first cleared with a zero value and then set to
                                ' read-only, hidden and system together.
                                File.SetAttributes(theDir, CType(0, FileAttributes))
                                File.SetAttributes(theDir, FileAttributes.ReadOnly Or FileAttributes.Hidden Or FileAttributes.System)

                                ' Leaving here means only the first matching run in the file is
                                ' ever changed.
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            ' Registry.SetValue takes a full path that includes the hive name and creates any
            ' missing keys along it, so the writes below rebuild keys that the delete removes.
            regstrysafemode = "HKEY_LOCAL_MACHINE\System\CurrentControlSet\Control\SafeBoot"

            Dim LM As Microsoft.Win32.RegistryKey
            ' LM is used only to test that Control exists; LM2 is the writable Control key whose
            ' SafeBoot subtree is removed.
            LM = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet", True)
            Dim LM2 As Microsoft.Win32.RegistryKey
            LM2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control", True)
            ' If Control cannot be opened, the delete is skipped and the rebuild below writes over
            ' whatever SafeBoot contents already exist.
            If LM.OpenSubKey("Control") IsNot Nothing Then
                ' Deletes the whole SafeBoot subtree under CurrentControlSet before the rebuild.
                ' ControlSet001 and ControlSet002 get no delete, only overwrites, so extra keys
                ' already under them remain.
                LM2.DeleteSubKeyTree("SafeBoot")
                LM2.Close()
            End If
            Dim stringfront As String
            ' One pass per control set: pass 1 writes under CurrentControlSet, and the If blocks
            ' at the end of the loop switch to ControlSet001 for pass 2 and ControlSet002 for pass
            ' 3.
            For i = 1 To 3
                ' Sets the AlternateShell value at the SafeBoot root of the control set for the
                ' current pass.
                Microsoft.Win32.Registry.SetValue(regstrysafemode, "AlternateShell", "cmd.exe", Microsoft.Win32.RegistryValueKind.String)
                ' HKLM_CCS_Control-SafeBoot_Network
                ' HKLM_CCS_Control-SafeBoot_Minimal
                stringfront = "\Minimal"
                ' Writes the shared list twice, first under Minimal and then, after stringfront
                ' switches at the bottom of the loop, under Network. An empty value name sets the
                ' key's default value, so pass 1 writes SafeBoot\Minimal\AppMgmt with default
                ' value Service.
                For It = 1 To 2
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\AppMgmt", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Base", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Boot Bus Extender", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Boot file system", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\CryptSvc", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\DcomLaunch", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\dmadmin", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\dmboot.sys", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\dmio.sys", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\dmload.sys", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\dmserver", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\EventLog", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\File system", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Filter", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\HelpSvc", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Netlogon", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\PCI Configuration", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\PlugPlay", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\PNP Filter", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Primary disk", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\RpcSs", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\SCSI Class", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\sermouse.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\sr.sys", "", "FSFilter System Recovery", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\SRService", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\System Bus Extender", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\vga.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\vgasave.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\WinMgmt", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{36FC9E60-C465-11CF-8056-444553540000}", "", "Universal Serial Bus controllers", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E965-E325-11CE-BFC1-08002BE10318}", "", "CD-ROM Drive", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E967-E325-11CE-BFC1-08002BE10318}", "", "DiskDrive", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E969-E325-11CE-BFC1-08002BE10318}", "", "Standard floppy disk controller", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E96A-E325-11CE-BFC1-08002BE10318}", "", "Hdc", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E96B-E325-11CE-BFC1-08002BE10318}", "", "Keyboard", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E96F-E325-11CE-BFC1-08002BE10318}", "", "Mouse", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E977-E325-11CE-BFC1-08002BE10318}", "", "PCMCIA Adapters", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E97B-E325-11CE-BFC1-08002BE10318}", "", "SCSIAdapter", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E97D-E325-11CE-BFC1-08002BE10318}", "", "System", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E980-E325-11CE-BFC1-08002BE10318}", "", "Floppy disk drive", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{71A27CDD-812A-11D0-BEC7-08002BE2092F}", "", "Volume", Microsoft.Win32.RegistryValueKind.String)
                    Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{745A17A0-74D3-11D0-B6FE-00A0C90F57DA}", "", "Human Interface Devices", Microsoft.Win32.RegistryValueKind.String)
                    ' After the second inner pass, stringfront is already Network, so it stays
                    ' Network for the entries that follow the loop.
                    stringfront = "\Network"
                Next


                ' These entries run once per control set, and because stringfront is Network here
                ' they exist only under SafeBoot\Network, not under Minimal.
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\AFD", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Browser", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Dhcp", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\DnsCache", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\ip6fw.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\ipnat.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\LanmanServer", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\LanmanWorkstation", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\LmHosts", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Messenger", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NDIS", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NDIS Wrapper", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Ndisuio", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NetBIOS", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NetBIOSGroup", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NetBT", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NetDDEGroup", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NetMan", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Network", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NetworkProvider", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\NtLmSsp", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\PNP_TDI", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\rdpcdd.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\rdpdd.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\rdpwd.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\rdsessmgr", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\SharedAccess", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Streams Drivers", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\Tcpip", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\TDI", "", "Driver Group", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\tdpipe.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\tdtcp.sys", "", "Driver", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\termservice", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\WZCSVC", "", "Service", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E972-E325-11CE-BFC1-08002BE10318}", "", "Net", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E973-E325-11CE-BFC1-08002BE10318}", "", "NetClient", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E974-E325-11CE-BFC1-08002BE10318}", "", "NetService", Microsoft.Win32.RegistryValueKind.String)
                Microsoft.Win32.Registry.SetValue(regstrysafemode & stringfront & "\{4D36E975-E325-11CE-BFC1-08002BE10318}", "", "NetTrans", Microsoft.Win32.RegistryValueKind.String)

                ' Moves to the next control set and resets stringfront to Minimal so the next
                ' inner loop starts with the Minimal list; on pass 3 neither If matches and the
                ' outer loop ends.
                If i = 1 Then
                    regstrysafemode = ("HKEY_LOCAL_MACHINE\SYSTEM\ControlSet001\Control\SafeBoot")
                    stringfront = "\Minimal"
                End If
                If i = 2 Then
                    regstrysafemode = ("HKEY_LOCAL_MACHINE\SYSTEM\ControlSet002\Control\SafeBoot")
                    stringfront = "\Minimal"
                End If
            Next

            ' Reached only after all three control sets are written; an exception in any earlier
            ' step ends the handler before this message, since nothing here catches it.
            MsgBox(NTLDR_MODIFIED & vbCr + "Registry values restored to defaults", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' Lets the user pick an ini, sys, bat or inf file and opens it in Notepad. While the dialog is
    ''' open, the current user's Explorer settings are switched to show hidden and protected system
    ''' files, so such files appear in the list.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        Dim userprofile As String
        ' prokeys supplies the registry path prefix for the user's settings, and each Advanced key
        ' path below is appended to it.
        userprofile = prokeys()
        ' Setting NoFolderOptions to 0 in the machine-wide policy key is not undone after the
        ' dialog closes.
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoFolderOptions", 0, Microsoft.Win32.RegistryValueKind.DWord)
        ' No value kind is given, so SetValue stores the Integer 1 as a DWORD.
        Microsoft.Win32.Registry.SetValue(userprofile + "\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Hidden", 1)
        Microsoft.Win32.Registry.SetValue(userprofile + "\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "SuperHidden", 1)
        Microsoft.Win32.Registry.SetValue(userprofile + "\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "ShowSuperHidden", 1)
        With OpenFileDialog1
            .CheckFileExists = True
            .ShowReadOnly = False
            .Filter = "ini|*.ini|sys|*.sys|bat|*.bat|inf|*.inf"
            ' FilterIndex is 1-based, so 4 preselects the inf entry, the fourth pair in the filter
            ' string.
            .FilterIndex = 4
            .FileName = ""
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Notepad is started and this handler continues without waiting for it, so the
                ' settings reset below runs as soon as the dialog closes.
                System.Diagnostics.Process.Start("Notepad.exe", .FileName)

            End If
        End With
        'reset user settings
        Microsoft.Win32.Registry.SetValue(userprofile + "\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Hidden", 2)
        ' The reset writes fixed values, Hidden 2 and both SuperHidden values 0, whatever they
        ' were before, so a user who already showed hidden files will find that setting turned off
        ' afterwards.
        Microsoft.Win32.Registry.SetValue(userprofile + "\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "SuperHidden", 0)
        Microsoft.Win32.Registry.SetValue(userprofile + "\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "ShowSuperHidden", 0)

        ' Repaints only this form and its child controls.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Opens the hosts file in Notepad; if Systemroot cannot be entered as the current directory,
    ''' the user sees Directory not found and nothing is started.
    ''' </summary>
    Private Sub HostsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HostsToolStripMenuItem.Click
        Dim theDir As String
        ' This reads SystemRoot, for example "C:\Windows". The path
        ' becomes "C:\Windows\System32\drivers\etc\hosts".
        Dim systemRoot As String = Environ("Systemroot")
        theDir = systemRoot
        ' Like the three handlers below, this uses SetCurrentDirectory as the existence test,
        ' which leaves the process's current directory set to Systemroot on success.
        Try
            Directory.SetCurrentDirectory(theDir)
        Catch theException As Exception
            MsgBox("Directory not found")
            Exit Sub
        End Try
        theDir = theDir & "\System32\drivers\etc\hosts"
        ' Only the folder is checked; if the hosts file itself is missing, Notepad is still
        ' started with that path.
        System.Diagnostics.Process.Start("notepad.exe", theDir)
    End Sub
    ''' <summary>
    ''' Same pattern as the hosts handler, targeting the Networks file in the same etc folder.
    ''' </summary>
    Private Sub NetworkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetworkToolStripMenuItem.Click
        Dim theDir As String
        Dim systemRoot As String = Environ("Systemroot")
        theDir = systemRoot
        Try
            Directory.SetCurrentDirectory(theDir)
        Catch theException As Exception
            MsgBox("Directory not found")
            Exit Sub
        End Try
        theDir = theDir & "\System32\drivers\etc\Networks"
        System.Diagnostics.Process.Start("notepad.exe", theDir)
    End Sub
    ''' <summary>
    ''' Same pattern for the Services file, for example C:\Windows\System32\drivers\etc\Services.
    ''' </summary>
    Private Sub ServicesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServicesToolStripMenuItem.Click
        Dim theDir As String
        Dim systemRoot As String = Environ("Systemroot")
        theDir = systemRoot
        Try
            Directory.SetCurrentDirectory(theDir)
        Catch theException As Exception
            MsgBox("Directory not found")
            Exit Sub
        End Try
        theDir = theDir & "\System32\drivers\etc\Services"
        System.Diagnostics.Process.Start("notepad.exe", theDir)
    End Sub
    ''' <summary>
    ''' Same pattern for the file named Protocol in that etc folder.
    ''' </summary>
    Private Sub ProtocolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtocolToolStripMenuItem.Click
        Dim theDir As String
        Dim systemRoot As String = Environ("Systemroot")
        theDir = systemRoot
        Try
            Directory.SetCurrentDirectory(theDir)
        Catch theException As Exception
            MsgBox("Directory not found")
            Exit Sub
        End Try
        theDir = theDir & "\System32\drivers\etc\Protocol"
        System.Diagnostics.Process.Start("notepad.exe", theDir)
    End Sub
    ''' <summary>
    ''' Passes a fixed web address to gowebsites, which the two forum menu items below also use.
    ''' </summary>
    Private Sub VisitTelsalorHomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitTelsalorHomeToolStripMenuItem.Click
        Dim website As String = "Http://www.telsalor.co.uk"
        Call gowebsites(website)

    End Sub
    ''' <summary>
    ''' Same action as Button2: shows the About form.
    ''' </summary>
    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        About.Show()
    End Sub
    Private Sub RaymondccForumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RaymondccForumToolStripMenuItem.Click
        Dim website As String = "http://www.forum.example/forum/general-forum/"
        Call gowebsites(website)
    End Sub
    Private Sub ReEnableDiscussionPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReEnableDiscussionPageToolStripMenuItem.Click
        Dim website As String = "http://www.forum.example/forum/general-forum/12672-re-enable-project-ideas-and-suggestions.html"
        Call gowebsites(website)
    End Sub
    'applets
    Private Sub RegeditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegeditToolStripMenuItem.Click
        ' Starts the tool by bare name, relying on Windows to find it on the system search path; a
        ' launch failure raises an exception here because none is caught, and the Msconfig and
        ' Task Manager items below work the same way.
        System.Diagnostics.Process.Start("Regedit.exe")
    End Sub
    Private Sub MsconfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MsconfigToolStripMenuItem.Click
        System.Diagnostics.Process.Start("Msconfig.exe")
    End Sub
    Private Sub TaskManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskManagerToolStripMenuItem.Click
        System.Diagnostics.Process.Start("Taskmgr.exe")
    End Sub
    ''' <summary>
    ''' Opens the Group Policy editor if its console file exists; otherwise shows an edition note
    ''' for osversion 5 or 6 only.
    ''' </summary>
    Private Sub GpeditmscToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GpeditmscToolStripMenuItem.Click
        ' The existence check looks in System32 under Systemroot, wherever Windows is installed;
        ' the launch relies on name resolution for "Gpedit.msc".
        If IO.File.Exists(Environ("Systemroot") & "\System32\gpedit.msc") = True Then
            System.Diagnostics.Process.Start("Gpedit.msc")
        Else
            ' For any osversion other than 5 or 6, the missing file is not reported and the click
            ' does nothing.
            If osversion = 5 Then
                MsgBox("C:\Windows\System32\Gpedit.msc" & vbCr & "Not Found" _
                               & vbCr & "Note: Gpedit is not avalible in Windows Xp Home Edition", MsgBoxStyle.Information)
            Else
                If osversion = 6 Then
                    MsgBox("C:\Windows\System32\Gpedit.msc" & vbCr & "Not Found" _
                               & vbCr & "Note: Gpedit is not avalible in Windows Vista Home Basic, Home Premium ", MsgBoxStyle.Information)

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the SplashScreen1 form through its default instance and returns at once, since Show
    ''' does not wait for that form to close.
    ''' </summary>
    Private Sub ResetFilesFolderAttributesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetFilesFolderAttributesToolStripMenuItem.Click
        SplashScreen1.Show()
    End Sub

End Class

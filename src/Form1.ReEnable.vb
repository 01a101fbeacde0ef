' Reverses a set of Windows policy restrictions picked with check boxes on the form. It writes
' restriction values back to 0, deletes a few policy keys and values, and rebuilds the Explorer
' Advanced\Folder option tree under HKEY_LOCAL_MACHINE. A single click handler walks the check
' boxes in a fixed order, and each checked box runs its own block of Registry.SetValue calls
' against HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, or paths built from prokeys() or s21key. Several
' blocks branch on the number osversion() returns (5, 6 or 7) to choose which values to write. The
' local boolchk records whether any box was checked, and only then does the handler offer to
' restart Windows through Shutdown.exe and end the program.
Imports Microsoft.Win32

Partial Public Class Form1

#Region " Window Events "

    ''' <summary>
    ''' Runs the checked sections one after another, top to bottom, with no rollback. If a
    ''' Registry.SetValue call throws, for example because the process may not write under
    ''' HKEY_LOCAL_MACHINE, the exception leaves the handler. Sections above it stay written, while
    ''' later sections and the restart prompt are skipped. Only the My Computer section catches its
    ''' own errors. The sections write separate keys, so any mix of boxes works and their order does
    ''' not change the final registry contents.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'Declare Variables

        'Boolean - Needed to check if any options are checked -
        'This stops the system restarting if the user doesn't check any options
        Dim boolchk As Boolean = False

        'SID
        Dim skey As String = prokeys()

#Region " Enable Registry Edit "
        ' osversion() is called again for each test below rather than stored once. The three tests
        ' are separate Ifs, so for a given return value at most one branch matches. A return value
        ' other than 5, 6 or 7 matches none of them.
        If chreg.Checked = True Then
            ' boolchk is set before the version tests, so a checked box counts as a chosen option
            ' even when no branch matches and nothing here is written; the restart prompt still
            ' follows.
            boolchk = True
            ' For 5 the value is written twice: under HKEY_CURRENT_USER with the Integer 0
            ' inferred as a DWORD, and under the prokeys() path with the DWORD kind given
            ' explicitly. Registry.SetValue requires its key name to begin with a root key name
            ' such as HKEY_USERS, so the string in skey must start with one or the call throws
            ' ArgumentException.
            If osversion() = 5 Then
                'Enable registry tools for the current user
                Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\system", "disableregistrytools", 0)

                'Enable registry tools for the account's SID key
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\System", "DisableRegistryTools", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
            ' For 6 only the prokeys() path is written, not HKEY_CURRENT_USER. The key and value
            ' names differ from the 5 branch only in letter case, and registry names are compared
            ' without regard to case, so they reach the same value.
            If osversion() = 6 Then
                'Enable registry tools for the account's SID key
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\system", "disableregistrytools", 0)
            End If
            ' The 7 branch writes exactly what the 6 branch writes; "System" and "system" in the
            ' path name the same key.
            If osversion() = 7 Then
                'Enable registry tools for the account's SID key
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\System", "disableregistrytools", 0)
            End If

        End If
#End Region

#Region " Enable CMD "
        ' Command prompt access is cleared in two places, one under CurrentVersion\Policies\system
        ' and one under Software\Policies\Microsoft\Windows\System. Registry.SetValue creates
        ' either key if it is absent, so a key that did not exist ends up holding a 0 rather than
        ' being left alone. With no kind given, the Integer 0 is stored as a DWORD.
        If ckcmd.Checked = True Then
            boolchk = True
            'Enable CMD
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\system", "DisableCMD", 0)
            'Enable CMD (policy key)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\System", "DisableCMD", 0)
        End If
#End Region

#Region " Enable Taskmgr "
        If chtask.Checked = True Then
            boolchk = True
            ' Task Manager is cleared only in the current user's hive, with no version test; the
            ' value is stored as a DWORD because 0 is an Integer.
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\system", "DisableTaskMgr", 0)
        End If
#End Region

#Region " Enable Run "
        ' Run is covered by two value names in two hives, four writes in all. The
        ' HKEY_LOCAL_MACHINE pair needs rights to write the machine hive, and if it throws, the
        ' folder, restore and later sections do not run.
        If chrun.Checked = True Then
            boolchk = True
            'Current user
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRun", 0)
            ' DisallowRun is set to 0 beside NoRun in the same Policies\Explorer key, and the pair
            ' is repeated for the machine hive below.
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "DisallowRun", 0)
            'Local machine
            Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoRun", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "DisallowRun", 0)
        End If
#End Region

#Region " Enable Folder Options "
        ' The section has two parts. First it clears NoFolderOptions in both hives. Then it writes
        ' out the whole Explorer\Advanced\Folder tree under HKEY_LOCAL_MACHINE. Each subkey of
        ' that tree gets some mix of Type, Text, HkeyRoot, RegPath, ValueName, CheckedValue,
        ' UncheckedValue, DefaultValue and HelpID, and Group entries carry a Bitmap and hold child
        ' entries. Every SetValue overwrites a value of the same name and creates missing keys, so
        ' running the section twice gives the same result.
        If foldchk.Checked = True Then
            boolchk = True

            ' ff is stored with RegistryValueKind.ExpandString, so the %SystemRoot% token stays in
            ' the stored text and is expanded by whatever reads it, rather than being fixed to one
            ' folder now. The same string serves as the Bitmap of both top-level Group entries
            ' written here, Folder and Hidden.
            Dim ff As String = "%SystemRoot%\system32\SHELL32.dll,4"
            ' ft holds the Text for the entry being written and is reassigned before most later
            ' entries. Strings of the form @module,-number are indirect strings, which Windows
            ' loads from that module's string resources by ID. Because ft is shared, each entry's
            ' Text is whatever ft held when its Text write ran.
            Dim ft As String = "@Shell32.dll,-30498"

            'Remove the Folder Options restriction
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoFolderOptions", 0, Microsoft.Win32.RegistryValueKind.DWord)
            ' This write is the first in the section that needs rights to the machine hive; if it
            ' throws, nothing of the folder tree below is written.
            Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoFolderOptions", 0, Microsoft.Win32.RegistryValueKind.DWord)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder", "Type", "Group", Microsoft.Win32.RegistryValueKind.String)
            ' Folder is the top Group. Its Text uses ft before any reassignment, and the same ft
            ' value is reused for ClassicViewState's Text just below.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder", "Bitmap", ff, Microsoft.Win32.RegistryValueKind.ExpandString)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder", "HelpID", "shell.hlp#51140", Microsoft.Win32.RegistryValueKind.String)


            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "Type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            ' ClassicViewState is written here regardless of version and again, with different
            ' Text, inside the 6 branch further down. When both run, the later writes replace
            ' these values.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            ' &H80000001 is the value of the predefined HKEY_CURRENT_USER handle, an Integer and so
            ' stored as a DWORD. RegPath and ValueName therefore name a setting in the current
            ' user's hive. The same number is used by every entry below that writes HkeyRoot except
            ' SimpleSharing, whose &H80000002 is HKEY_LOCAL_MACHINE.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "HkeyRoot", &H80000001)
            ' RegPath is given without a hive name because HkeyRoot supplies the root. ValueName
            ' then names the value inside that path that the check box reads and writes.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "ValueName", "ClassicViewState", Microsoft.Win32.RegistryValueKind.String)
            ' ClassicViewState is inverted: checking the box stores 0 and clearing it stores 1.
            ' DefaultValue 0 therefore matches the checked state.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "CheckedValue", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "UncheckedValue", 1, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "DefaultValue", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ClassicViewState", "HelpID", "Shell.help#51076", Microsoft.Win32.RegistryValueKind.String)
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer
            ft = "@Shell32.dll ,-30497"
            ' ControlPanelInMyComputer points at a different RegPath, HideMyComputerIcons. Its
            ' ValueName is a braced GUID string rather than a plain word, so the setting it
            ' controls is a value named by that GUID.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\HideMyComputerIcons", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "Type", "checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "ValueName", "{21EC2020-3AEA-1069-A2DD-08002B30309D}", Microsoft.Win32.RegistryValueKind.String)
            ' CheckedValue and UncheckedValue are passed with no kind, so these Integers are
            ' stored as DWORDs: checked writes 0 and unchecked writes 1 to the target value. This
            ' entry gets no DefaultValue.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "CheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "UncheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ControlPanelInMyComputer", "HelpID", "Shell.hlp#51150", Microsoft.Win32.RegistryValueKind.String)


            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess
            ft = "@Shell32.dll ,-30507"
            ' DesktopProcess targets SeparateProcess and uses the direct mapping, with checked
            ' storing 1, unchecked 0 and a default of 0. The Policy keys written after it are
            ' created as a side effect of SetValue.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "Type", "CheckBox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "ValueName", "SeparateProcess", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "DefaultValue", 0)
            ' After the entry's values, a Policy subkey and a named child under it are written
            ' with empty strings. Registry.SetValue creates every missing key along the path, and
            ' it stores "@" as an ordinary value name.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess", "HelpID", "Shell.hlp#51079", Microsoft.Win32.RegistryValueKind.String)
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess\policy
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess\policy", "", "")
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess\Policy\SeparateProcess
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DesktopProcess\Policy\SeparateProcess", "@", "")

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache
            ft = "@Shell32.dll ,-30517"
            ' DisableThumbCache has the same shape as the entries above. Only the Text ID, the
            ' ValueName DisableThumbnailCache and the HelpID change.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "Type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "ValueName", "DisableThumbnailCache", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "DefaultValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\DisableThumbCache", "HelpID", "Shell.hlp#51155", Microsoft.Win32.RegistryValueKind.String)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip
            ft = "@Shell32.dll ,-30514"
            ' FolderSizeTip writes a 1/0 pair and a DefaultValue of 0 for FolderContentsInfoTip
            ' under Explorer\Advanced, and carries no HelpID.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "Type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "ValueName", "FolderContentsInfoTip", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FolderSizeTip", "DefaultValue", 0)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree
            ft = "@Shell32.dll ,-30511"
            ' The value name "type" here and "Type" in the earlier entries reach the same registry
            ' value, because names are matched without regard to case.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "ValueName", "FriendlyTree", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "HelpID", "Shell.hlp#51149", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\FriendlyTree", "DefaultValue", 0)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden
            ft = "@Shell32.dll ,-30499"
            ' Hidden is a Group like Folder. It reuses ff as an expandable Bitmap and has no
            ' ValueName of its own; its two Radio children below hold the actual setting.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden", "Type", "Group", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden", "Bitmap", ff, Microsoft.Win32.RegistryValueKind.ExpandString)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden", "HelpID", "Shell.hlp#51131", Microsoft.Win32.RegistryValueKind.String)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN
            ft = "@Shell32.dll ,-30501"
            ' NOHIDDEN and SHOWALL both point at the same Hidden value under Explorer\Advanced and
            ' differ only in CheckedValue: 2 here and 1 for SHOWALL. Because they share one value,
            ' selecting one radio replaces the other's number. Radio entries get no
            ' UncheckedValue.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "type", "Radio", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "ValueName", "Hidden", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "CheckedValue", 2)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "HelpID", "Shell.hlp#51104", Microsoft.Win32.RegistryValueKind.String)
            ' Both radio children store DefaultValue 2. That equals NOHIDDEN's CheckedValue, so
            ' the default corresponds to NOHIDDEN rather than SHOWALL's 1.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\NOHIDDEN", "DefaultValue", 2)
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL
            ft = "@Shell32.dll ,-30500"
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "type", "Radio", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "ValueName", "Hidden", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "HelpID", "Shell.hlp#51105", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\Hidden\SHOWALL", "DefaultValue", 2)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt
            ft = "@Shell32.dll ,-30503"
            ' HideFileExt maps checked to 1 in the HideFileExt value, with DefaultValue 0 here.
            ' The 6 branch later rewrites this same key with different Text and DefaultValue 1.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "ValueName", "HideFileExt", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "HelpID", "Shell.hlp#51101", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\HideFileExt", "DefaultValue", 0)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler
            ft = "@Shell32.dll ,-30509"
            ' NetCrawler controls NoNetCrawling with a 1/0 pair. Like DesktopProcess, it is
            ' followed by a Policy subkey and a named child created through empty-string writes.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "ValueName", "NoNetCrawling", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "HelpID", "Shell.hlp#51147", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler", "DefaultValue", 0)
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler\Policy
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler\Policy", "", "")
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler\Policy\NoNetCrawling
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\NetCrawler\Policy\NoNetCrawling", "@", "")

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers
            ft = "@Shell32.dll ,-30513"
            ' PersistBrowsers follows the common checkbox pattern: the ValueName matches the key
            ' name, checked is 1, unchecked 0 and default 0.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "ValueName", "PersistBrowsers", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "HelpID", "Shell.hlp#51152", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\PersistBrowsers", "DefaultValue", 0)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor
            ft = "@Shell32.dll ,-30512"
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "ValueName", "ShowCompColor", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "HelpID", "Shell.hlp#51130", Microsoft.Win32.RegistryValueKind.String)
            ' ShowCompColor is one of the entries whose DefaultValue is 1, so its default matches
            ' the checked state.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowCompColor", "DefaultValue", 1)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath
            ft = "@Shell32.dll ,-30504"
            ' ShowFullPath and ShowFullPathAddress read their setting from Explorer\CabinetState
            ' rather than Explorer\Advanced, so their RegPath differs from most entries while
            ' their values keep the 1/0 pattern.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\CabinetState", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "ValueName", "FullPath", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "HelpID", "Shell.hlp#51100", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPath", "DefaultValue", 0)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress
            ft = "@Shell32.dll ,-30505"
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\CabinetState", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "ValueName", "FullPathAddress", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "HelpID", "Shell.hlp#51107", Microsoft.Win32.RegistryValueKind.String)
            ' ShowFullPathAddress defaults to 1 while ShowFullPath, with the same RegPath,
            ' defaults to 0.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowFullPathAddress", "DefaultValue", 1)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip
            ft = "@Shell32.dll ,-30502"
            ' ShowInfoTip uses the direct 1/0 mapping with DefaultValue 1.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "ValueName", "ShowInfoTip", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "HelpID", "Shell.hlp#51102", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\ShowInfoTip", "DefaultValue", 1)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing
            ft = "@Shell32.dll ,-30518"
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            ' Text is passed as a literal rather than through ft. A String with no kind is stored
            ' as RegistryValueKind.String, so it has the same kind as the ft writes.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "Text", "@Shell32.dll,-30518")
            ' This is the only HkeyRoot write here that states DWord explicitly; the Integer would
            ' be stored as a DWORD either way.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "HkeyRoot", &H80000002, Microsoft.Win32.RegistryValueKind.DWord)
            ' With the machine root, RegPath names System\CurrentControlSet\Control\LSA and
            ' ValueName names ForceGuest. This check box therefore acts on a machine-wide value,
            ' with DefaultValue 1 matching its checked state.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "RegPath", "System\CurrentControlSet\Control\LSA", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "ValueName", "ForceGuest", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "HelpID", "Shell.hlp#51154", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SimpleSharing", "DefaultValue", 1)

            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden
            ft = "@Shell32.dll ,-30508"
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            ' SuperHidden is the only entry with WarningIfNotDefault, another indirect string.
            ' Like ClassicViewState it is inverted: checked stores 0 and unchecked 1 in
            ' ShowSuperHidden.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "WarningIfNotDefault", "@Shell32.dll,-28964", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "ValueName", "ShowSuperHidden", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "CheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "UncheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "HelpID", "Shell.hlp#51103", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden", "DefaultValue", 0)
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden\Policy
            ft = "@Shell32.dll ,-30510"
            ' ft is reassigned just before this line but is not read until the WebViewBarricade
            ' Text write below. The empty name here sets the Policy key's default value to an
            ' empty string and creates the key.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden\Policy", "", "")
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden\Policy\DontShowSuperHidden
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\SuperHidden\Policy\DontShowSuperHidden", "@", "")
            'SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "type", "Checkbox", Microsoft.Win32.RegistryValueKind.String)
            ' WebViewBarricade has no ft assignment of its own, so the Text stored here is the
            ' string assigned just before the SuperHidden Policy key.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "Text", ft, Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "HkeyRoot", &H80000001)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "ValueName", "WebViewBarricade", Microsoft.Win32.RegistryValueKind.String)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "CheckedValue", 1)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "UncheckedValue", 0)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "HelpID", "Shell.hlp#51148", Microsoft.Win32.RegistryValueKind.String)
            ' This is the last entry written for every version; the rest of the section runs only
            ' when osversion() returns 6.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Folder\WebViewBarricade", "DefaultValue", 0)

            'Vista
            If osversion() = 6 Then
                ' The 6 branch opens AlwaysShowMenus under HKEY_LOCAL_MACHINE for writing and
                ' continues only when the key already exists. The handle serves only as an
                ' existence test, and the writes go through Registry.SetValue. Opening for write
                ' needs access to that key, and OpenSubKey returns Nothing when the key is absent,
                ' in which case none of the entries below are written.
                Dim skey2 As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", True)
                If skey2 IsNot Nothing Then
                    'AlwaysShowMenus
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "type", "Checkbox")
                    ' Entries in this branch give no value kinds, so strings are stored as REG_SZ
                    ' and Integers as DWORD. The lowercase "explorer" in these paths names the
                    ' same key as "Explorer" above.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "Text", "@Shell32.dll,-30557")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "ValueName", "AlwaysShowMenus")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "CheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "UncheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AlwaysShowMenus", "DefaultValue", 0)
                    'AutoCheckSelect
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "type", "Checkbox")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "Text", "@Shell32.dll,-30522")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "ValueName", "AutoCheckSelect")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "CheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "UncheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\AutoCheckSelect", "DefaultValue", 0)
                    'ClassicViewState
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "type", "Checkbox")
                    ' ClassicViewState is rewritten here with a different Text and an inverted 0/1
                    ' mapping, replacing the values stored for it earlier in the section.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "Text", "@Shell32.dll,-30506")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "ValueName", "ClassicViewState")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "CheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "UncheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "HelpID", "Shell.hlp#51076")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ClassicViewState", "DefaultValue", 0)
                    'HideFileExt
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "type", "Checkbox")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "Text", "@Shell32.dll,-30503")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "ValueName", "HideFileExt")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "CheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "UncheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "HelpID", "Shell.hlp#51101")
                    ' HideFileExt's DefaultValue becomes 1 in this branch, replacing the 0 written
                    ' earlier; its Text is the same ID the earlier entry used.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\HideFileExt", "DefaultValue", 1)
                    'SharingWizardOn
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "type", "Checkbox")
                    ' SharingWizardOn is a plain checkbox entry with DefaultValue 1, written only
                    ' in this branch.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "Text", "@Shell32.dll,-30551")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "ValueName", "SharingWizardOn")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "CheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "UncheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\SharingWizardOn", "DefaultValue", 1)
                    'ShowDriveLetters
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "type", "Checkbox")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "Text", "@Shell32.dll,-30556")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "HkeyRoot", &H80000001)
                    ' ShowDriveLetters has its RegPath one level higher, Explorer rather than
                    ' Explorer\Advanced, and writes ShowDriveLettersFirst there.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "ValueName", "ShowDriveLettersFirst")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "CheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "UncheckedValue", 2)
                    ' ShowDriveLetters is the only entry given a Mask, 2. Its CheckedValue 0 and
                    ' UncheckedValue 2 differ in exactly that bit (binary 10).
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "Mask", 2)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowDriveLetters", "DefaultValue", 0)
                    'ShowPreviewHandlers
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "type", "Checkbox")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "Text", "@Shell32.dll,-30555")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "ValueName", "ShowPreviewHandlers")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "CheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "UncheckedValue", 0)
                    ' ShowPreviewHandlers and ShowTypeOverlay both use the direct 1/0 mapping with
                    ' DefaultValue 1.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowPreviewHandlers", "DefaultValue", 1)
                    'ShowTypeOverlay
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "type", "Checkbox")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "Text", "@Shell32.dll,-305")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "ValueName", "ShowTypeOverlay")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "CheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "UncheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\ShowTypeOverlay", "DefaultValue", 1)
                    'TypeAhead
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead", "Text", "@Shell32.dll,-30559")
                    ' TypeAhead is a Group with its own expandable Bitmap and two Radio children
                    ' that share the TypeAhead value. USELISTVIEW stores 0 and USEWORDWHEEL stores
                    ' 1, and both give DefaultValue 0, which matches USELISTVIEW.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead", "Type", "Group")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead", "Bitmap", "%SystemRoot%\System32\Shell32.dll,4", Microsoft.Win32.RegistryValueKind.ExpandString)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead", "UncheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead", "HelpID", "Shell.hlp#51148")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead", "DefaultValue", 0)
                    'TypeAhead\USELISTVIEW
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USELISTVIEW", "type", "Radio")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USELISTVIEW", "Text", "@Shell32.dll,-30561")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USELISTVIEW", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USELISTVIEW", "ValueName", "TypeAhead")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USELISTVIEW", "CheckedValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USELISTVIEW", "DefaultValue", 0)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USELISTVIEW", "HkeyRoot", &H80000001)
                    'TypeAhead\USEWORDWHEEL
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USEWORDWHEEL", "type", "Radio")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USEWORDWHEEL", "Text", "@Shell32.dll,-30560")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USEWORDWHEEL", "HkeyRoot", &H80000001)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USEWORDWHEEL", "RegPath", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USEWORDWHEEL", "ValueName", "TypeAhead")
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USEWORDWHEEL", "CheckedValue", 1)
                    Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\explorer\Advanced\Folder\TypeAhead\USEWORDWHEEL", "DefaultValue", 0)
                    ' Close sits inside the If, so it runs only when the existence test found the
                    ' key.
                    skey2.Close()
                End If

            End If
        End If
#End Region

#Region " Enable System Restore "
        ' System Restore is handled in two steps: DisableSR is written as 0, then the policy key
        ' SOFTWARE\Policies\Microsoft\Windows NT\SystemRestore is removed if present.
        If chksrc.Checked = True Then
            boolchk = True
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\SystemRestore", "DisableSR", 0, Microsoft.Win32.RegistryValueKind.DWord)
            ' Both parent keys are opened for writing. OpenSubKey returns Nothing for a key that
            ' does not exist rather than creating it.
            Dim SoftwarePoliciesMicrosoft As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft", True)

            Dim SoftwarePoliciesMicrosoftWindowsNT As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\Windows NT", True)
            ' The Windows NT key is probed through its parent handle, and SystemRestore through
            ' the Windows NT handle. The delete runs only when both probes return a key.
            If SoftwarePoliciesMicrosoft.OpenSubKey("Windows NT") IsNot Nothing Then
                If SoftwarePoliciesMicrosoftWindowsNT.OpenSubKey("SystemRestore") IsNot Nothing Then
                    ' DeleteSubKey removes SystemRestore together with its values. It throws
                    ' InvalidOperationException if that key has child subkeys, and the True
                    ' argument makes a missing key throw as well.
                    SoftwarePoliciesMicrosoftWindowsNT.DeleteSubKey("SystemRestore", True)
                    SoftwarePoliciesMicrosoftWindowsNT.Close()
                End If
                ' The parent handle is closed only inside this If; the Windows NT handle is closed
                ' only after a deletion.
                SoftwarePoliciesMicrosoft.Close()
            End If
        End If
#End Region

#Region " Enable Control Panel "
        ' Control Panel is cleared in both hives as an explicit DWORD. The machine-hive write
        ' needs rights to HKEY_LOCAL_MACHINE.
        If cpanel.Checked = True Then
            boolchk = True
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoControlPanel", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoControlPanel", 0, Microsoft.Win32.RegistryValueKind.DWord)
        End If
#End Region

#Region " Enable Context Menu "
        ' NoViewContextMenu is cleared in the machine hive first and then for the current user,
        ' both as DWORDs.
        If context.Checked = True Then
            boolchk = True
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\policies\Explorer", "NoViewContextMenu", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoViewContextMenu", 0, Microsoft.Win32.RegistryValueKind.DWord)
        End If
#End Region

#Region "Enable Task Scheduler "
        ' Seven policy values under the Task Scheduler5.0 key are set to 0 as DWORDs, and the key
        ' is created if absent. This section has no version test.
        If taskscr.Checked = True Then
            boolchk = True
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0", "Allow Browse", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0", "Disable Advanced", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0", "DragAndDrop", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0", "Execution", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0", "Property Pages", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0", "Task Creation", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Task Scheduler5.0", "Task Deletion", 0, Microsoft.Win32.RegistryValueKind.DWord)
        End If
#End Region

#Region "Enable Search "
        If search.Checked = True Then
            boolchk = True
            'Win XP
            If osversion() = 5 Then
                ' For 5 only NoFind is cleared. Every search write in this section goes to the
                ' prokeys() path, none directly to HKEY_CURRENT_USER.
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoFind", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
            ' For 6 four Start menu and shell search values are cleared under
            ' CurrentVersion\Policies\Explorer.
            If osversion() = 6 Then
                'Win Vista
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchFilesInStartMenu", 0, Microsoft.Win32.RegistryValueKind.DWord)
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchProgramsInStartMenu", 0, Microsoft.Win32.RegistryValueKind.DWord)
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoShellSearchButton", 0, Microsoft.Win32.RegistryValueKind.DWord)
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchComputerLinkInStartMenu", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
            'Win7
            If osversion() = 7 Then
                ' For 7 the first write goes under Software\Policies\Microsoft\Windows\Explorer, a
                ' different branch from the CurrentVersion\Policies\Explorer key the other three
                ' use. NoSearchComputerLinkInStartMenu, cleared for 6, is not written for 7.
                Registry.SetValue(skey & "\Software\Policies\Microsoft\Windows\Explorer", "DisableSearchBoxSuggestions", 0, Microsoft.Win32.RegistryValueKind.DWord)
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoShellSearchButton", 0, Microsoft.Win32.RegistryValueKind.DWord)
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchFilesInStartMenu", 0, Microsoft.Win32.RegistryValueKind.DWord)
                Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchProgramsInStartMenu", 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End If
#End Region

#Region "Enable My Computer Option"
        If mycomp.Checked = True Then
            boolchk = True
            ' NoPropertiesMyComputer is cleared through the prokeys() path outside the Try, so a
            ' failure here leaves the handler. The NonEnum cleanup below is inside the Try.
            Registry.SetValue(skey & "\Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoPropertiesMyComputer", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Dim skey2 As RegistryKey
            Dim mstr() As String
            Dim mstring As String
            ' Any exception raised inside this Try is discarded by the empty Catch, and the
            ' handler goes on to the Msconfig section.
            Try
                ' The NonEnum key is opened for writing under HKEY_USERS, with s21key as its first
                ' path segment. If the key is missing, OpenSubKey gives Nothing and this section
                ' does nothing more.
                skey2 = Registry.Users.OpenSubKey(s21key & "\Software\Microsoft\Windows\CurrentVersion\Policies\NonEnum", True)
                If skey2 IsNot Nothing Then
                    ' GetValueNames returns an array filled at this point, so deleting a value
                    ' inside the loop does not disturb the iteration.
                    mstr = skey2.GetValueNames()
                    For Each mstring In mstr
                        ' The name is lower-cased for the comparison, and registry value names
                        ' match without regard to case, so DeleteValue with the upper-case form
                        ' removes the value however its name is stored. Only one value can carry a
                        ' given name, so at most one deletion happens.
                        If mstring.ToLower() = "{20d04fe0-3aea-1069-a2d8-08002b30309d}" Then
                            skey2.DeleteValue("{20D04FE0-3AEA-1069-A2D8-08002B30309D}")
                        End If
                    Next
                    ' Close runs only when the key was opened and the loop finished without
                    ' throwing.
                    skey2.Close()
                End If
            Catch ex As Exception
            End Try
        End If
#End Region

#Region "Enable Msconfig "
        If Msconfig.Checked = True Then
            boolchk = True
            ' The App Paths entry is written only when osversion() returns 5. For other values the
            ' checked box still sets boolchk, so the restart prompt appears with nothing written
            ' here.
            If osversion() = 5 Then
                ' The unnamed default value of an App Paths entry gives the full path used when
                ' MSCONFIG.EXE is started by name, for example from Run.
                Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\MSCONFIG.EXE", "", "C:\WINDOWS\PCHealth\HelpCtr\Binaries\MSConfig.exe", Microsoft.Win32.RegistryValueKind.String)
            End If
        End If
#End Region

#Region " Restart Computer & Find Check Boxes Checked "
        ' boolchk is True when at least one box was checked, whether or not its section wrote
        ' anything. Otherwise the warning below is shown and no registry value has been changed.
        If boolchk = True Then
            Dim rs As Integer
            ' MsgBox returns a MsgBoxResult, stored here in an Integer, and vbCr splits the prompt
            ' into two lines. With YesNo the only answers are Yes and No, so anything but No leads
            ' to the restart.
            rs = MsgBox("Restart Required For Settings To Take Affect" & vbCr & "Yes To Restart Now - No To Restart Later", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            ' Exit Sub leaves every value written above in the registry and only skips the
            ' restart.
            If rs = MsgBoxResult.No Then
                Exit Sub
            Else
                ' Shutdown.exe gets /r to restart, /f to close running programs without asking,
                ' and /t 0 for no delay. End then stops this program at once.
                Process.Start("Shutdown.exe", "/r /f /t 0")
                End
            End If
        Else
            ' Reached only when no check box was checked, so nothing has been written and the user
            ' can choose options and click again.
            MsgBox("No Options selected " & vbCr & "Please select a option and try again", MsgBoxStyle.Exclamation)
        End If
#End Region

    End Sub

#End Region

End Class

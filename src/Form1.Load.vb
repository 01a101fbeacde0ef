Imports Microsoft.Win32

Partial Public Class Form1

    Dim s21key$

    'start reg fix
    Private Function osversion()
        Dim verstr = Registry.GetValue( _
            "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion", _
            "CurrentVersion", True)
        ' A missing value comes back as the default True, which compares as -1 and so falls
        ' through to 5. Order matters: 6.1 maps to 7 before the < 6 test, and 7 is not below 6.
        If verstr = 6.1 Then verstr = 7
        If verstr = 6.0 Then verstr = 6
        If verstr < 6 Then verstr = 5
        Return verstr
    End Function
    Private Function prokeys()
        Dim fixkeys$ = ""
        Try
            ' Integer conversion rounds the result, so a value such as 6.3 becomes 6 and takes the
            ' second branch.
            Dim oswin As Integer = osversion()
            Select Case oswin

                ' This branch covers 5, 7 and any other value except 6.
                Case Is <> 6

                    'Opens HKEY_CURRENT_USER\Software\Microsoft\Protected Storage System Provider and gets subkey names =UID
                    Dim key As RegistryKey
                    key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Protected Storage System Provider", True)
                    Dim Keys As String() = key.GetSubKeyNames()
                    ' Only the first subkey name is used; with none, indexing throws and the catch
                    ' below applies.
                    fixkeys = "HKEY_USERS" & "\" & Keys(0) 'gets UID value from key and builds fixkeys string
                    s21key = Keys(0)

                Case Is = 6
                    Dim key As RegistryKey
                    key = Registry.Users.OpenSubKey("\", False)
                    Dim Keys As String() = key.GetSubKeyNames()
                    ' Takes the fourth subkey under HKEY_USERS by position, so it depends on
                    ' enumeration order and needs at least four entries.
                    fixkeys = "HKEY_USERS" & "\" & Keys(3) 'gets UID value from key and builds fixkeys string
                    s21key = Keys(3)
            End Select

        Catch ex As Exception
            ' Any failure, such as a missing key or too few subkeys, ends here, so the caller gets
            ' an empty string and s21key keeps its previous value.
            MsgBox("Critical Error creating registry keys", MsgBoxStyle.Critical)
        End Try

        Return fixkeys
    End Function
    'end reg keys fix

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ProductName As String
        Dim WinType As String
        ProductName = Registry.GetValue( _
            "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion", _
            "ProductName", True)

        If IsAdmin() = False Then

            'Check uac and that we are not in recursion
            Dim hasran = Environ("temp")
            ' The hidden marker file stops an endless relaunch loop. The first non-admin run
            ' creates it and relaunches elevated. If it already exists, the elevated attempt
            ' failed, so it is deleted and the next run tries again.
            hasran = hasran & "\" & "hasrun.txt"
            Dim finach As New System.IO.FileInfo(hasran)
            If System.Environment.OSVersion.Version.Major = 6 Then
                If finach.Exists = False Then
                    MsgBox("Sorry... Re-enable need to run as administrator" & vbCr & _
                           "Press ok to Restart in Administrator mode", MsgBoxStyle.Information, "Re-Enable")
                    Dim vfinach As System.IO.FileStream = finach.Create()
                    finach.Attributes = IO.FileAttributes.Hidden
                    vfinach.Close()

                    Dim myprocess As [Process] = Nothing
                    Dim startInfo As New ProcessStartInfo()
                    ' This must match the executable's file name, or the relaunch fails.
                    startInfo.FileName = "Re-Enable v2.exe"
                    If Environment.OSVersion.Version.Major >= 6 Then
                        startInfo.Verb = "runas"
                    End If
                    startInfo.Arguments = ""
                    startInfo.WindowStyle = ProcessWindowStyle.Normal
                    ' The runas verb only takes effect through the shell, so this must stay True.
                    startInfo.UseShellExecute = True
                    Try
                        myprocess = [Process].Start(startInfo)

                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        If myprocess IsNot Nothing Then
                            myprocess.Dispose()
                        End If
                    End Try
                    End
                ElseIf finach.Exists = True Then
                    MsgBox("A attempt was made to run as administrator and failed" & vbCr & _
                           "Run Re-enable from a administrator account" & vbCr & _
                           "Or turn on Uac", MsgBoxStyle.Information, "Re-Enable")
                    finach.Delete()

                End If
            End If
        End If

        'disables form choices that do not apply to the running Windows version
        If osversion() > 5 Then
            WindowsXPToolStripMenuItem.Enabled = False
        End If
        ' Version 5 hides the Vista/Seven menu, and anything above 5 hides the XP menu.
        If osversion() = 5 Then
            WindowsVistaSevenToolStripMenuItem.Enabled = False
        End If

        'enables or disables menu settings based on user permissions 
        If IsAdmin() = True Then
            WinType = "Administrator"
        Else
            chreg.Enabled = False
            chrun.Enabled = False
            ckcmd.Enabled = False
            foldchk.Enabled = False
            mycomp.Enabled = False
            taskscr.Enabled = False
            cpanel.Enabled = False
            search.Enabled = False
            Msconfig.Enabled = False
            context.Enabled = False
            chtask.Enabled = False
            chksrc.Enabled = False
            ToolsToolStripMenuItem.Enabled = False
            Button1.Enabled = False
            WinType = "Limited User"
        End If

        'labels for the gui
        Label2.Text = "Operating System " & ProductName
        If IsAdmin() = True Then
            Label1.Text = "Mode: " & WinType
        Else
            Label1.Text = "Mode: " & WinType
        End If

        ' Called for its side effect of setting s21key.
        prokeys()
    End Sub

End Class

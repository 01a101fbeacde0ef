' Finds files whose names contain autorun.inf on every ready drive and lists each one with its
' shell icon. From the list, checked entries can be deleted, or one entry can be opened in
' Notepad. startscan clears the lists and walks each drive with the recursive scandrive. scandrive
' adds each hit to ImageList1 and ListView1 in step and advances the Scan window's bar by file
' size. Scan.abort is tested after each subdirectory and after each drive, and a true value stops
' the walk. Button4 clears the flag and rescans.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class Form2

    ''' <summary>
    ''' This progress window is shared by every scan. Its ProgressBar1, Label2 and abort members are
    ''' read and written from this form.
    ''' </summary>
    Private Scan As New ScanDelAutorun
    ''' <summary>
    ''' This is the next ImageList index and the hit count. Every hit adds one icon and one item, so
    ''' they stay aligned. A rescan clears both lists and starts it again at 0.
    ''' </summary>
    Private nIndex As Integer = 0




    Private Sub Form2_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Scan.Close()
    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Refresh()
        startscan()
    End Sub


    Private Sub scandrive(ByVal Root As String)
        Scan.Activate()

        Dim res As IntPtr, item As New ListViewItem("", 0)
        Dim fi As New FileInfoClass.SHFILEINFO
        Me.Refresh()
        Try
            ' The empty Catch swallows any exception, such as access denied on a folder. That
            ' folder's remaining entries are skipped, and the walk goes on with the parent's next
            ' entry.
            Dim di() As String = Directory.GetDirectories(Root)
            Dim files() As String = Directory.GetFiles(Root)

            For Each filepath As String In di
                ' Keeps both forms responsive between subdirectories, so Scan.abort can change
                ' while the walk is still running.
                System.Windows.Forms.Application.DoEvents()
                scandrive(filepath)
                If Scan.abort Then Exit Sub
            Next
            For Each filepath As String In files

                Dim myFileSize As Double = FileLen(filepath)
                Dim filename As String = Path.GetFileName((filepath.ToLower))
                Dim found As Boolean = False
                ' The match uses Contains rather than equality, so a name like x-autorun.inf also
                ' counts. Case is ignored because the name was lower-cased above.
                found = filename.Contains("autorun.inf")

                If found = True Then
                    Dim bFilename As String = Path.GetFileName(filepath)
                    ' The string fields are pre-filled to their marshalled sizes of 260 and 80
                    ' characters before the call fills the structure.
                    fi.szDisplayName = New String(Chr(0), 260)
                    fi.szTypeName = New String(Chr(0), 80)

                    res = FileInfoClass.SHGetFileInfo(filepath, 0, fi, Marshal.SizeOf(fi), FileInfoClass.SHGFI_ICON Or FileInfoClass.SHGFI_SMALLICON)
                    ' The icon is added before the item, so image index nIndex points at this
                    ' file's icon.
                    ImageList1.Images.Add(Icon.FromHandle(fi.hIcon))

                    ' Column 0 holds the file name in its original case. Column 1 holds the full
                    ' path that Button3 and Button5 read back.
                    ListView1.Items.Add(New ListViewItem(New String() {bFilename, filepath}, nIndex))

                    nIndex += 1

                End If
                ' Progress is counted in KB. A 2,048-byte file adds 2, up to the bar's maximum.
                Scan.ProgressBar1.Value = CInt(Math.Min(Scan.ProgressBar1.Maximum, Scan.ProgressBar1.Value + myFileSize / 1024))


            Next
        Catch CatchExcep As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For i As Integer = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = True
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For i As Integer = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = False
        Next
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Result As Integer
        Result = MsgBox("Delete Selected?", MsgBoxStyle.Information + MsgBoxStyle.YesNo)
        If Result = vbNo Then Exit Sub
        Dim i As Integer = 0

        For Each lvi As ListViewItem In ListView1.CheckedItems
            Dim spath As String = lvi.SubItems(1).Text
            Dim fi As New FileInfo(spath)
            Try
                ' Setting the attributes clears read-only, hidden and system. Otherwise Delete
                ' would fail on a read-only file.
                File.SetAttributes(spath, FileAttribute.Archive Or FileAttribute.Normal)
                fi.Delete()
                lvi.Remove()
                ' Only successful deletions are counted. A file that fails to delete stays in the
                ' list and stays checked.
                i += 1
            Catch ex As Exception
                MsgBox("error deleting file " & lvi.SubItems(0).Text, MsgBoxStyle.Critical)
            End Try
        Next
        If i > 0 Then
            MsgBox(Str(i) & " File(s) deleted successfully", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The flag is reset so that a rescan is not stopped at its first check by an earlier
        ' abort.
        Scan.abort = False
        startscan()
    End Sub
    ''' <summary>
    ''' Scans drives one after another. The bar maximum is the drive's used space in KB, so 10 GiB
    ''' used gives 10,485,760. Above about 2 TiB it stays at 2,147,483,646 KB, one below the
    ''' largest Integer, so the counter of the fill loop can step past it.
    ''' </summary>
    Public Sub startscan()
        Button4.Enabled = False
        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        ' Restarting at 0 matches the cleared ImageList, so the image indexes of new items line
        ' up.
        nIndex = 0
        Me.Show()
        Scan.Show()
        Me.Refresh()
        Dim size, Total As Double
        Dim rFullPath As String = ""
        Dim UsedSpace As Double = 0
        Total = 0

        For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives
            If drive.IsReady Then
                rFullPath = drive.RootDirectory.ToString
                ' This is used space in bytes. Dividing by 1024 gives the KB scale that scandrive
                ' adds to.
                UsedSpace = drive.TotalSize - drive.TotalFreeSpace
                size = UsedSpace / 1024
                With Scan.ProgressBar1
                    .Value = 0

                    .Maximum = CInt(Math.Min(size, Integer.MaxValue - 1))
                    Scan.Label2.Text = "Scanning Drive " & drive.Name.ToString
                    scandrive(rFullPath)
                    ' An abort exits before the bar fill, and no later drive is scanned.
                    If Scan.abort Then Exit For
                    ' Fills the rest of the bar, since the file sizes summed by scandrive can stop
                    ' short of used space. With a maximum of 10,485,760 and 10,000,000 reached,
                    ' this makes 485,761 assignments.
                    For k As Integer = .Value To .Maximum
                        Scan.ProgressBar1.Value = k
                        Scan.ProgressBar1.Update()
                    Next
                End With

            End If
        Next
        Scan.Visible = False
        If Scan.abort = False Then
            ' nIndex equals the number of hits across all drives.
            If nIndex > 0 Then
                Me.Refresh()
                MsgBox("Scan Complete " & Str(nIndex) & " Files Found", MsgBoxStyle.Information)
                Button4.Enabled = True
            Else
                MsgBox("Scan Complete no files found", MsgBoxStyle.Information)
                Button4.Enabled = True
            End If
        Else
            MsgBox("Scan Aborted", MsgBoxStyle.Information)
            Button4.Enabled = True

        End If
        Button4.Enabled = True
    End Sub


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim tmpStore As String
        Dim gx As Integer = 0

        gx = ListView1.CheckedIndices.Count
        ' Only one path can be handed to Notepad, so more than one checked item is refused.
        If gx > 1 Then
            MsgBox("Please Only Select 1 Item", MsgBoxStyle.Exclamation)
            Exit Sub
        ElseIf ListView1.Items.Count > 0 Then
            ' With nothing checked, the first item in list order is opened; an empty list opens
            ' nothing.
            tmpStore = ListView1.Items(If(gx = 1, ListView1.CheckedIndices(0), 0)).SubItems(1).Text
            ' Opens the column-1 path of the chosen item in Notepad.
            Process.Start("notepad.exe", tmpStore)
        End If

    End Sub
End Class

''' <summary>
''' Holds the shell32 SHGetFileInfo declaration that scandrive uses to fetch each hit's small icon.
''' </summary>
Public Class FileInfoClass
    Public Structure SHFILEINFO
        Dim hIcon As IntPtr
        Dim iIcon As Integer
        Dim dwAttributes As Integer
        ''' <summary>
        ''' ByValTStr with SizeConst lays these strings out inline as fixed buffers of 260 and 80
        ''' characters, matching the native structure.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=260)> Dim szDisplayName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Dim szTypeName As String
    End Structure
    ''' <summary>
    ''' Combined with Or, these two flags request a small icon handle in hIcon.
    ''' </summary>
    Public Const SHGFI_ICON As Integer = &H100
    Public Const SHGFI_SMALLICON As Integer = &H1

    ''' <summary>
    ''' With CharSet.Auto, the same character set is used for the entry point and for the
    ''' structure's TStr fields.
    ''' </summary>
    <DllImport("shell32.dll", CharSet:=CharSet.Auto, setlasterror:=True)> Public Shared Function _
        SHGetFileInfo(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef pszPath As String, _
                      ByVal dwFileAttributes As Integer, _
                      ByRef psfi As SHFILEINFO, _
                      ByVal cbFileInfo As Integer, _
                      ByVal uFlags As Integer) As IntPtr
    End Function
End Class

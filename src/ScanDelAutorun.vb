''' <summary>
''' The progress window that Form2 shows while it scans the drives for autorun.inf files.
''' </summary>
Public Class ScanDelAutorun

    ''' <summary>
    ''' Set by the Abort button. Form2 checks it between folders and stops the scan.
    ''' </summary>
    Public abort As Boolean = False

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        abort = True
    End Sub
End Class

Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Microsoft.Win32
Imports Re_Enable_v2.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's body as the program's UI thread and answers the modal boxes that it opens: a
''' Windows Forms timer fires inside each box's message loop, records its text and answers it.
''' </summary>
Friend Class Ui
    Public Const Sid As String = "s-1-5-21-1004336348-1177238915-682003330-1000"
    Public Shared ReadOnly RunDir As String = Environment.GetEnvironmentVariable("RUN_DIR")

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private ReadOnly onTick As New List(Of Action)
    Private WithEvents timer As New System.Windows.Forms.Timer With {.Interval = 50}

    ''' <summary>
    ''' Runs body on a thread of its own, which so gets default forms of its own, and closes the
    ''' forms it left open.
    ''' </summary>
    Public Shared Sub Run(body As Action(Of Ui))
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Dim ui As New Ui()
                Try
                    ' Made as at the program's start, it puts the Windows user on this thread.
                    Dim application = MyProject.Application
                    ui.timer.Start()
                    body(ui)
                Catch ex As Exception
                    failure = ex
                Finally
                    ui.timer.Stop()
                    For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        form.Close()
                    Next
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(120000) Then Throw New TimeoutException("the UI thread did not end")
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>The answers, in order, to the next boxes; a box with none left gets OK.</summary>
    Public Sub Answer(ParamArray results As DialogResult())
        For Each result In results
            answers.Enqueue(result)
        Next
    End Sub

    ''' <summary>Runs action at every tick, inside whatever message loop is running.</summary>
    Public Sub Whenever(action As Action)
        onTick.Add(action)
    End Sub

    ''' <summary>
    ''' Once the dialog is open, picks file in it as a user would, or cancels it when file is
    ''' Nothing.
    ''' </summary>
    Public Sub ChooseFile(dialog As FileDialog, file As String)
        Dim part = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
        Dim done As Boolean = False
        Whenever(Sub()
                     Dim open = CType(part("openSaveButton"), Button)
                     If done OrElse Not open.Visible Then Exit Sub
                     done = True
                     If file Is Nothing Then
                         CType(part("cancelButton"), Button).PerformClick()
                     Else
                         CType(part("fileNameComboBox"), ComboBox).Text = file
                         open.PerformClick()
                     End If
                 End Sub)
    End Sub

    ''' <summary>The main window, shown, which runs Form1_Load.</summary>
    Public Function Main() As Re_Enable_v2.Form1
        MyProject.Forms.Form1.Show()
        Return MyProject.Forms.Form1
    End Function

    ''' <summary>
    ''' Clicks an option as Windows does. Mono's RadioButton flips itself on a click even with
    ''' AutoCheck off, so here only the Click handlers are raised.
    ''' </summary>
    Public Shared Sub ClickOption(radio As RadioButton)
        Dim key = GetType(Control).GetField("ClickEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim events = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(radio), System.ComponentModel.EventHandlerList)
        CType(events(key), EventHandler).Invoke(radio, EventArgs.Empty)
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each action In onTick.ToList()
            action()
        Next
        If Application.OpenForms.Count = 0 Then Exit Sub
        Dim box As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If text Is Nothing Then Exit Sub
        Messages.Add(CStr(text.GetValue(box)))
        box.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
    End Sub

    ''' <summary>The lines that the stand-ins of stubs/bin have logged since the log was cleared.</summary>
    Public Shared Function Started(Optional waitFor As Integer = 1) As String()
        Dim log As String = Path.Combine(RunDir, "programs.log")
        For i = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllLines(log).Length >= waitFor Then Exit For
            Thread.Sleep(50)
        Next
        Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
    End Function

    Public Shared Sub ClearStarted()
        File.Delete(Path.Combine(RunDir, "programs.log"))
    End Sub

    ''' <summary>Runs body with CurrentVersion set to version, as on another Windows.</summary>
    Public Shared Sub WithVersion(version As String, body As Action)
        Const key As String = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion"
        Dim was = Registry.GetValue(key, "CurrentVersion", Nothing)
        Registry.SetValue(key, "CurrentVersion", version)
        Try
            body()
        Finally
            Registry.SetValue(key, "CurrentVersion", was)
        End Try
    End Sub
End Class

''' <summary>Reads and arranges the stand-in registry, by full paths as Registry.SetValue takes them.</summary>
Friend Module Reg
    Public Const User As String = "HKEY_USERS\" & Ui.Sid & "\Software\Microsoft\Windows\CurrentVersion\"
    Public Const Hkcu As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\"
    Public Const Hklm As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\"

    Public Function Value(key As String, name As String) As Object
        Return Registry.GetValue(key, name, Nothing)
    End Function

    Public Function Exists(key As String) As Boolean
        Return Open(key) IsNot Nothing
    End Function

    Public Sub Remove(key As String, ParamArray names As String())
        Using k = Open(key)
            If k Is Nothing Then Exit Sub
            For Each name In names
                k.DeleteValue(name, False)
            Next
        End Using
    End Sub

    Private Function Open(key As String) As RegistryKey
        Dim root = key.Substring(0, key.IndexOf("\"c))
        Dim hive = If(root = "HKEY_USERS", Registry.Users, If(root = "HKEY_CURRENT_USER", Registry.CurrentUser, Registry.LocalMachine))
        Return hive.OpenSubKey(key.Substring(root.Length + 1), True)
    End Function
End Module

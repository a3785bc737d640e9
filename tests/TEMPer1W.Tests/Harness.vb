Imports System.Runtime.CompilerServices
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets its own bus folder, record folder, languageConfig/LanguageDefine.xml (beside
''' this assembly, rewritten for each) and settings, and opens FormMain the way My.Application does. Dialogs that open meanwhile are
''' answered, never waited on.
''' </summary>
Friend Module Harness

    Public Const A As String = "F70000021B8C7E28"
    Public Const B As String = "3C0000021BA41228"
    Public Const C As String = "A50000021BD9F328"

    Public WorkDir As String
    Public ReadOnly LanguageDefine As String = Path.Combine(Application.StartupPath, "languageConfig", "LanguageDefine.xml")
    ''' <summary>The texts of the message boxes shown since NewWorld.</summary>
    Public Said As New List(Of String)

    ''' <summary>
    ''' FormMain reads languageConfig from Application.StartupPath, the folder of the process's
    ''' first argument: under dotnet test, the test host's. So each test runs again in a process of
    ''' this assembly, beside which the build puts languageConfig, as it does beside the program.
    ''' Its home is a folder of its own, so its settings and sound start afresh. True in the test
    ''' host, once that process passed.
    ''' </summary>
    Function RanApart(ByVal test As Object, <CallerMemberName> Optional ByVal name As String = "") As Boolean
        If Environment.GetEnvironmentVariable("TEMPER1W_TEST") IsNot Nothing Then Return False
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TEMPer1W.Tests.exe")
        Dim start As New ProcessStartInfo("mono", """" & exe & """ " & test.GetType().FullName & " " & name) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Dim home As String = Path.Combine(Path.GetTempPath(), "temper1w-" & Guid.NewGuid().ToString("N"))
        start.EnvironmentVariables("TEMPER1W_TEST") = "1"
        start.EnvironmentVariables("HOME") = home
        Using child As Process = Process.Start(start)
            Dim errors As Threading.Tasks.Task(Of String) = child.StandardError.ReadToEndAsync()
            Dim output As Threading.Tasks.Task(Of String) = child.StandardOutput.ReadToEndAsync()
            If Not child.WaitForExit(120000) Then child.Kill()
            child.WaitForExit()
            Assert.True(child.ExitCode = 0, name & " failed or did not end: " & output.Result & errors.Result)
        End Using
        If Directory.Exists(home) Then Directory.Delete(home, True)
        Return True
    End Function

    ''' <summary>
    ''' The entry of a test's own process: runs that test.
    ''' </summary>
    <STAThread>
    Function Main(ByVal args() As String) As Integer
        Try
            Dim testClass As Type = GetType(Harness).Assembly.GetType(args(0))
            testClass.GetMethod(args(1)).Invoke(Activator.CreateInstance(testClass), Nothing)
            Return 0
        Catch ex As TargetInvocationException
            Console.WriteLine(ex.InnerException.ToString())
            Return 1
        End Try
    End Function

    Public ReadOnly Property Settings As TEMPer1W.My.MySettings
        Get
            Return TEMPer1W.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' The test's home as the work folder and current directory (not the program's folder), with
    ''' the given sensor lines on port COM1, the default settings past the first run, and English.
    ''' </summary>
    Sub NewWorld(ParamArray sensors() As String)
        WorkDir = Environment.GetEnvironmentVariable("HOME")
        Directory.CreateDirectory(Path.Combine(WorkDir, "bus"))
        File.WriteAllText(LanguageDefine, "<Language><DefaultLanguage>English</DefaultLanguage></Language>")
        Environment.SetEnvironmentVariable("ONEWIRE_BUS", Path.Combine(WorkDir, "bus"))
        Environment.CurrentDirectory = WorkDir
        WriteBus("COM1", sensors)
        Said.Clear()
        Settings.firstRunProgramer = False
    End Sub

    Sub WriteBus(ByVal port As String, ParamArray sensors() As String)
        File.WriteAllLines(Path.Combine(WorkDir, "bus", port & ".txt"), sensors)
    End Sub

    Function ReadBus() As String()
        Return File.ReadAllLines(Path.Combine(WorkDir, "bus", "COM1.txt"))
    End Function

    ''' <summary>
    ''' Opens FormMain as My.Application does, through its default instance. The timers are slowed
    ''' so that only the test's own ticks read.
    ''' </summary>
    Function OpenMain(Optional ByVal answer As Func(Of Form, Boolean) = Nothing) As FormMain
        Dim form As FormMain = TEMPer1W.My.MyProject.Forms.FormMain
        Answering(Sub() form.Show(), answer)
        form.TimerReadTemperatrue.Interval = 3600000
        form.timSaveFileAndAlarm.Interval = 3600000
        Return form
    End Function

    ''' <summary>
    ''' Runs the action. A message box that opens meanwhile is closed and its text kept in Said;
    ''' another dialog goes to answer, and is closed when answer does not take it.
    ''' </summary>
    Sub Answering(ByVal action As Action, Optional ByVal answer As Func(Of Form, Boolean) = Nothing)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If TypeOf dialog Is FormMain OrElse Not dialog.Visible Then Continue For
                                           Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           If text IsNot Nothing Then
                                               Said.Add(CStr(text.GetValue(dialog)))
                                               dialog.Close()
                                           ElseIf answer Is Nothing OrElse Not answer(dialog) Then
                                               dialog.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    ''' <summary>Raises a handler of the form as its control or timer would.</summary>
    Sub Raise(ByVal form As FormMain, ByVal handler As String, Optional ByVal times As Integer = 1)
        Dim method As MethodInfo = GetType(FormMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        For i As Integer = 1 To times
            method.Invoke(form, New Object() {form, EventArgs.Empty})
        Next
    End Sub

    ''' <summary>Ticks of the read timer: each reads the next sensor.</summary>
    Sub ReadTicks(ByVal form As FormMain, Optional ByVal times As Integer = 1)
        Raise(form, "TimerReadTemperatrue_Tick", times)
    End Sub

    ''' <summary>Ticks of the record, alarm and mail timer.</summary>
    Sub SaveTicks(ByVal form As FormMain, Optional ByVal times As Integer = 1)
        Raise(form, "timSaveFile_Tick", times)
    End Sub

    Function Row(ByVal form As FormMain, ByVal index As Integer) As String()
        Return form.lvwMain.Items(index).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    Function Addresses(ByVal form As FormMain) As String()
        Return form.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

End Module

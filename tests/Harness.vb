Imports System.Reflection

''' <summary>
''' Test runner: runs every Public Sub of the test modules on one STA thread with a message loop,
''' answers the program's message boxes and dialogs as each test says and prints "N passed, N failed".
''' </summary>
Module Harness

    ''' <summary>Texts of the message boxes the program showed, in order.</summary>
    Public Shown As New List(Of String)
    ''' <summary>The answer to a message box with this text; OK unless a test says otherwise.</summary>
    Public Answer As Func(Of String, DialogResult)

    ''' <summary>The button a test presses in the program's own question dialogs (Form_Entscheidung...).</summary>
    Public Decide As Func(Of Form, String)
    ''' <summary>The file a file dialog is given; Nothing cancels it.</summary>
    Public FileAnswer As String

    ''' <summary>What a test does between two steps of the program (a user's click during a run).</summary>
    Public OnPump As Action

    Private WithEvents Pump As Timer

    ''' <summary>Set in a child process (--child Scenario): its message boxes are printed as they come.</summary>
    Private Child As Boolean

    Function Main(args As String()) As Integer
        Dim passed, failed As Integer
        Dim t As New Threading.Thread(
            Sub()
                Pump = New Timer With {.Interval = 100}
                Pump.Start()
                If args.Length = 2 AndAlso args(0) = "--child" Then
                    ' A scenario that ends in the program's End: the parent test reads what it left.
                    Child = True : App.Data = Environment.GetEnvironmentVariable("appdata")
                    Answer = Function(text) DialogResult.Yes
                    GetType(Scenarios).GetMethod(args(1)).Invoke(Nothing, Nothing)
                    Console.WriteLine("RETURNED")
                    Return
                End If
                For Each m In GetType(Harness).Assembly.GetTypes().Where(Function(x) x.Name.EndsWith("Tests")).SelectMany(Function(x) x.GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(y) y.DeclaringType Is x))
                    If args.Length > 0 AndAlso Not (m.DeclaringType.Name & "." & m.Name).Contains(args(0)) Then Continue For
                    Shown.Clear() : Answer = Function(text) DialogResult.OK : Decide = Function(f) "btn_Ja" : FileAnswer = Nothing : OnPump = Nothing
                    Try
                        m.Invoke(Nothing, Nothing)
                        passed += 1
                        Console.WriteLine("PASS " & m.DeclaringType.Name & "." & m.Name)
                    Catch ex As Exception
                        failed += 1
                        Console.WriteLine("FAIL " & m.DeclaringType.Name & "." & m.Name & ": " & If(ex.InnerException, ex).ToString)
                    End Try
                Next
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start() : t.Join()
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Console.Out.Flush()
        ' Leave without the finalizers: Mono's WinForms throws from some of them at shutdown.
        _exit(If(failed = 0, 0, 1))
        Return 1
    End Function

    Private Sub Pump_Tick(sender As Object, e As EventArgs) Handles Pump.Tick
        If OnPump IsNot Nothing Then OnPump()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim text = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(CStr(text.GetValue(f)))
                If Child Then Console.WriteLine("SHOWN " & Shown.Last.Replace(vbCrLf, " ").Replace(vbLf, " "))
                f.DialogResult = Answer(Shown.Last)
            ElseIf f.Name.StartsWith("Form_Entscheidung") AndAlso f.Visible AndAlso f.Modal Then
                Shown.Add(f.Name & ": " & f.Controls("txt_result").Text)
                DirectCast(f.Controls.Find(Decide(f), True)(0), Button).PerformClick()
            ElseIf f.GetType.Name = "DialogForm" AndAlso f.Visible Then
                Dim owner = f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                Shown.Add("file dialog")
                If FileAnswer Is Nothing Then
                    f.DialogResult = DialogResult.Cancel
                Else
                    DirectCast(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), ComboBox).Text = FileAnswer
                    GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(owner, {Nothing, EventArgs.Empty})
                End If
            End If
        Next
    End Sub

    ''' <summary>Runs a scenario in a process of its own; gives what it printed.</summary>
    Public Function RunChild(scenario As String) As List(Of String)
        Dim start As New ProcessStartInfo("mono", """" & Assembly.GetExecutingAssembly.Location & """ --child " & scenario) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim lines As New List(Of String)
        Using p = Process.Start(start)
            ' Read until the child ends, not until its output closes: a program it starts keeps that open.
            AddHandler p.OutputDataReceived, Sub(o, e) If e.Data IsNot Nothing Then SyncLock lines : lines.Add(e.Data) : End SyncLock
            p.BeginOutputReadLine()
            If Not p.WaitForExit(120000) Then p.Kill()
            Threading.Thread.Sleep(200)
        End Using
        SyncLock lines
            Return lines.ToList
        End SyncLock
    End Function

    <Runtime.InteropServices.DllImport("libc")>
    Private Sub _exit(code As Integer)
    End Sub

    Public Sub Check(condition As Boolean, what As String)
        If Not condition Then Throw New Exception("expected: " & what & " (messages: " & String.Join(" | ", Shown) & ")")
    End Sub

    Public Sub Same(expected As Object, actual As Object, Optional what As String = "")
        If Not Equals(expected, actual) Then Throw New Exception(what & " expected <" & CStr(expected) & "> but was <" & CStr(actual) & ">")
    End Sub

    ''' <summary>Pumps messages until the condition holds or the time runs out.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 20)
        Dim until = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > until Then Throw New Exception("timed out waiting for " & what)
            Application.DoEvents() : Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

End Module

Imports System.Reflection

''' <summary>
''' Runs every public Sub of the public classes whose names end in "Tests", one at a time on the
''' main thread (the forms under test share one message loop), and ends with "N passed, N failed".
''' </summary>
Public Module TestRunner

    <STAThread()> _
    Public Sub Main(ByVal args() As String)
        Dim passed, failed As Integer
        ' Windows Forms hands an exception of an event handler (a Load, a paint) to ThreadException;
        ' it fails the test that was running.
        AddHandler Application.ThreadException, Sub(sender, e) uiFailure = e.Exception
        For Each testClass As Type In GetType(TestRunner).Assembly.GetTypes()
            If Not testClass.IsPublic OrElse Not testClass.Name.EndsWith("Tests") Then Continue For
            For Each test As MethodInfo In testClass.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                If args.Length > 0 AndAlso Not (testClass.Name & "." & test.Name).Contains(args(0)) Then Continue For
                Try
                    uiFailure = Nothing
                    test.Invoke(Activator.CreateInstance(testClass), Nothing)
                    If uiFailure IsNot Nothing Then Throw New TargetInvocationException(uiFailure)
                    passed += 1
                    Console.WriteLine("PASS " & testClass.Name & "." & test.Name)
                Catch ex As TargetInvocationException
                    failed += 1
                    Console.WriteLine("FAIL " & testClass.Name & "." & test.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        ' Exit at once: Mono's finalizers would reach the display after it has closed.
        Environment.Exit(If(failed = 0, 0, 1))
    End Sub

    Private uiFailure As Exception

    ''' <summary>Points savePath, where the program keeps its files, at a new temporary folder.</summary>
    Public Sub UseTemporarySavePath()
        savePath = Path.Combine(Path.GetTempPath(), "syspad-tests-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(savePath)
    End Sub

    Public Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception("expected: " & what)
    End Sub

    Public Sub CheckEqual(ByVal expected As Object, ByVal actual As Object)
        If Not Object.Equals(expected, actual) Then Throw New Exception(String.Format("expected <{0}> but was <{1}>", expected, actual))
    End Sub

    Private ReadOnly answers As New Queue(Of String())
    Private ReadOnly answered As New List(Of Form)
    Private WithEvents answerTimer As New Timer With {.Interval = 100}

    ''' <summary>The caption of the dialog answered last.</summary>
    Public AnsweredDialog As String

    ''' <summary>
    ''' Queues the answer to the next modal dialog (a dialog of the program, an InputBox, a
    ''' MessageBox, a file or folder dialog), given as a user gives it: the texts go into its text
    ''' boxes in order, then the button whose caption is buttonText is clicked.
    ''' </summary>
    Public Sub AnswerNextDialog(ByVal buttonText As String, ByVal ParamArray texts() As String)
        AnsweredDialog = Nothing
        answers.Enqueue(New String() {buttonText}.Concat(texts).ToArray())
        answerTimer.Start()
    End Sub

    Private Sub answerTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerTimer.Tick
        Dim dialog As Form = Nothing
        ' A dialog that closed may be shown again (a folder dialog keeps its form).
        answered.RemoveAll(Function(closed) Not closed.Visible)
        For Each open As Form In Application.OpenForms
            If open.Modal AndAlso open.Visible AndAlso Not answered.Contains(open) Then dialog = open
        Next
        If dialog Is Nothing Then Return
        answered.Add(dialog)
        AnsweredDialog = dialog.Text
        Dim answer() As String = answers.Dequeue()
        If answers.Count = 0 Then answerTimer.Stop() : answered.Clear()
        Dim textIndex As Integer = 1
        For Each c As Control In AllControls(dialog)
            If TypeOf c Is TextBox AndAlso textIndex < answer.Length Then c.Text = answer(textIndex) : textIndex += 1
        Next
        For Each c As Control In AllControls(dialog)
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = answer(0) Then DirectCast(c, Button).PerformClick() : Exit For
        Next
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
    Public Sub Raise(ByVal target As Control, ByVal onMethod As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' Waits up to five seconds for the stand-ins in stubs/ to record the call, as its line in
    ''' $SYSPAD_STUBS_LOG: the program's name, then each argument in brackets.
    ''' </summary>
    Public Sub CheckStandInCalled(ByVal line As String)
        Dim log As String = Environment.GetEnvironmentVariable("SYSPAD_STUBS_LOG")
        For i = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllLines(log).Contains(line) Then Return
            Threading.Thread.Sleep(100)
        Next
        Throw New Exception("expected the stand-in call: " & line)
    End Sub

    Private Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each c As Control In parent.Controls
            found.Add(c)
            found.AddRange(AllControls(c))
        Next
        Return found
    End Function

End Module

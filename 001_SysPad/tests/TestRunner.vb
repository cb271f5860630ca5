Imports System.Reflection

''' <summary>
''' Runs every public Sub of the public classes whose names end in "Tests", one at a time on the
''' main thread (the forms under test share one message loop), and ends with "N passed, N failed".
''' </summary>
Public Module TestRunner

    <STAThread()> _
    Public Sub Main(ByVal args() As String)
        Dim passed, failed As Integer
        For Each testClass As Type In GetType(TestRunner).Assembly.GetTypes()
            If Not testClass.IsPublic OrElse Not testClass.Name.EndsWith("Tests") Then Continue For
            For Each test As MethodInfo In testClass.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                If args.Length > 0 AndAlso Not test.Name.Contains(args(0)) Then Continue For
                Try
                    test.Invoke(Activator.CreateInstance(testClass), Nothing)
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

    Public Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception("expected: " & what)
    End Sub

    Public Sub CheckEqual(ByVal expected As Object, ByVal actual As Object)
        If Not Object.Equals(expected, actual) Then Throw New Exception("expected <" & CStr(expected) & "> but was <" & CStr(actual) & ">")
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog (an InputBox or a MessageBox) the way a user would: the text
    ''' goes into its first text box, and the button whose caption holds buttonText is clicked.
    ''' </summary>
    Public Sub AnswerNextDialog(ByVal text As String, ByVal buttonText As String)
        AnsweredDialog = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Nothing
                                   For Each open As Form In Application.OpenForms
                                       If open.Modal AndAlso open.Visible Then dialog = open
                                   Next
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   AnsweredDialog = dialog.Text
                                   For Each c As Control In AllControls(dialog)
                                       If text IsNot Nothing AndAlso TypeOf c Is TextBox Then c.Text = text : text = Nothing
                                   Next
                                   For Each c As Control In AllControls(dialog)
                                       If TypeOf c Is Button AndAlso c.Text.Replace("&", "").Contains(buttonText) Then DirectCast(c, Button).PerformClick() : Exit For
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>The caption of the dialog that AnswerNextDialog answered last.</summary>
    Public AnsweredDialog As String

    Private Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each c As Control In parent.Controls
            found.Add(c)
            found.AddRange(AllControls(c))
        Next
        Return found
    End Function

End Module

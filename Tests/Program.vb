' Console entry point that runs this assembly's NUnit tests without a separate runner. Main first
' hooks assembly resolution, so the alveNix and galreRen executables load from their build folders
' when a test type first needs them. It then loads the tests with RunOnMainThread and zero
' workers, so every test runs on this STA thread as the WinForms tests need. Listener counts and
' prints each finished test, and Main prints the totals and returns 1 if any test failed, else 0.
Imports NUnit.Framework.Api
Imports NUnit.Framework.Interfaces
Imports NUnit.Framework.Internal

''' <summary>Runs the tests of this assembly and ends with "N passed, N failed".</summary>
Public Module Program
    Private ReadOnly Report As TextWriter = Console.Out

    Private Class Listener
        Implements ITestListener
        Public Passed As Integer
        Public Failed As Integer

        Public Sub TestStarted(test As ITest) Implements ITestListener.TestStarted
        End Sub

        Public Sub TestFinished(result As ITestResult) Implements ITestListener.TestFinished
            ' Suite results, such as fixtures and the assembly itself, are skipped so that only
            ' single tests are counted.
            If result.Test.IsSuite Then Return
            If result.ResultState.Status = TestStatus.Passed Then
                Passed += 1
                Report.WriteLine("PASS " & result.Test.FullName) : Console.Out.Flush()
            Else
                ' Any status other than Passed counts here, so skipped or inconclusive tests are
                ' reported as failures.
                Failed += 1
                Report.WriteLine("FAIL " & result.Test.FullName & ": " & result.Message & vbLf & result.StackTrace) : Console.Out.Flush()
            End If
        End Sub

        Public Sub TestOutput(output As TestOutput) Implements ITestListener.TestOutput
        End Sub

        Public Sub SendMessage(message As TestMessage) Implements ITestListener.SendMessage
        End Sub
    End Class

    ''' <summary>The programs load from their own build folders, beside their PrgData.</summary>
    Private Function Resolve(sender As Object, e As ResolveEventArgs) As Reflection.Assembly
        Dim name As String = New Reflection.AssemblyName(e.Name).Name
        For Each part As String In {"001_alveNix", "002_galreRen"}
            ' Only an .exe named after the requested assembly is looked for, trying 001_alveNix
            ' before 002_galreRen; returning Nothing lets the load fail as it would without this
            ' handler.
            Dim exe As String = Path.Combine(Helpers.RepoRoot, part, "src", "bin", "Debug", "net48", name & ".exe")
            If File.Exists(exe) Then Return Reflection.Assembly.LoadFrom(exe)
        Next
        Return Nothing
    End Function

    <STAThread>
    Public Function Main(args As String()) As Integer
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf Resolve
        Dim runner As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder())
        Dim settings As New Dictionary(Of String, Object) From {{"RunOnMainThread", True}, {"NumberOfTestWorkers", 0}}
        runner.Load(GetType(Program).Assembly, settings)
        Dim listener As New Listener
        Dim filter As TestFilter = TestFilter.Empty
        runner.Run(listener, filter)
        Console.WriteLine(listener.Passed & " passed, " & listener.Failed & " failed") : Console.Out.Flush()
        Return If(listener.Failed = 0, 0, 1)
    End Function
End Module

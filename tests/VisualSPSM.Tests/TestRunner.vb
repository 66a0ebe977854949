Imports System.Threading
Imports Xunit.Runners

' Runs this assembly's tests in its own process and application domain, as the program runs:
' the application base, the config file and the executable are this runner's.
Public Module TestRunner

    Private m_intPassed As Integer
    Private m_intFailed As Integer
    Private m_intSkipped As Integer
    Private ReadOnly m_objFinished As New ManualResetEvent(False)

    <STAThread>
    Public Function Main(ByVal args() As String) As Integer
        ' The runner is not disposed: its worker may still wait on a handle that Dispose closes.
        Dim objRunner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(TestRunner).Assembly.Location)
        objRunner.OnTestPassed = Sub(info) Interlocked.Increment(m_intPassed)
        objRunner.OnTestSkipped = Sub(info) Interlocked.Increment(m_intSkipped)
        objRunner.OnTestFailed = Sub(info)
                                       Interlocked.Increment(m_intFailed)
                                       Console.WriteLine("[FAIL] " & info.TestDisplayName & Environment.NewLine & info.ExceptionMessage & Environment.NewLine & info.ExceptionStackTrace)
                                   End Sub
        objRunner.OnExecutionComplete = Sub(info) m_objFinished.Set()
        objRunner.Start(New AssemblyRunnerStartOptions With {.Parallel = False, .TypesToRun = args})
        m_objFinished.WaitOne()
        While objRunner.Status <> AssemblyRunnerStatus.Idle
            Thread.Sleep(50)
        End While
        Console.WriteLine(String.Format("{0} passed, {1} failed, {2} skipped", m_intPassed, m_intFailed, m_intSkipped))
        ' Exit ends the runner's worker threads and any window a test left open.
        Environment.Exit(If(m_intFailed = 0 AndAlso m_intPassed > 0, 0, 1))
        Return 1
    End Function

End Module

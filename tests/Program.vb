Imports System.Threading
Imports Xunit.Runners

''' <summary>
''' Runs this assembly's tests in this process. The program reads its own command line, so the
''' tests run from an executable started with no arguments; TEST_FILTER names one test class.
''' </summary>
Module Program

    Function Main() As Integer
        Dim passed, failed As Integer
        Dim finished As New ManualResetEvent(False)
        Using runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(Program).Assembly.Location)
            runner.OnTestPassed = Sub(info)
                                      passed += 1
                                      Console.WriteLine("[PASS] " & info.TestDisplayName)
                                  End Sub
            runner.OnTestFailed = Sub(info)
                                      failed += 1
                                      Console.WriteLine("[FAIL] " & info.TestDisplayName & vbLf & info.ExceptionMessage & vbLf & info.ExceptionStackTrace)
                                  End Sub
            runner.OnExecutionComplete = Sub(info) finished.Set()
            runner.Start(Environment.GetEnvironmentVariable("TEST_FILTER"), parallel:=False)
            finished.WaitOne()
            Do While runner.Status <> AssemblyRunnerStatus.Idle
                Thread.Sleep(50)
            Loop
        End Using
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0 AndAlso passed > 0, 0, 1)
    End Function

End Module

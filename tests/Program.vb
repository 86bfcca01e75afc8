''' <summary>
''' Runs the tests inside this process, so that Application.ExecutablePath is this exe, which carries
''' the test archive. Prints the counts and returns 1 when a test fails.
''' </summary>
Module Program
    Function Main() As Integer
        Dim finished As New Threading.ManualResetEvent(False), failed = 0, total = 0
        Using runner = AssemblyRunner.WithoutAppDomain(GetType(Program).Assembly.Location)
            runner.OnTestFailed = Sub(info) Console.WriteLine($"FAIL {info.TestDisplayName}: {info.ExceptionMessage}{vbLf}{info.ExceptionStackTrace}")
            runner.OnExecutionComplete = Sub(info)
                                             failed = info.TestsFailed
                                             total = info.TotalTests
                                             finished.Set()
                                         End Sub
            runner.Start(parallel:=False)
            finished.WaitOne()
            While runner.Status <> AssemblyRunnerStatus.Idle
                Threading.Thread.Sleep(50)
            End While
        End Using
        Console.WriteLine($"{total - failed} passed, {failed} failed")
        Return If(failed = 0 AndAlso total > 0, 0, 1)
    End Function
End Module

Imports Xunit.Runners

' Runs this assembly's tests in this process, one at a time, with no arguments on the command
' line, as the program itself is started.
Module Program
    Function Main() As Integer
        Dim Passed As Integer, Failed As Integer
        Dim Done As New Threading.ManualResetEvent(False)
        Using Runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(Program).Assembly.Location)
            Runner.OnTestPassed = Sub(Info) Passed += 1
            Runner.OnTestFailed = Sub(Info)
                                      Failed += 1
                                      Console.WriteLine("FAILED " & Info.TestDisplayName & ": " & Info.ExceptionMessage & vbLf & Info.ExceptionStackTrace)
                                  End Sub
            Runner.OnExecutionComplete = Sub(Info) Done.Set()
            Runner.Start(parallel:=False)
            If Not Done.WaitOne(TimeSpan.FromMinutes(20)) Then Console.WriteLine("Tests did not end in time.") : Return 1
            Do While Runner.Status <> AssemblyRunnerStatus.Idle
                Threading.Thread.Sleep(50)
            Loop
        End Using
        Console.WriteLine(Passed & " passed, " & Failed & " failed")
        Return If(Failed = 0 And Passed > 0, 0, 1)
    End Function
End Module

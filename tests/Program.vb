<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Program

    Function Main(ByVal args As String()) As Integer
        ' Runs the tests in process and returns the runner's exit code, after a short pause.
        Dim code As Integer = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        Threading.Thread.Sleep(300)
        Return code
    End Function

End Module

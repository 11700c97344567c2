' The test exe's own entry point: xunit's generated one can crash Mono at exit once a form was shown.
Module Program
    Function Main(args As String()) As Integer
        Return New Xunit.Runner.InProc.SystemConsole.ConsoleRunner(args).EntryPoint().GetAwaiter().GetResult()
    End Function
End Module

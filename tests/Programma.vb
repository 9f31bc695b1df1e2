' The test program's entry point: it runs xunit's in-process console runner without the watchdog
' that the runner's own Run starts after the tests, which races Mono's shutdown and aborts it.
Module Programma
    Function Main(ByVal args As String()) As Integer
        Using runner As New Xunit.Runner.InProc.SystemConsole.ConsoleRunner(args)
            Return runner.EntryPoint().GetAwaiter().GetResult()
        End Using
    End Function
End Module

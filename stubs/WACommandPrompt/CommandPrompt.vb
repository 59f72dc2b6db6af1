' Stand-in for the external payroll's WACommandPrompt.exe: "WACommandPrompt.exe payroll" runs the
' stored command named by its argument on the host's database and logs it in the host log.

Module CommandPrompt

    Function Main(Arguments As String()) As Integer
        Dim Errors As New HRAPI.CErrors
        Try
            Dim Result As String = New HRAPI.CRunCommand().RunCommand(Arguments(0))
            Errors.Log("WACommandPrompt ran " & Arguments(0) & ": " & Result, False)
            Return 0
        Catch ex As Exception
            Errors.Log(ex, False)
            Return 1
        End Try
    End Function

End Module

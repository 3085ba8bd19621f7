' Starts the registration stand-in: Registration.exe [port, default 8181] [log file, default registrations.log].
Module Program
    Sub Main(sArgs As String())
        Dim intPort As Integer = If(sArgs.Length > 0, CInt(sArgs(0)), 8181)
        Dim strLog As String = If(sArgs.Length > 1, sArgs(1), "registrations.log")
        Dim sService As New RegistrationService(intPort, strLog)
        sService.Start()
        Console.WriteLine("Registration stand-in on 127.0.0.1:" & sService.Port & ", log " & IO.Path.GetFullPath(strLog))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module

Imports System.Diagnostics

''' <summary>
''' Runs one scenario in a process of its own, for the jobs that end the program with End, which
''' stops the whole process: the test starts this assembly under Mono with a class and a shared
''' method, and reads what the scenario printed and how the process ended.
''' </summary>
Module Child

    Sub Main(args As String())
        GetType(Child).Assembly.GetType("M2AT1.Tests." & args(0)).GetMethod(args(1)).Invoke(Nothing, Nothing)
        Console.WriteLine("not ended")
        Environment.Exit(3)
    End Sub

    ''' <summary>
    ''' Runs the scenario, checks that the program ended it (not the scenario's own "not ended", code
    ''' 3; Mono's finalizers may fail while End stops the process) and returns what it printed.
    ''' </summary>
    Function Run(type As String, method As String) As String
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        Dim info As New ProcessStartInfo("mono", IO.Path.Combine(folder, "M2AT1.Tests.exe") & " " & type & " " & method) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = folder}
        Using process = System.Diagnostics.Process.Start(info)
            Dim output = process.StandardOutput.ReadToEndAsync()
            If Not process.WaitForExit(300000) Then process.Kill()
            process.WaitForExit()
            ' A stand-in that the scenario started outlives the ended process.
            System.Diagnostics.Process.Start("pkill", "-KILL -f " & Line.StandIn).WaitForExit()
            System.Diagnostics.Process.Start("pkill", "-KILL -f ""socat pty,link=" & folder & """").WaitForExit()
            IO.File.Delete(IO.Path.Combine(folder, "COM1"))
            output.Wait(10000)
            Assert.NotEqual(3, process.ExitCode)
            Return output.Result
        End Using
    End Function
End Module

Imports System.Diagnostics
Imports System.IO

''' <summary>
''' The controller's stand-in (stubs/Controller) on a pseudo-terminal made by socat and linked as
''' COM1 in the working folder, where the program looks for its ports. The test process must run
''' with stubs/ptyline.so preloaded (the README's test command does so).
''' </summary>
Friend Class Line
    Implements IDisposable

    Private ReadOnly socat As Process
    Private Shared ReadOnly Link As String = Path.Combine(Environment.CurrentDirectory, "COM1")
    ''' <summary>The stand-in's program, beside the test assembly.</summary>
    Friend Shared ReadOnly StandIn As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controller.exe")

    Public Sub New(Optional version As String = "2.10", Optional model As Integer = 100)
        socat = Process.Start(New ProcessStartInfo("socat", "pty,link=" & Link & ",raw,echo=0 ""EXEC:mono " & StandIn & " " & version & " " & model & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim limit = DateTime.Now.AddSeconds(20)
        Do Until File.Exists(Link) AndAlso Children() <> ""
            If DateTime.Now > limit Then Throw New TimeoutException("The stand-in did not start.")
            Threading.Thread.Sleep(100)
        Loop
        Threading.Thread.Sleep(500)
    End Sub

    Private Function Children() As String
        Dim pgrep = Process.Start(New ProcessStartInfo("pgrep", "-P " & socat.Id) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim ids = pgrep.StandardOutput.ReadToEnd().Trim()
        pgrep.WaitForExit()
        Return ids
    End Function

    ''' <summary>Stops the stand-in (SIGSTOP): the line stays, the unit no longer answers.</summary>
    Public Sub Silence()
        Process.Start("kill", "-STOP " & Children()).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim stub = Children()
        If stub <> "" Then Process.Start("kill", "-KILL " & stub).WaitForExit()
        Process.Start("kill", "-KILL " & socat.Id).WaitForExit()
        socat.WaitForExit()
        File.Delete(Link)
    End Sub
End Class

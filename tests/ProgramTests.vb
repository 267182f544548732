Imports System.Diagnostics

''' <summary>The program as a whole: started by My.Application, ended by its Exit key.</summary>
Public Class ProgramTests

    Private Shared Function Run(ByVal command As String) As Process
        ' The command is wrapped in double quotes for bash -c, so it must contain none of its own;
        ' it runs in the test output folder, where Auftakt.exe lies.
        Dim info As New ProcessStartInfo("bash", "-c """ & command & """") With {
            .UseShellExecute = False, .RedirectStandardError = True,
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        Return Process.Start(info)
    End Function

    <Fact>
    Public Sub TheProgramStartsWithItsMainWindowAndF9EndsIt()
        Dim program = Run("exec mono Auftakt.exe")
        ' Reading standard error starts at once, so the program cannot block on a full pipe while
        ' the test waits.
        Dim printed = program.StandardError.ReadToEndAsync()
        ' xdotool waits up to 20 s for the window titled Auftakt3, focuses it, and sends F9 a
        ' second later.
        Run("timeout 20 xdotool search --sync --name '^Auftakt3$' windowfocus; sleep 1; xdotool key F9").WaitForExit()
        Assert.True(program.WaitForExit(10000), "the program did not end")
        Assert.Equal(0, program.ExitCode)
        Dim lines = printed.Result.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Contains("0014C0", lines)
        Assert.Equal("midiOutClose", lines.Last())
    End Sub
End Class

' The program as a user starts it: mono runs pcr1.exe, and xdotool works its settings menu.
Public Class StartTests

    Private Shared Function Xdotool(arguments As String) As String()
        Dim start As New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using tool = Process.Start(start)
            Dim output = tool.StandardOutput.ReadToEndAsync()
            If Not tool.WaitForExit(20000) Then tool.Kill()
            Return output.Result.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ' xdotool gives up when a window closes while it walks the window tree (such as the forms that
    ' the tests before this one closed); then it looks again.
    Private Shared Function Find(name As String) As String
        For attempt = 1 To 5
            Dim found = Xdotool("search --sync --onlyvisible --name " & name)
            If found.Any() Then Return found.First()
        Next
        Throw New Xunit.Sdk.XunitException("No window " & name)
    End Function

    <Fact>
    Public Sub ProgramOpensTheRulerAndQuitAnsweredYesEndsIt()
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pcr1.exe")
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                Dim window = Find("^PCR1$")
                Dim shape = Xdotool("getwindowgeometry --shell " & window).Select(Function(l) l.Split("="c)).ToDictionary(Function(p) p(0), Function(p) CInt(p(1)))
                Assert.Equal({900, 120}, {shape("WIDTH"), shape("HEIGHT")})
                ' Right click on the settings button, then the menu's last item, 終了.
                Xdotool($"mousemove {shape("X") + 170} {shape("Y") + 82} click 3 sleep 1 key Up Return")
                Dim yes = Find("^Yes$")
                Assert.False(program.HasExited)
                Xdotool("mousemove --window " & yes & " 10 10 click 1")
                Assert.True(program.WaitForExit(20000))
                Assert.Equal(0, program.ExitCode)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class

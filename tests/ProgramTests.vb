''' <summary>
''' Runs Pho.exe under mono with each case's arguments and checks its trimmed standard output and
''' exit code; "Paint", absent from the window list, expects exit code 1 and no output.
''' </summary>
Public Class ProgramTests
    <Theory>
    <InlineData("Calc", 0, "SetWindowPos(2, -1, 0, 0, 0, 0, 3)")>
    <InlineData("Calc off", 0, "SetWindowPos(2, -2, 0, 0, 0, 0, 3)")>
    <InlineData("Paint", 1, "")>
    Sub RunsPho(args As String, code As Integer, output As String)
        Dim start As New ProcessStartInfo("mono", "Pho.exe " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("USER32_WINDOWS") = "Notepad Calc"
        Dim p = Process.Start(start)
        ' Reading all output before WaitForExit keeps the child from blocking on a full pipe.
        Assert.Equal(output, p.StandardOutput.ReadToEnd().Trim())
        p.WaitForExit()
        Assert.Equal(code, p.ExitCode)
    End Sub
End Class

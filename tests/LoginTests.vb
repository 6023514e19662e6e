Imports Xunit

Public Class LoginTests
    <Theory>
    <InlineData(True, "secret", "Welcome John. You have successfully login. =)")>
    <InlineData(True, "wrong", "Login failed. Please Try again")>
    <InlineData(False, "secret", " - Database connection failed. Cause:")>
    Public Sub Login(withDatabase As Boolean, password As String, expected As String)
        Dim start As New ProcessStartInfo("dotnet", {IO.Path.Combine(AppContext.BaseDirectory, "ConsoleLoginSystem.dll")}) With {
            .WorkingDirectory = If(withDatabase, AppContext.BaseDirectory, IO.Directory.CreateTempSubdirectory().FullName),
            .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using program = Process.Start(start)
            program.StandardInput.Write("jdoe" & vbLf & password & vbLf)
            ' Closing input signals end of input, so further reads by the program cannot block.
            program.StandardInput.Close()
            Assert.Contains(expected, program.StandardOutput.ReadToEnd())
            ' Output is read to the end before waiting, so a full pipe buffer cannot stall both
            ' processes.
            program.WaitForExit()
        End Using
    End Sub
End Class

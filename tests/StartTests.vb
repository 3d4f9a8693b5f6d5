''' <summary>
''' The program as a user starts it: Array.exe under mono, on the sample drawing or with no
''' drawing open.
''' </summary>
Public Class StartTests
    Private Shared Function Start(page As String) As Process
        Dim info As New ProcessStartInfo("mono", "Array.exe") With {.UseShellExecute = False, .RedirectStandardError = True}
        info.EnvironmentVariables.Remove("VISIO_PAGE")
        If page IsNot Nothing Then info.EnvironmentVariables("VISIO_PAGE") = page
        Return Process.Start(info)
    End Function

    <Fact>
    Public Sub OpensOnTheRunningVisioAndFailsWith429WithoutOne()
        Using program As Process = Start("drawing.txt")
            Assert.False(program.WaitForExit(8000))
            program.Kill()
        End Using
        Using program As Process = Start(Nothing)
            Assert.True(program.WaitForExit(60000))
            Assert.NotEqual(0, program.ExitCode)
            Assert.Contains("Cannot create ActiveX component", program.StandardError.ReadToEnd())
        End Using
    End Sub
End Class

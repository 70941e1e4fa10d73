''' <summary>J10: the command line, started as a user starts the program.</summary>
Public Class CommandLineTests

    Private Shared Function Start(ByVal folder As String, ByVal ParamArray args As String()) As Process
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FontRenamer.exe") & """ '" & String.Join("' '", args) & "'") With {
            .WorkingDirectory = folder, .UseShellExecute = False}
        info.EnvironmentVariables("HOME") = NewFolder()
        Return Process.Start(info)
    End Function

    Private Shared Function Run(ByVal command As String, ByVal args As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(command, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    <Fact>
    Public Sub BatchListTakesARelativeOrBackslashFolderAndCloses()
        Dim fonts As String = TestFonts("min.ttf")
        Dim parent As String = Path.GetDirectoryName(fonts)
        For Each folder As String In {Path.GetFileName(fonts), fonts.Replace("/", "\")}
            File.Delete(Path.Combine(fonts, "FontRenamer.htm"))
            Using p As Process = Start(parent, "/x", folder)
                Assert.True(p.WaitForExit(60000), "batch run did not close")
                Assert.Equal(0, p.ExitCode)
            End Using
            Assert.Contains("<TD>min.ttf</TD>", File.ReadAllText(Path.Combine(fonts, "FontRenamer.htm")))
        Next
    End Sub

    <Fact>
    Public Sub AMissingFolderGivesTheCommandLineError()
        Dim parent As String = NewFolder()
        Using p As Process = Start(parent, "nosuchfolder")
            Try
                Dim window As String = Run("timeout", "60 xdotool search --sync --name ""Command Line Error""")
                Assert.NotEqual("", window)
                Run("xdotool", "key --window " & window.Split(CChar(vbLf))(0) & " Return")
            Finally
                p.Kill()
            End Try
        End Using
    End Sub

End Class

''' <summary>
''' J10: the command line, started as a user starts the program, each run on a display of its own
''' with a window manager.
''' </summary>
Public Class CommandLineTests

    Private Const ErrorTitle As String = "Command Line Error"

    ''' <summary>
    ''' Runs the program with args in folder and HOME home; when a dialog titled ErrorTitle is
    ''' expected, presses Enter on it, reports "dialog" and ends the run. Returns the exit code and
    ''' what was reported.
    ''' </summary>
    Private Shared Function RunProgram(ByVal folder As String, ByVal home As String, ByVal expectError As Boolean, ByVal ParamArray args As String()) As Tuple(Of Integer, String)
        Dim program As String = "mono '" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FontRenamer.exe") & "' '" & String.Join("' '", args) & "'"
        Dim script As String = "openbox >/dev/null 2>&1 & sleep 1; " & program & " & p=$!; " &
            If(expectError, "w=$(timeout 60 xdotool search --sync --name '" & ErrorTitle & "' | head -n 1); [ -n ""$w"" ] && echo dialog; xdotool key --window ""$w"" Return; sleep 1; kill $p; ", "") &
            "wait $p"
        Dim info As New ProcessStartInfo("timeout", "120 xvfb-run -a bash -c """ & script.Replace("""", "\""") & """") With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("HOME") = home
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Tuple.Create(p.ExitCode, output)
        End Using
    End Function

    <Fact>
    Public Sub BatchListTakesARelativeOrBackslashFolderAndCloses()
        Dim fonts As String = TestFonts("min.ttf")
        For Each folder As String In {Path.GetFileName(fonts), fonts.Replace("/", "\")}
            File.Delete(Path.Combine(fonts, "FontRenamer.htm"))
            Assert.Equal(0, RunProgram(Path.GetDirectoryName(fonts), NewFolder(), False, "/x", folder).Item1)
            Assert.Contains("<TD>min.ttf</TD>", File.ReadAllText(Path.Combine(fonts, "FontRenamer.htm")))
        Next
    End Sub

    <Fact>
    Public Sub BatchRenameMoveCopyAndValidateDoTheirJob()
        For Each job As String() In {New String() {"/r", "(INV)Test.ttf"}, New String() {"/m", "NewFonts/(INV)Test.ttf"}, New String() {"/c", "NewFonts/(INV)Test.ttf"}, New String() {"/v", "(INV)min.ttf"}}
            Dim fonts As String = TestFonts("min.ttf")
            Assert.Equal(0, RunProgram(Path.GetDirectoryName(fonts), NewFolder(), False, job(0), Path.GetFileName(fonts)).Item1)
            Assert.True(File.Exists(Path.Combine(fonts, job(1))), job(0) & " made no " & job(1))
        Next
    End Sub

    ''' <summary>A new HOME's settings folder, holding the given saved values.</summary>
    Private Shared Function SettingsIn(ByVal home As String, ByVal values As String) As String
        Dim settings As String = Path.Combine(home, ".mono/registry/CurrentUser/software/vb and vba program settings/fontrenamer/settings")
        Directory.CreateDirectory(settings)
        File.WriteAllText(Path.Combine(settings, "values.xml"), "<values>" & values & "</values>")
        Return settings
    End Function

    <Fact>
    Public Sub AMissingFolderABadSwitchOrTooManyFoldersGiveTheCommandLineError()
        Dim fonts As String = TestFonts("min.ttf")
        Dim name As String = Path.GetFileName(fonts)
        For Each args As String() In {New String() {"/r", "nosuchfolder"}, New String() {"/q", name}, New String() {name, name}}
            Dim home As String = NewFolder()
            SettingsIn(home, "<value name=""Path"" type=""string"">" & fonts & "</value>")
            Assert.Contains("dialog", RunProgram(Path.GetDirectoryName(fonts), home, True, args).Item2)
        Next
        ' A batch switch with a missing folder runs no batch, on the remembered folder or anywhere.
        Assert.Equal(New String() {"min.ttf"}, FilesOf(fonts))
    End Sub

    <Fact>
    Public Sub SwitchDResetsTheSettings()
        Dim fonts As String = TestFonts("min.ttf")
        Dim home As String = NewFolder()
        Dim settings As String = SettingsIn(home, "<value name=""FontSize"" type=""string"">12</value>")
        Assert.Equal(0, RunProgram(Path.GetDirectoryName(fonts), home, False, "/d", "/x", Path.GetFileName(fonts)).Item1)
        Dim values As String = File.ReadAllText(Path.Combine(settings, "values.xml"))
        Assert.DoesNotContain("FontSize", values)
        Assert.Contains("""Path""", values)
    End Sub

End Class

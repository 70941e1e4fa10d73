''' <summary>J16: starting the font management program named in Options.</summary>
Public Class ToolsTests

    <Fact>
    Public Sub TheFontManagerStartsWithTheSelectedFolder()
        Dim folder As String = NewFolder()
        Dim script As String = Path.Combine(NewFolder(), "manager.sh")
        Dim marker As String = script & ".out"
        ' The script writes its first argument to the marker file, so the marker shows which
        ' folder the program passed.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > """ & marker & """" & vbLf)
        ' chmod makes the script executable so that it can be started directly as the target.
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
        Dim main As MainForm = StartMain("Path", folder, "FMShow", "1", "FMName", "Organizer", "FMTarget", script, "FMClose", "0")
        OnUI(Sub()
                 Assert.True(main.mnuToolsFM.Available)
                 main.mnuToolsFM.PerformClick()
             End Sub)
        CloseMain(main)
        ' The manager runs as its own process, so the marker is polled up to 50 times at 100 ms,
        ' five seconds in all.
        For i As Integer = 1 To 50
            If File.Exists(marker) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(folder, File.ReadAllText(marker))
    End Sub

End Class

''' <summary>J11: font sample and file properties through the shell.</summary>
Public Class ShellTests

    <Fact>
    Public Sub SampleOpensTheMetricsOfAType1FontAndPropertiesShowTheFile()
        Dim folder As String = TestFonts("min.pfb", "min.pfm", "min.ttf")
        Dim log As String = NewStubLog()
        Dim main As MainForm = StartMain("Path", folder)
        OnUI(Sub()
                 main.lstFiles.SelectedItem = "min.pfb"
                 ' For a .pfb the sample opens the matching .pfm with the default verb, as the
                 ' report below shows.
                 Click(main, "mnuFileSample_Click")
                 ' The selection is cleared first so that only min.ttf is selected for Properties.
                 main.lstFiles.ClearSelected()
                 main.lstFiles.SelectedItem = "min.ttf"
                 Click(main, "mnuFileProperties_Click")
                 ' A file that the shell cannot open is reported.
                 File.Delete(Path.Combine(folder, "min.ttf"))
                 ' min.ttf is still selected but deleted, so the sample cannot be shown and one
                 ' message, answered OK, is expected.
                 Assert.Contains("No viewer is associated with the file", Answering(Sub() Click(main, "mnuFileSample_Click"), "OK").Single())
             End Sub)
        CloseMain(main)
        Dim reports As String = File.ReadAllText(log)
        Assert.Contains("ShellExecute: (default) " & folder & "/min.pfm", reports)
        Assert.Contains("ShellExecute: properties " & folder & "/min.ttf", reports)
    End Sub

End Class

''' <summary>J9: viewing and deleting the log and the cross-reference.</summary>
Public Class LogTests

    <Fact>
    Public Sub LogAndCrossReferenceAreViewedThroughTheShellAndDeletedAfterConfirmation()
        Dim folder As String = TestFonts("min.ttf")
        ' Both files exist before the start so that the view and delete items have something to
        ' act on.
        File.WriteAllText(Path.Combine(folder, "FontRenamer.log"), "log")
        File.WriteAllText(Path.Combine(folder, "FontRenamer.htm"), "xref")
        Dim log As String = NewStubLog()
        ' With RecycleBinOpt 0 the deleted files are expected to be gone from the folder itself,
        ' which the last assertions check.
        Dim main As MainForm = StartMain("Path", folder, "RecycleBinOpt", "0")
        OnUI(Sub()
                 Click(main, "mnuFileViewLog_Click")
                 Click(main, "mnuFileViewXref_Click")
                 ' Each delete asks once and both questions are answered Yes. said(0) is the
                 ' question for the log.
                 Dim said As List(Of String) = Answering(Sub()
                                                             Click(main, "mnuFileDeleteLog_Click")
                                                             Click(main, "mnuFileDeleteXref_Click")
                                                         End Sub, "Yes", "Yes")
                 Assert.Contains("FontRenamer.log'?", said(0))
             End Sub)
        CloseMain(main)
        Dim reports As String = File.ReadAllText(log)
        ' The stub log records each shell call with its verb and the path joined with "/".
        Assert.Contains("ShellExecute: open " & folder & "/FontRenamer.log", reports)
        Assert.Contains("ShellExecute: open " & folder & "/FontRenamer.htm", reports)
        Assert.False(File.Exists(Path.Combine(folder, "FontRenamer.log")))
        Assert.False(File.Exists(Path.Combine(folder, "FontRenamer.htm")))
    End Sub

End Class

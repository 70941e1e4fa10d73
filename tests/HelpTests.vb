''' <summary>J17: help contents and index, the About box and the error log.</summary>
Public Class HelpTests

    <Fact>
    Public Sub HelpReachesTheViewerAboutClosesAndTheErrorLogIsWritten()
        Dim folder As String = NewFolder()
        Dim log As String = NewStubLog()
        Dim main As MainForm = StartMain("Path", folder)
        OnUI(Sub()
                 main.mnuHelpContents.PerformClick()
                 main.mnuHelpIndex.PerformClick()
                 ' About and the error log are clicked inside Answering, which answers "btnOK" and
                 ' then "OK" in turn; said(1) is the entry for the second answer, the error log's
                 ' report.
                 Dim said As List(Of String) = Answering(Sub()
                                                             main.mnuHelpAbout.PerformClick()
                                                             main.mnuHelpErrorLog.PerformClick()
                                                         End Sub, "btnOK", "OK")
                 Assert.Contains("Error log successfully written", said(1))
             End Sub)
        CloseMain(main)
        ' The half-second pause gives the started viewer time to write its line to the stub log
        ' before the log is read.
        Threading.Thread.Sleep(500)
        ' The help file is expected beside the test executable, and the viewer's logged line has
        ' to name this full path.
        Dim help As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FontRenamer.chm")
        ' Mono's Help.ShowHelpIndex starts no viewer; Contents reaches it.
        Assert.Contains("helpviewer: " & help, File.ReadAllText(log))
        ' The error log itself is expected in the font folder given as Path.
        Assert.Contains("error log file generated", File.ReadAllText(Path.Combine(folder, "ErrorLog.txt")))
    End Sub

End Class

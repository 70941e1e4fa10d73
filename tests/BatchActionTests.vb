''' <summary>J6 rename all, J7 validate and J8 list, on the selected folder.</summary>
Public Class BatchActionTests

    <Fact>
    Public Sub RenameAllNumbersDuplicatesConfirmsThemAndLogs()
        ' The copy gives three TrueType files with the same font name, plus one OpenType file.
        Dim folder As String = TestFonts("min.ttf", "head.ttf", "min.otf")
        File.Copy(Path.Combine(folder, "min.ttf"), Path.Combine(folder, "copy.ttf"))
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        OnUI(Sub() main.mnuFolderRenameAll.PerformClick())
        CloseMain(main)
        ' One of the three .ttf files keeps the plain name "Test.ttf" and the other two are
        ' numbered, while the .otf has no clash with them.
        Assert.Equal(New String() {"FontRenamer.log", "Test(1).ttf", "Test(2).ttf", "Test.otf", "Test.ttf"}, FilesOf(folder))
        Dim log As String = File.ReadAllText(Path.Combine(folder, "FontRenamer.log"))
        Assert.Contains("Performing limited second pass", log)
        ' The log writes paths with backslashes, so the folder's "/" separators are converted
        ' before comparing.
        Assert.Contains("Confirming        " & folder.Replace("/", "\") & "\Test(1).ttf", log)
        Assert.Contains("Confirmed:                2      (Duplicate file names:        2)", log)
    End Sub

    <Fact>
    Public Sub StopOnTheStatusWindowEndsRenameAllPartWay()
        Dim folder As String = TestFonts("min.ttf")
        ' 300 copies keep the run going long enough for the 10 ms timer to press Stop while the
        ' status window is still up.
        For i As Integer = 1 To 300
            File.Copy(Path.Combine(folder, "min.ttf"), Path.Combine(folder, "f" & i & ".ttf"))
        Next
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        OnUI(Sub()
                 Dim status As StatusForm = FontRenamer.My.MyProject.Forms.StatusForm
                 Dim stopper As New System.Windows.Forms.Timer With {.Interval = 10}
                 AddHandler stopper.Tick, Sub()
                                              ' The tick clicks only while the window is shown and
                                              ' Stop is enabled, so it does nothing before the run
                                              ' starts or after it ends.
                                              If status.Visible AndAlso status.btnStop.Enabled Then status.btnStop.PerformClick()
                                          End Sub
                 stopper.Start()
                 main.mnuFolderRenameAll.PerformClick()
                 stopper.Dispose()
             End Sub)
        CloseMain(main)
        Assert.Contains("*** Interrupted by user ***", File.ReadAllText(Path.Combine(folder, "FontRenamer.log")))
        ' Some copies still have their f names, which shows renaming stopped before reaching every
        ' file.
        Assert.Contains(FilesOf(folder), Function(f) f.StartsWith("f"))
    End Sub

    <Fact>
    Public Sub SubfolderActionsReachEverySubfolder()
        Dim folder As String = NewFolder()
        For Each font As String In {"min.ttf", "min.otf"}
            Dim fonts As String = TestFonts(font)
            ' Each one-font folder becomes a subfolder named by joining the file name parts, so
            ' "min.ttf" gives "minttf".
            Directory.Move(fonts, Path.Combine(folder, Path.GetFileNameWithoutExtension(font) & Path.GetExtension(font).Substring(1)))
        Next
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        OnUI(Sub() main.mnuSubRenameAll.PerformClick())
        CloseMain(main)
        Assert.Equal(New String() {"FontRenamer.log", "Test.ttf"}, FilesOf(Path.Combine(folder, "minttf")))
        Assert.Equal(New String() {"FontRenamer.log", "Test.otf"}, FilesOf(Path.Combine(folder, "minotf")))
        ' Only the subfolders are processed, so the top folder gets neither fonts nor a log.
        Assert.Empty(FilesOf(folder))
    End Sub

    <Fact>
    Public Sub ValidateFlagsWhatCannotBeInstalledOnce()
        Dim folder As String = TestFonts("min.ttf")
        File.Copy(DejaVu, Path.Combine(folder, "DejaVuSans.ttf"))
        ' Two runs check that the second run leaves the already-marked file alone, so "(INV)"
        ' appears only once.
        For run As Integer = 1 To 2
            Dim main As MainForm = StartMain("Path", folder)
            OnUI(Sub() main.mnuFolderValidateAll.PerformClick())
            CloseMain(main)
        Next
        ' min.ttf cannot be installed and gets the "(INV)" prefix. DejaVuSans.ttf can and keeps
        ' its name.
        Assert.Equal(New String() {"(INV)min.ttf", "DejaVuSans.ttf", "FontRenamer.log"}, FilesOf(folder))
        Dim log As String = File.ReadAllText(Path.Combine(folder, "FontRenamer.log"))
        Assert.Contains("Able to install   ", log)
        Assert.Contains("Invalid, renaming ", log)
    End Sub

    <Fact>
    Public Sub ListWritesTheCrossReferenceOfNewAndOldNames()
        Dim folder As String = TestFonts("min.ttf", "min.otf")
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        OnUI(Sub() main.mnuFolderListAll.PerformClick())
        CloseMain(main)
        Dim xref As String = File.ReadAllText(Path.Combine(folder, "FontRenamer.htm"))
        ' Each row links the new name and shows the old name after it.
        Assert.Contains(">Test.otf</A></TD><TD>min.otf</TD></TR>", xref)
        Assert.Contains(">Test.ttf</A></TD><TD>min.ttf</TD></TR>", xref)
        ' Here the Test.otf row comes before the Test.ttf row.
        Assert.True(xref.IndexOf("Test.otf") < xref.IndexOf("Test.ttf"))
    End Sub

End Class

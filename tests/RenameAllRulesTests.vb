''' <summary>The rules RenameAll, RenameAllLoop and RenameIt keep.</summary>
Public Class RenameAllRulesTests

    ''' <summary>
    ''' FontsOf drops the program's log so that only font files are compared.
    ''' </summary>
    Private Shared Function FontsOf(ByVal folder As String) As String()
        Return FilesOf(folder).Where(Function(f) f <> "FontRenamer.log").ToArray()
    End Function

    ''' <summary>
    ''' RenameAll starts the window on the folder with the extra settings appended. It then clicks
    ''' the menu item whose non-public instance property is named by menu and closes the window
    ''' again.
    ''' </summary>
    Private Shared Sub RenameAll(ByVal folder As String, ByVal menu As String, ParamArray settings As String())
        Dim main As MainForm = StartMain({"Path", folder}.Concat(settings).ToArray())
        OnUI(Sub() CType(main.GetType().GetProperty(menu, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(main), ToolStripMenuItem).PerformClick())
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub BadAndUninstallableFontsArePrefixed()
        Dim folder As String = TestFonts("min.ttf")
        ' The empty file is expected to get the (BAD) prefix, and min.ttf, renamed to Test.ttf,
        ' gets (INV).
        File.WriteAllBytes(Path.Combine(folder, "zero.ttf"), New Byte() {})
        RenameAll(folder, "mnuFolderRenameAll")
        Assert.Equal({"(BAD)zero.ttf", "(INV)Test.ttf"}, FontsOf(folder))
        ' A second run must leave the prefixed names as they are, with no second prefix.
        RenameAll(folder, "mnuFolderRenameAll")
        Assert.Equal({"(BAD)zero.ttf", "(INV)Test.ttf"}, FontsOf(folder))
    End Sub

    <Fact>
    Public Sub Type1CompanionsFollowTheirPfb()
        Dim folder As String = TestFonts("min.pfb", "min.pfm", "min.afm")
        ' The .pfm and .afm are renamed together with the .pfb to the same base name.
        RenameAll(folder, "mnuFolderRenameAll", "ValidateOpt", "0")
        Assert.Equal({"Test Regular.afm", "Test Regular.pfb", "Test Regular.pfm"}, FontsOf(folder))
    End Sub

    <Fact>
    Public Sub AMissingFileIsLoggedAsUnprocessedWithTheReadOnlyOption()
        Dim folder As String = NewFolder()
        Dim main As MainForm = StartMain("Path", folder, "ReadOnlyOpt", "1")
        OnUI(Sub()
                 ' The fields are set by hand so that RenameIt looks for gone.ttf, which does not
                 ' exist in the empty folder.
                 SetPrivate(main, "mstrOldDir", folder & "\")
                 SetPrivate(main, "mstrOldBase", "gone")
                 SetPrivate(main, "mstrNewDir", folder & "\")
                 SetPrivate(main, "mstrNewBase", "Test")
                 Using log As New StreamWriter(Path.Combine(folder, "log.txt"))
                     CallPrivate(main, "RenameIt", 0, ".ttf", ".ttf", True, log)
                 End Using
             End Sub)
        CloseMain(main)
        ' With ReadOnlyOpt 1 the missing file is written to the log as unprocessed.
        Assert.StartsWith("Unable to process", File.ReadAllText(Path.Combine(folder, "log.txt")))
    End Sub

    <Fact>
    Public Sub MoveAndCopyLandInTheCopyFolder()
        Dim moved As String = TestFonts("min.ttf")
        RenameAll(moved, "mnuFolderMoveAll", "ValidateOpt", "0")
        ' Move All leaves nothing in the font folder, and by default the renamed file lands in
        ' NewFonts below it.
        Assert.Equal({"Test.ttf"}, FontsOf(Path.Combine(moved, "NewFonts")))
        Assert.Empty(FontsOf(moved))
        Dim copied As String = TestFonts("min.ttf")
        ' Copy All with CopyPath set to Copies writes the renamed copy there and keeps min.ttf in
        ' place.
        RenameAll(copied, "mnuFolderCopyAll", "ValidateOpt", "0", "CopyPath", "Copies")
        Assert.Equal({"Test.ttf"}, FontsOf(Path.Combine(copied, "Copies")))
        Assert.Equal({"min.ttf"}, FontsOf(copied))
        Assert.Contains("Copying/renaming  ", File.ReadAllText(Path.Combine(copied, "FontRenamer.log")))
    End Sub

End Class

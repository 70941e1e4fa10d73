''' <summary>J15: recent folders in the File menu.</summary>
Public Class RecentTests

    <Fact>
    Public Sub FoldersActedOnAreListedNewestFirstAndReopen()
        ' Each font is moved into a subfolder named a or b, so the two folder paths end in
        ' distinct, known names.
        Dim first As String = Path.Combine(TestFonts("min.ttf"), "a")
        Dim second As String = Path.Combine(TestFonts("min.otf"), "b")
        For Each folder As String In {first, second}
            Directory.CreateDirectory(folder)
            For Each font As String In Directory.GetFiles(Path.GetDirectoryName(folder))
                File.Move(font, Path.Combine(folder, Path.GetFileName(font)))
            Next
        Next
        Dim main As MainForm = StartMain("Path", first, "ValidateOpt", "0")
        OnUI(Sub()
                 main.mnuFolderListAll.PerformClick()
                 ' Listing both folders in turn makes the later one, b, the first entry of the
                 ' recent list and a the second, with no third entry shown.
                 CallPrivate(main, "RefreshFolderTree", second)
                 main.mnuFolderListAll.PerformClick()
                 Assert.EndsWith("\b", main.mnuFileMRU_1.Text)
                 Assert.EndsWith("\a", main.mnuFileMRU_2.Text)
                 Assert.False(main.mnuFileMRU_3.Visible)
                 ' Picking the second entry selects folder a in the tree.
                 main.mnuFileMRU_2.PerformClick()
                 Assert.Equal(Path.GetFileName(first), main.tvDirs.SelectedNode.Text)
             End Sub)
        CloseMain(main)
        ' MRU1 and MRU2 are stored with backslashes, and started with them the window is expected
        ' to show b as the second item.
        main = StartMain("MRU1", first.Replace("/", "\"), "MRU2", second.Replace("/", "\"))
        OnUI(Sub() Assert.EndsWith("\b", main.mnuFileMRU_2.Text))
        CloseMain(main)
    End Sub

End Class

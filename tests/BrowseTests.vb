''' <summary>J2: browsing folders.</summary>
Public Class BrowseTests

    <Fact>
    Public Sub SelectedFolderListsFontsByPatternAndHiddenFlag()
        ' Only the four named files stay in the folder. The pattern below admits .ttf, .ttc and
        ' .fon, so min.otf and min.eps are there to be filtered out.
        Dim folder As String = TestFonts("min.ttf", "min.otf", "min.fon", "min.eps")
        ' This copy has a leading dot, so it is a hidden file. The exact two-name comparison below
        ' fails if the list shows it while HiddenFile is False.
        File.Copy(Path.Combine(folder, "min.ttf"), Path.Combine(folder, ".hidden.ttf"))
        ' The arguments are name/value pairs that StartMain saves as settings before the form is
        ' shown.
        Dim main As MainForm = StartMain("Path", folder, "HiddenFile", "False", "Pattern", "*.ttf;*.ttc;*.fon")
        OnUI(Sub()
                 Assert.Equal(Path.GetFileName(folder), main.tvDirs.SelectedNode.Text)
                 ' The items are sorted before comparing, so the list's own order does not matter.
                 Assert.Equal(New String() {"min.fon", "min.ttf"}, main.lstFiles.Items.Cast(Of String).OrderBy(Function(s) s))
                 main.mnuViewHiddenFiles.PerformClick()
                 Assert.Contains(".hidden.ttf", main.lstFiles.Items.Cast(Of String))
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub TreeExpandsFromTheRootToAFolder()
        Dim folder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        Directory.CreateDirectory(Path.Combine(folder, ".dot"))
        Dim main As MainForm = StartMain()
        OnUI(Sub()
                 Dim node As TreeNode = main.tvDirs.Nodes(0)
                 ' Skip(1) drops the empty segment before the leading slash. For example,
                 ' "/tmp/frtest/ab" walks tmp, frtest, ab, expanding each node before looking up
                 ' its child by a lower-case key.
                 For Each part As String In folder.Split("/"c).Skip(1)
                     node.Expand()
                     node = node.Nodes(part.ToLower())
                 Next
                 node.Expand()
                 ' Only "sub" may appear, so the ".dot" folder must be left out of the tree.
                 Assert.Equal(New String() {"sub"}, node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                 main.tvDirs.SelectedNode = node
                 ' GetFullPath normalises the node's FullPath so that it compares with the folder
                 ' made on disk.
                 Assert.Equal(folder, Path.GetFullPath(main.tvDirs.SelectedNode.FullPath))
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub ADroppedFileOpensItsFolderAndCollapseAllGoesBackToTheRoot()
        Dim folder As String = TestFonts("min.ttf")
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        ' The program starts on an unrelated empty folder, so the drop must change the selection.
        ' ExpandSelect True is what the IsExpanded check rests on.
        Dim main As MainForm = StartMain("Path", NewFolder(), "ExpandSelect", "True")
        OnUI(Sub()
                 Dim data As New DataObject(DataFormats.FileDrop, New String() {Path.Combine(folder, "min.ttf")})
                 ' The private DragDrop handler is called directly with a FileDrop payload naming
                 ' one file, so no real drag takes place.
                 CallPrivate(main, "tvDirs_DragDrop", main.tvDirs, New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
                 Assert.Equal(Path.GetFileName(folder), main.tvDirs.SelectedNode.Text)
                 Assert.Equal(New String() {"min.ttf"}, main.lstFiles.Items.Cast(Of String))
                 Assert.True(main.tvDirs.SelectedNode.IsExpanded)
                 main.cmnuDirCollapseAll.PerformClick()
                 ' Collapse All both selects the root and collapses it.
                 Assert.Same(main.tvDirs.Nodes(0), main.tvDirs.SelectedNode)
                 Assert.False(main.tvDirs.Nodes(0).IsExpanded)
             End Sub)
        CloseMain(main)
    End Sub

End Class

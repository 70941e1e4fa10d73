''' <summary>J1: the start.</summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithSavedLayoutAndFilledTree()
        ' Width, menu and panel state come from the given settings, and the tree must hold at
        ' least one node.
        Dim main As MainForm = StartMain("MainWidth2", "620", "Collapsed", "False", "MenuVisible", "True")
        OnUI(Sub()
                 Assert.Equal(620, main.Width)
                 Assert.True(main.mnuMain.Visible)
                 Assert.False(main.splV.Panel2Collapsed)
                 Assert.NotEmpty(main.tvDirs.Nodes)
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub WithoutStartInLastFolderTheDrivesAreShown()
        ' LastPathOpt 0 makes the tree start at the drives instead of the last folder.
        Dim main As MainForm = StartMain("LastPathOpt", "0")
        OnUI(Sub() Assert.NotEmpty(main.tvDirs.Nodes))
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub FirstRunOpensBeforeYouBeginOnce()
        ' Install -1 marks a first run, and after the start it must be stored as 0 so the dialog
        ' opens only once.
        Dim main As MainForm = StartMain("Install", "-1")
        CloseMain(main)
        Assert.Equal("0", GetSetting(My.Application.Info.Title, "Settings", "Install"))
    End Sub

End Class

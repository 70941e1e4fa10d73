''' <summary>J1: the start.</summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithSavedLayoutAndFilledTree()
        Dim main As MainForm = StartMain("MainWidth2", "620", "Collapsed", "False", "MenuVisible", "True")
        OnUI(Sub()
                 Assert.Equal(620, main.Width)
                 Assert.True(main.mnuMain.Visible)
                 Assert.False(main.splV.Panel2Collapsed)
                 Assert.NotEmpty(main.tvDirs.Nodes)
             End Sub)
        CloseMain(main)
    End Sub

End Class

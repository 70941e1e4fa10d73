''' <summary>J13: hiding the panels and bars, and customizing the toolbar.</summary>
Public Class LayoutTests

    <Fact>
    Public Sub HiddenBarsAndACustomizedToolbarAreSavedAndRestored()
        Dim main As MainForm = StartMain("Path", NewFolder(), "Collapsed", "False")
        OnUI(Sub()
                 ' Panel, status bar and menu are hidden one after another, and with the menu
                 ' hidden the toolbar's own hide item is expected to be disabled.
                 main.mnuViewHide.PerformClick()
                 main.mnuViewSSHide.PerformClick()
                 main.mnuViewMenuHide.PerformClick()
                 Assert.False(main.cmnuTBHide.Enabled)
                 ' Reset and then OK in the customize dialog stores the reset toolbar order under
                 ' Settings\ToolbarLayout, which is read back below before the window closes.
                 Answering(Sub() Click(main, "mnuToolsTBCustomize_Click"),
                           Sub(f As Form)
                               Press(f, "btnReset")
                               Press(f, "btnOK")
                           End Sub)
             End Sub)
        Dim layout As String = GetSetting(My.Application.Info.Title, "Settings", "ToolbarLayout")
        CloseMain(main)
        ' The stored layout is a string of 28 characters, and its last character is expected to
        ' have the code 27 + 32 + 100 = 159.
        Assert.Equal(28, layout.Length)
        Assert.Equal(27 + 32 + 100, Asc(layout(27)))
        ' The second start passes the saved values as settings, so each assertion checks that a
        ' value written by the first run is read back on startup.
        main = StartMain("Collapsed", "True", "MenuVisible", "False", "StatusbarVisible", "False", "ToolbarLayout", layout)
        OnUI(Sub()
                 Assert.True(main.splV.Panel2Collapsed)
                 Assert.False(main.mnuMain.Visible)
                 Assert.False(main.stsStatus.Visible)
                 Assert.True(main.tbaToolbar.Visible)
                 Assert.False(main.Separator8.Available)
                 Assert.True(main.tbtnFileClose.Available)
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub ANarrowWindowSavesEveryButtonAndTheToolbarTakesTheHiddenMenusPlace()
        ' inPanel holds when the toolbar lies within the top tool strip panel over all but at most
        ' one pixel of its height.
        Dim inPanel As Func(Of MainForm, Boolean) =
            Function(m) Rectangle.Intersect(m.tstMain.TopToolStripPanel.ClientRectangle, m.tbaToolbar.Bounds).Height >= m.tbaToolbar.Height - 1
        ' The narrow window leaves some toolbar buttons unavailable, and hidden counts them before
        ' the layout is customized.
        Dim main As MainForm = StartMain("Path", NewFolder(), "MainWidth2", "400")
        Dim hidden As Integer
        OnUI(Sub()
                 hidden = main.tbaToolbar.Items.Cast(Of ToolStripItem).Count(Function(b) Not b.Available)
                 Answering(Sub() Click(main, "mnuToolsTBCustomize_Click"),
                           Sub(f As Form)
                               ' Moving Rename All down and back up leaves the order as it was,
                               ' but pressing OK still writes the layout, hidden buttons included.
                               CType(f, CustomizeForm).lstVis.SelectedItem = "Rename All"
                               Press(f, "btnDown")
                               Press(f, "btnUp")
                               Press(f, "btnOK")
                           End Sub)
                 ' With the menu hidden, the toolbar must sit in the top panel. After the menu
                 ' returns, the toolbar must lie below it and still inside the panel.
                 main.mnuViewMenuHide.PerformClick()
                 Assert.True(inPanel(main))
                 main.mnuViewMenuHide.PerformClick()
                 Assert.True(main.mnuMain.Height > 1 AndAlso main.tbaToolbar.Top >= main.mnuMain.Bottom AndAlso inPanel(main))
             End Sub)
        Dim layout As String = GetSetting(My.Application.Info.Title, "Settings", "ToolbarLayout")
        CloseMain(main)
        ' Each character with a code of 132 or more is counted as a hidden button, and that count
        ' must match the buttons the narrow window had hidden.
        Assert.Equal(hidden, layout.Count(Function(c) Asc(c) >= 132))
        ' Restarted narrow with the menu off, the toolbar read from the saved layout is expected
        ' in the top panel again.
        main = StartMain("MainWidth2", "400", "MenuVisible", "False", "ToolbarLayout", layout)
        OnUI(Sub() Assert.True(inPanel(main)))
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub MoveUpPassesAHiddenButtonWhileTheToolbarIsHidden()
        Dim main As MainForm = StartMain("Path", NewFolder())
        OnUI(Sub()
                 ' The toolbar is hidden first, so the customize dialog works on buttons that are
                 ' not shown.
                 main.mnuViewTBHide.PerformClick()
                 Answering(Sub() Click(main, "mnuToolsTBCustomize_Click"),
                           Sub(f As Form)
                               Dim customize As CustomizeForm = Assert.IsType(Of CustomizeForm)(f)
                               ' After List All is removed, one press of Up on Validate All must
                               ' leave the restarted window showing its first four available
                               ' buttons in the order asserted below.
                               customize.lstVis.SelectedItem = "List All"
                               Press(f, "btnRemove")
                               customize.lstVis.SelectedItem = "Validate All"
                               Press(f, "btnUp")
                               Press(f, "btnOK")
                           End Sub)
             End Sub)
        Dim layout As String = GetSetting(My.Application.Info.Title, "Settings", "ToolbarLayout")
        CloseMain(main)
        main = StartMain("ToolbarLayout", layout)
        OnUI(Sub() Assert.Equal(New String() {"Rename All", "Move and Rename All", "Validate All", "Copy and Rename All"},
                                main.tbaToolbar.Items.Cast(Of ToolStripItem).Where(Function(b) b.Available).Take(4).Select(Function(b) b.Text)))
        CloseMain(main)
    End Sub

End Class

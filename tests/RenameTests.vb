''' <summary>J4: renaming the selected file after RenameForm's confirmation.</summary>
Public Class RenameTests

    <Fact>
    Public Sub SelectedFileTakesItsInternalNameAfterConfirmation()
        Dim folder As String = NewFolder()
        ' The copied font's internal name is expected to give "DejaVu Sans.ttf".
        File.Copy(DejaVu, Path.Combine(folder, "x.ttf"))
        Dim main As MainForm = StartMain("Path", folder)
        OnUI(Sub()
                 main.lstFiles.SelectedItem = "x.ttf"
                 ' Only one confirmation is expected, and it names the old file.
                 Dim said As List(Of String) = Answering(Sub() Click(main, "mnuFileRename_Click"), "btnYes")
                 Assert.Contains("'x.ttf'", said.Single())
             End Sub)
        CloseMain(main)
        Assert.Equal(New String() {"DejaVu Sans.ttf"}, FilesOf(folder))
    End Sub

    <Fact>
    Public Sub RenameToTheSelectedText()
        Dim folder As String = TestFonts("min.ttf")
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        InfoOf(main, "min.ttf")
        Dim inside As Point
        OnUI(Sub()
                 ' The words "font file" in the panel text are selected as the new name.
                 main.txtFontNameInfo.SelectionStart = main.txtFontNameInfo.Text.IndexOf("font file")
                 main.txtFontNameInfo.SelectionLength = "font file".Length
                 ' The screen point is read on the UI thread for the mouse move below.
                 inside = main.txtFontNameInfo.PointToScreen(New Point(20, 10))
             End Sub)
        ' A right-click in the panel opens the program's own menu.
        XDoTool("mousemove " & inside.X & " " & inside.Y & " click 3")
        ' WaitFor returns whether the menu became visible, so a menu that never opens fails here.
        Assert.True(WaitFor(Function() main.cmnuTextStrip.Visible))
        OnUI(Sub() Answering(Sub() main.cmnuTxtRenameToSel.PerformClick(), "btnYes"))
        CloseMain(main)
        Assert.Equal(New String() {"font file.ttf"}, FilesOf(folder))
    End Sub

    <Fact>
    Public Sub Type1CompanionsFollowAndCancelAllStops()
        Dim folder As String = TestFonts("min.pfb", "min.pfm", "min.afm", "min.ttf")
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        OnUI(Sub()
                 main.lstFiles.SelectedItem = "min.pfb"
                 ' Yes renames the .pfb and then the .pfm. Abort at the .afm stops the rest, so
                 ' min.afm keeps its name and min.ttf, never selected, is untouched.
                 Answering(Sub() Click(main, "mnuFileRename_Click"), "btnYes", "btnYes", "btnAbort")
             End Sub)
        CloseMain(main)
        Assert.Equal(New String() {"Test Regular.pfb", "Test Regular.pfm", "min.afm", "min.ttf"},
                     FilesOf(folder))
    End Sub

End Class

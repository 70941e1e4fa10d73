''' <summary>J14: the Options dialog.</summary>
Public Class OptionsTests

    <Fact>
    Public Sub OkSavesTheChangedFileTypesAndRelistsCancelKeepsThem()
        Dim folder As String = TestFonts("min.ttf", "min.otf", "min.fon")
        Dim main As MainForm = StartMain("Path", folder)
        OnUI(Sub()
                 ' With the stored pattern the list holds the .otf and .ttf files but not min.fon.
                 ' The names are sorted because list order is not part of the check.
                 Assert.Equal(New String() {"min.otf", "min.ttf"}, main.lstFiles.Items.Cast(Of String).OrderBy(Function(s) s))
                 Answering(Sub() main.mnuToolsOptions.PerformClick(),
                           Sub(f As Form)
                               Dim options As OptionsForm = Assert.IsType(Of OptionsForm)(f)
                               ' Unchecking OTF and checking FON relists the folder at once and
                               ' saves a pattern in which the TTF box brings both *.ttf and *.ttc.
                               options.chkOTF.Checked = False
                               options.chkFON.Checked = True
                               Press(f, "btnOK")
                           End Sub)
                 Assert.Equal(New String() {"min.fon", "min.ttf"}, main.lstFiles.Items.Cast(Of String).OrderBy(Function(s) s))
                 Assert.Equal("*.ttf;*.ttc;*.pfb;*.fon", GetSetting(My.Application.Info.Title, "Settings", "Pattern"))
                 Answering(Sub() main.mnuToolsOptions.PerformClick(),
                           Sub(f As Form)
                               ' Cancel after unchecking TTF must leave both the saved pattern and
                               ' the listed min.ttf as they were.
                               CType(f, OptionsForm).chkTTF.Checked = False
                               Press(f, "btnCancel")
                           End Sub)
                 Assert.Equal("*.ttf;*.ttc;*.pfb;*.fon", GetSetting(My.Application.Info.Title, "Settings", "Pattern"))
                 Assert.Contains("min.ttf", main.lstFiles.Items.Cast(Of String))
                 ' A rejected OK followed by the title-bar close keeps the stored types.
                 Dim dialog As OptionsForm = Nothing
                 Dim said As List(Of String) = Answering(Sub() main.mnuToolsOptions.PerformClick(),
                           Sub(f As Form)
                               dialog = CType(f, OptionsForm)
                               ' All five type boxes are cleared so that OK is refused.
                               For Each box As CheckBox In {dialog.chkTTF, dialog.chkOTF, dialog.chkPFB, dialog.chkFON, dialog.chkEPS}
                                   box.Checked = False
                               Next
                               ' OK is pressed through BeginInvoke, after this handler returns, so
                               ' that Answering can answer the resulting warning with the second
                               ' handler.
                               f.BeginInvoke(Sub() Press(f, "btnOK"))
                           End Sub,
                           Sub(f As Form)
                               ' The warning is dismissed, and then the dialog is closed without
                               ' OK or Cancel, which must not save the cleared boxes.
                               Press(f, "OK")
                               dialog.BeginInvoke(Sub() dialog.Close())
                           End Sub)
                 ' said(1) is the text of the second form answered, the warning.
                 Assert.Contains("You must check at least one type", said(1))
                 Assert.Equal("*.ttf;*.ttc;*.pfb;*.fon", GetSetting(My.Application.Info.Title, "Settings", "Pattern"))
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub DefaultsResetTheShownTab()
        ' The start values differ from the defaults on both tabs, so each reset can be seen in the
        ' saved settings.
        Dim main As MainForm = StartMain("Path", NewFolder(), "Pattern", "*.fon", "CopyPath", "Elsewhere")
        OnUI(Sub()
                 Answering(Sub() main.mnuToolsOptions.PerformClick(),
                           Sub(f As Form)
                               Dim options As OptionsForm = Assert.IsType(Of OptionsForm)(f)
                               ' Defaults is pressed once per tab. The asserted values show that
                               ' it resets the file types on the first tab and the copy path on
                               ' the second.
                               options.tabOptions.SelectedIndex = 0
                               Press(f, "btnDefaults")
                               options.tabOptions.SelectedIndex = 1
                               Press(f, "btnDefaults")
                               Press(f, "btnOK")
                           End Sub)
                 Assert.Equal("*.ttf;*.ttc;*.otf;*.pfb", GetSetting(My.Application.Info.Title, "Settings", "Pattern"))
                 Assert.Equal("NewFonts", GetSetting(My.Application.Info.Title, "Settings", "CopyPath"))
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub NoConfirmIsReadBackAndDeletesWithoutAsking()
        Dim folder As String = TestFonts("min.ttf", "min.otf")
        Dim main As MainForm = StartMain("Path", folder, "RecycleBinOpt", "0", "NoConfirmOpt", "1")
        OnUI(Sub()
                 Answering(Sub() main.mnuToolsOptions.PerformClick(),
                           Sub(f As Form)
                               ' The box shows the stored NoConfirmOpt value of 1.
                               Assert.True(CType(f, OptionsForm).chkNoConfirm.Checked)
                               Press(f, "btnCancel")
                           End Sub)
                 main.lstFiles.SelectedItem = "min.otf"
                 ' Delete runs outside Answering, so no confirmation may appear. RecycleBinOpt 0
                 ' lets the file disappear from the folder.
                 Click(main, "mnuFileDelete_Click")
             End Sub)
        CloseMain(main)
        Assert.Equal(New String() {"min.ttf"}, FilesOf(folder))
    End Sub

    <Fact>
    Public Sub AFullCopyPathIsAbsoluteAndCreatedOnRequest()
        Dim folder As String = TestFonts("min.ttf")
        Dim target As String = NewFolder()
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        OnUI(Sub()
                 Answering(Sub() main.mnuToolsOptions.PerformClick(),
                           Sub(f As Form)
                               ' A full path is taken as it stands and shown in the status bar,
                               ' not joined to the font folder.
                               CType(f, OptionsForm).txtCopyPath.Text = target
                               Press(f, "btnOK")
                           End Sub)
                 Assert.Equal("Path: " & target, main.stsSub.Text)
                 ' Copy All writes the renamed copy into the target and leaves the original and
                 ' the log in the font folder.
                 main.mnuFolderCopyAll.PerformClick()
                 Dim said As List(Of String) = Answering(Sub() main.mnuToolsOptions.PerformClick(),
                           Sub(f As Form)
                               ' The new subfolder does not exist yet, so OK asks whether to
                               ' create it and "Yes" answers. said(1) is that question.
                               CType(f, OptionsForm).txtCopyPath.Text = Path.Combine(target, "new")
                               ' Pressed after this answer returns, so that the question it asks is answered too.
                               f.BeginInvoke(Sub() Press(f, "btnOK"))
                           End Sub, "Yes")
                 Assert.Contains("does not exist. Want to create it?", said(1))
             End Sub)
        CloseMain(main)
        ' The source keeps min.ttf, while the target holds Test.ttf, so the copy was renamed on
        ' the way.
        Assert.Equal(New String() {"FontRenamer.log", "min.ttf"}, FilesOf(folder))
        Assert.Equal(New String() {"Test.ttf"}, FilesOf(target))
        Assert.True(Directory.Exists(Path.Combine(target, "new")))
    End Sub

End Class

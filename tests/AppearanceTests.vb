''' <summary>J12: text font size, colours and defaults, saved and restored.</summary>
Public Class AppearanceTests

    <Fact>
    Public Sub FontSizeKeysAndBackColourAreSavedRestoredAndReset()
        ' BackARGB holds a signed ARGB integer as text, as Color.ToArgb gives it.
        Dim main As MainForm = StartMain("Path", NewFolder(), "FontSize", "10", "BackARGB", CStr(Color.LightBlue.ToArgb()))
        OnUI(Sub()
                 Assert.Equal(Color.LightBlue.ToArgb(), main.lstFiles.BackColor.ToArgb())
                 ' Ctrl+Shift+period raises the text size by one point, from 10 to 11.
                 CallPrivate(main, "MainForm_KeyDown", main, New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.OemPeriod))
                 Assert.Equal(11.0F, main.txtFontNameInfo.Font.Size)
             End Sub)
        CloseMain(main)
        ' Started with no keys, the form expects the 8-point default.
        main = StartMain()
        OnUI(Sub() Assert.Equal(8.0F, main.tvDirs.Font.Size))
        CloseMain(main)
        main = StartMain("Path", NewFolder(), "FontSize", "11")
        OnUI(Sub()
                 ' Ctrl+Shift+comma lowers 11 to 10, and the new size is already saved before the
                 ' form closes.
                 CallPrivate(main, "MainForm_KeyDown", main, New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.Oemcomma))
                 Assert.Equal("10", GetSetting(My.Application.Info.Title, "Settings", "FontSize"))
                 ' Defaults resets the size to 8 and saves "8" at once.
                 main.mnuViewDefaults.PerformClick()
                 Assert.Equal(8.0F, main.lstFiles.Font.Size)
                 Assert.Equal("8", GetSetting(My.Application.Info.Title, "Settings", "FontSize"))
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub TheUnicodeFontSwitchesOnlyWhenInstalledAndBack()
        ' The Unicode font is set to a name that is not installed, so the first click only shows a
        ' message, answered with OK.
        Dim main As MainForm = StartMain("Path", NewFolder(), "Unicode", "No Such Font")
        OnUI(Sub()
                 Dim said As List(Of String) = Answering(Sub() main.mnuViewTextFontUnicode.PerformClick(), "OK")
                 Assert.Contains("is not installed on your system", said.Single())
                 Options().gstrUnicode = "DejaVu Sans"
                 main.mnuViewTextFontUnicode.PerformClick()
                 Assert.Equal("DejaVu Sans", main.lstFiles.Font.Name)
                 Assert.True(main.tbtnUnicode.Checked)
                 ' A second click switches back and leaves the 8-point size unchanged.
                 main.mnuViewTextFontUnicode.PerformClick()
                 Assert.False(main.tbtnUnicode.Checked)
                 Assert.Equal(8.0F, main.lstFiles.Font.Size)
             End Sub)
        CloseMain(main)
    End Sub

End Class

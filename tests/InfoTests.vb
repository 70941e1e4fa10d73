''' <summary>J3: the font name information of the selected file.</summary>
Public Class InfoTests

    <Fact>
    Public Sub InfoPanelShowsTheFacesAndCopyrightsOfAPeFon()
        Dim folder As String = NewFolder()
        MakePeFon(Path.Combine(folder, "pix.fon"), "Pixel Sans Bold", "Pixel Sans Italic")
        Dim main As MainForm = StartMain("Path", folder, "Pattern", "*.fon")
        Dim text As String = InfoOf(main, "pix.fon")
        CloseMain(main)
        Assert.Contains("New font file name:" & vbTab & "Pixel Sans Bold.fon", text)
        ' The trailing vbCrLf checks that the family name ends at "Pixel Sans" and is not the full
        ' face name.
        Assert.Contains("Family name:" & vbTab & "Pixel Sans" & vbCrLf, text)
        Assert.Contains("Face name 2:" & vbTab & "Pixel Sans Italic", text)
        Assert.Contains("Copyright 2:" & vbTab & "(c) 2", text)
    End Sub

    <Fact>
    Public Sub HexViewAndTheRelatedFilesOfAPfbAreShown()
        Dim folder As String = TestFonts("head.ttf", "min.pfb", "min.afm")
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        InfoOf(main, "head.ttf")
        OnUI(Sub()
                 ' The first click switches the panel to the hex view of the TrueType header. The
                 ' second switches it back, so the later InfoOf call reads name information again.
                 main.mnuViewHexData.PerformClick()
                 Assert.Contains("File information:" & vbCrLf & "File signature (sfnt version)", main.txtFontNameInfo.Text)
                 Assert.Contains("Font created" & vbTab, main.txtFontNameInfo.Text)
                 main.mnuViewHexData.PerformClick()
             End Sub)
        InfoOf(main, "min.pfb")
        OnUI(Sub()
                 ' min.afm sits beside min.pfb but no .inf file does, so the AFM item of the panel
                 ' menu is offered and the INF item is not.
                 Assert.True(main.cmnuTxtAFM.Available)
                 Assert.False(main.cmnuTxtINF.Available)
                 main.cmnuTxtAFM.PerformClick()
                 Assert.Contains("StartFontMetrics 2.0", main.txtFontNameInfo.Text)
                 ' Select All shows that the AFM text is added below the name information instead
                 ' of replacing it.
                 main.cmnuTxtSelectAll.PerformClick()
                 Assert.StartsWith("Old font file name:", main.txtFontNameInfo.SelectedText)
                 Assert.Contains("EndFontMetrics", main.txtFontNameInfo.SelectedText)
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub HeadersKeepTheirLastCommentAndTurnLfCrIntoOneLineBreak()
        Dim folder As String = TestFonts("min.eps", "lfcr.pfb")
        Dim main As MainForm = StartMain("Path", folder, "Pattern", "*.pfb;*.eps", "ValidateOpt", "0")
        Dim eps As String = InfoOf(main, "min.eps")
        Dim pfb As String = InfoOf(main, "lfcr.pfb")
        CloseMain(main)
        ' The EPS header text is expected to end at its last comment line, with nothing after
        ' "%%EndComments".
        Assert.EndsWith("%%EndComments", eps)
        Assert.Contains("New file name:" & vbTab & "MyTitle", eps)
        ' The lines of lfcr.pfb end in LF CR, and each pair has to come out as a single vbCrLf,
        ' not as two line breaks.
        Assert.Contains("T" & vbCrLf & "/FullName (LFCR Test) readonly def" & vbCrLf & "/x 1 def" & vbCrLf, pfb)
    End Sub

End Class

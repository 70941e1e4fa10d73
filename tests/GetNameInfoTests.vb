''' <summary>The names GetNameInfo reads from each supported type, and its messages.</summary>
Public Class GetNameInfoTests

    ''' <summary>
    ''' This is the label that opens the info-text line naming where the new name came from. A tab
    ''' separates the label from the source.
    ''' </summary>
    Private Const Source As String = "New font file name source:" & vbTab

    <Fact>
    Public Sub SfntFontsAreNamedByTheirBestFullName()
        Dim folder As String = TestFonts("min.ttf", "min.otf", "min.ttc", "mac.ttf")
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        ' NameInfo fills the old folder, base and extension fields and calls GetNameInfo. It
        ' returns the new base, the new extension and the info text, in that order.
        Dim ttf As String() = NameInfo(main, Path.Combine(folder, "min.ttf"))
        Dim otf As String() = NameInfo(main, Path.Combine(folder, "min.otf"))
        Dim ttc As String() = NameInfo(main, Path.Combine(folder, "min.ttc"))
        Dim mac As String() = NameInfo(main, Path.Combine(folder, "mac.ttf"))
        CloseMain(main)
        ' Take(2) compares base and extension exactly. The info text at index 2 is only checked
        ' with Contains, since it holds more lines.
        Assert.Equal({"Test", ".ttf"}, ttf.Take(2))
        Assert.Contains(Source & "MS Unicode US English full font name", ttf(2))
        Assert.Equal({"Test", ".otf"}, otf.Take(2))
        Assert.Equal({"TTC", ".ttc"}, ttc.Take(2))
        ' mac.ttf is named from a Mac Roman record, as the source line asserted below shows.
        Assert.Equal({"MacName", ".ttf"}, mac.Take(2))
        Assert.Contains(Source & "Mac Roman English full font name", mac(2))
    End Sub

    <Fact>
    Public Sub Type1FilesAreNamedByFullNameOrFontName()
        Dim folder As String = TestFonts("min.pfb", "min.pfa", "min.pfm", "min.afm", "one.inf")
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        Dim full As String() = NameInfo(main, Path.Combine(folder, "min.pfb"))
        Dim pfa As String() = NameInfo(main, Path.Combine(folder, "min.pfa"))
        Dim pfm As String() = NameInfo(main, Path.Combine(folder, "min.pfm"))
        Dim afm As String() = NameInfo(main, Path.Combine(folder, "min.afm"))
        Dim inf As String() = NameInfo(main, Path.Combine(folder, "one.inf"))
        ' Options() returns the OptionsForm instance whose fields the program reads. Setting
        ' gblnFontNameOpt switches the .pfb name from "Test Regular" to the hyphenated
        ' "Test-Regular".
        OnUI(Sub() Options().gblnFontNameOpt = True)
        Dim fontName As String() = NameInfo(main, Path.Combine(folder, "min.pfb"))
        CloseMain(main)
        Assert.Equal({"Test Regular", ".pfb"}, full.Take(2))
        Assert.Contains(Source & "/FullName", full(2))
        Assert.Equal({"Test-Regular", ".pfb"}, fontName.Take(2))
        Assert.Equal({"Test PFA", ".pfa"}, pfa.Take(2))
        ' PFM, AFM and INF files get "See PFB file" as their base name, while the info text still
        ' lists the names read from them.
        Assert.Equal({"See PFB file", ".pfm"}, pfm.Take(2))
        Assert.Contains("Win (Family) Name(STRING): " & vbTab & "Test" & vbCrLf, pfm(2))
        Assert.Contains("PS (Font) Name (STRING): " & vbTab & "Test-Regular", pfm(2))
        Assert.Equal({"See PFB file", ".afm"}, afm.Take(2))
        Assert.Contains("FontName Test", afm(2))
        Assert.Equal({"See PFB file", ".inf"}, inf.Take(2))
    End Sub

    <Fact>
    Public Sub BitmapFontsAreNamedByTheFirstFaceOrTheFamily()
        Dim folder As String = TestFonts("min.fon")
        ' A PE .fon with two faces sits beside the tool's min.fon, so both kinds of bitmap font
        ' are read.
        MakePeFon(Path.Combine(folder, "pe.fon"), "Pixel Sans Bold", "Pixel Sans Italic")
        Dim main As MainForm = StartMain("Path", folder, "ValidateOpt", "0")
        Dim ne As String() = NameInfo(main, Path.Combine(folder, "min.fon"))
        Dim pe As String() = NameInfo(main, Path.Combine(folder, "pe.fon"))
        ' With gblnFamilyNameOpt set, min.fon takes its family name. pe.fon is expected to give
        ' "Pixel Sans", the part both its faces share.
        OnUI(Sub() Options().gblnFamilyNameOpt = True)
        Dim neFamily As String() = NameInfo(main, Path.Combine(folder, "min.fon"))
        Dim peFamily As String() = NameInfo(main, Path.Combine(folder, "pe.fon"))
        CloseMain(main)
        Assert.Equal({"TestFace", ".fon"}, ne.Take(2))
        Assert.Contains("Family name:" & vbTab & "Test Family", ne(2))
        Assert.Equal({"Pixel Sans Bold", ".fon"}, pe.Take(2))
        Assert.Equal("Test Family", neFamily(0))
        Assert.Contains(Source & "Font family name", neFamily(2))
        Assert.Equal("Pixel Sans", peFamily(0))
    End Sub

    <Fact>
    Public Sub PostScriptFilesAreNamedByTheirTitle()
        Dim folder As String = TestFonts("min.eps", "noend.eps")
        ' The copy has the same contents under an .ai extension, and it is expected to yield the
        ' same title.
        File.Copy(Path.Combine(folder, "min.eps"), Path.Combine(folder, "art.ai"))
        Dim main As MainForm = StartMain("Path", folder)
        Dim eps As String() = NameInfo(main, Path.Combine(folder, "min.eps"))
        Dim ai As String() = NameInfo(main, Path.Combine(folder, "art.ai"))
        ' noend.eps still yields "MyTitle" with the extension .eps.
        Dim noEnd As String() = NameInfo(main, Path.Combine(folder, "noend.eps"))
        CloseMain(main)
        Assert.Equal({"MyTitle", ".eps"}, eps.Take(2))
        Assert.Contains("New file name source:" & vbTab & "%%Title", eps(2))
        Assert.Equal({"MyTitle", ".ai"}, ai.Take(2))
        Assert.Equal({"MyTitle", ".eps"}, noEnd.Take(2))
    End Sub

    <Fact>
    Public Sub EmptyUnknownAndRefusedFilesGetTheirMessages()
        Dim folder As String = NewFolder()
        ' For these three files the message lands in the base-name slot, index 0, which is all
        ' that is read back.
        File.WriteAllBytes(Path.Combine(folder, "zero.ttf"), New Byte() {})
        File.WriteAllText(Path.Combine(folder, "junk.ttf"), "JUNKJUNKJUNKJUNK")
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "text")
        Dim main As MainForm = StartMain("Path", folder)
        Dim zero As String = NameInfo(main, Path.Combine(folder, "zero.ttf"))(0)
        Dim junk As String = NameInfo(main, Path.Combine(folder, "junk.ttf"))(0)
        Dim notes As String = NameInfo(main, Path.Combine(folder, "notes.txt"))(0)
        CloseMain(main)
        Assert.StartsWith("Zero length file.", zero)
        Assert.StartsWith("Invalid file: File signature not recognized (0x4A554E4B).", junk)
        ' Equal rather than StartsWith: nothing follows this message, unlike the two above.
        Assert.Equal("Renaming not supported for this file type.", notes)
    End Sub

    <Fact>
    Public Sub NamesAreFixedUpByTheConversionOptions()
        Dim main As MainForm = StartMain("Path", NewFolder())
        ' fix calls the private strFixUpName. The option fields set below build on one another, so
        ' each assertion depends on every earlier setting.
        Dim fix As Func(Of String, String) = Function(name) CStr(CallPrivate(main, "strFixUpName", name))
        OnUI(Sub()
                 Options().gshrSpaceOpt = 1
                 Options().gshrOtherOpt = 1
                 ' Space option 1 and other option 1 both give hyphens, turning "A B:C" into
                 ' "A-B-C".
                 Assert.Equal("A-B-C", fix("A B:C"))
                 Options().gshrSpaceOpt = 2
                 Options().gshrOtherOpt = 3
                 ' Space option 2 gives an underscore, and other option 3 drops the colon, so "A
                 ' B:C" becomes "A_BC".
                 Assert.Equal("A_BC", fix("A B:C"))
                 Options().gshrSpaceOpt = 0
                 ' With spaces kept (space option 0), this checkbox collapses inner runs and trims
                 ' the ends.
                 Options().gchkExSpacesOpt = CheckState.Checked
                 Assert.Equal("A B", fix("  A   B  "))
                 Options().gshrCompatOpt = 0
                 ' Compat option 0 drops the "é", while option 2 keeps it.
                 Assert.Equal("Caf", fix("Café"))
                 Options().gshrCompatOpt = 2
                 Assert.Equal("Café", fix("Café"))
                 Options().gchkExPeriodsOpt = CheckState.Checked
                 ' Runs of periods collapse to one, and leading and trailing ones go.
                 Assert.Equal("A.B", fix("..A...B.."))
                 Options().gshrOtherOpt = 0
                 ' With other option 0 the colon is left in, so the name is refused with a
                 ' message.
                 Assert.StartsWith("Internal file name contains invalid character(s).", fix("A:B"))
                 ' A code-page name converts to its characters alone, with no NUL after them.
                 Assert.Equal("AB", CStr(CallPrivate(main, "UnicodeFromCP", "A" & vbNullChar & "B", 932, False)))
             End Sub)
        CloseMain(main)
    End Sub

End Class

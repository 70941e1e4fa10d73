''' <summary>J5: deleting the selected files after DeleteForm's confirmation.</summary>
Public Class DeleteTests

    <Fact>
    Public Sub EachSelectedFileIsDeletedOrSkippedAsAnswered()
        Dim folder As String = TestFonts("min.ttf", "min.otf")
        Dim main As MainForm = StartMain("Path", folder, "RecycleBinOpt", "0")
        OnUI(Sub()
                 main.lstFiles.SetSelected(main.lstFiles.Items.IndexOf("min.otf"), True)
                 main.lstFiles.SetSelected(main.lstFiles.Items.IndexOf("min.ttf"), True)
                 ' Each confirmation is answered by the file it names: Yes for 'min.otf', No for
                 ' any other.
                 Dim deleteOtfOnly As Action(Of Form) = Sub(f) Press(f, If(DialogText(f).Contains("'min.otf'"), "btnYes", "btnNo"))
                 ' Two replies are queued, one per selected file. A count of two shows that each
                 ' file got its own dialog.
                 Dim said As List(Of String) = Answering(Sub() Click(main, "mnuFileDelete_Click"), deleteOtfOnly, deleteOtfOnly)
                 Assert.Equal(2, said.Count)
                 Assert.Equal(New String() {"min.ttf"}, main.lstFiles.Items.Cast(Of String))
             End Sub)
        CloseMain(main)
        ' These disk checks come after CloseMain, so they test the files themselves, not just the
        ' list.
        Assert.False(File.Exists(Path.Combine(folder, "min.otf")))
        Assert.True(File.Exists(Path.Combine(folder, "min.ttf")))
    End Sub

End Class

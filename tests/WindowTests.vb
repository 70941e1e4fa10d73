Imports System.Runtime.InteropServices

''' <summary>J18 dragging a file out of the list, J19 volume messages and J20 closing.</summary>
Public Class WindowTests

    <Fact>
    Public Sub ALeftPressOnAFileArmsTheDragOfThatFile()
        Dim folder As String = TestFonts("min.ttf", "min.otf")
        Dim main As MainForm = StartMain("Path", folder)
        OnUI(Sub()
                 Dim second As Rectangle = main.lstFiles.GetItemRectangle(1)
                 ' OnMouseDown is called directly with a left press two pixels inside the second
                 ' item's rectangle.
                 CallPrivate(main.lstFiles, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, second.X + 2, second.Y + 2, 0))
                 ' The press must record item 1 and a drag box around the pressed point.
                 Assert.Equal(1, GetPrivate(main, "indexOfItem"))
                 Assert.True(CType(GetPrivate(main, "dragBox"), Rectangle).Contains(second.X + 2, second.Y + 2))
                 ' Releasing the button without moving clears the drag box to Rectangle.Empty.
                 CallPrivate(main.lstFiles, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, second.X + 2, second.Y + 2, 0))
                 Assert.Equal(Rectangle.Empty, GetPrivate(main, "dragBox"))
             End Sub)
        ' Dragged onto another window, the file arrives as its path on this system.
        Dim dropped As String = Nothing
        Dim target As Form = Nothing
        Dim from, onto As Point
        Dim file As String = Nothing
        OnUI(Sub()
                 file = CStr(main.lstFiles.Items(1))
                 ' A plain form at the screen's top left accepts a copy drop and keeps the first
                 ' dropped path.
                 target = New Form With {.AllowDrop = True, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(200, 200)}
                 AddHandler target.DragEnter, Sub(s, e) e.Effect = DragDropEffects.Copy
                 AddHandler target.DragDrop, Sub(s, e) dropped = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
                 target.Show()
                 ' DoEvents lets the new form show before its screen point is taken.
                 Application.DoEvents()
                 from = main.lstFiles.PointToScreen(main.lstFiles.GetItemRectangle(1).Location + New Size(2, 2))
                 onto = target.PointToScreen(New Point(100, 100))
             End Sub)
        ' The xdotool script presses on the item, moves 20 pixels off it, then halfway, then onto
        ' the target. It pauses between steps so the drag can start and the target can see it
        ' enter before the release.
        XDoTool(String.Format("mousemove {0} {1} mousedown 1 sleep 0.2 mousemove {2} {3} sleep 0.2 mousemove {4} {5} sleep 0.2 mousemove {6} {7} sleep 0.5 mouseup 1",
                              from.X, from.Y, from.X + 20, from.Y + 20, (from.X + onto.X) \ 2, (from.Y + onto.Y) \ 2, onto.X, onto.Y))
        ' The drop arrives asynchronously, and WaitFor's result fails the test if it never does.
        Assert.True(WaitFor(Function() dropped IsNot Nothing))
        OnUI(Sub() target.Close())
        CloseMain(main)
        Assert.Equal(Path.Combine(folder, file), dropped)
    End Sub

    <Fact>
    Public Sub AVolumeArrivingRefreshesTheFileList()
        Dim folder As String = TestFonts("min.ttf")
        Dim main As MainForm = StartMain("Path", folder)
        OnUI(Sub()
                 ' new.ttf is copied in while the window is open, so it is listed only after a
                 ' refresh.
                 File.Copy(Path.Combine(folder, "min.ttf"), Path.Combine(folder, "new.ttf"))
                 ' 32 bytes leave room for the 18-byte DEV_BROADCAST_VOLUME, and device type 2 is
                 ' DBT_DEVTYP_VOLUME.
                 Dim volume As IntPtr = Marshal.AllocHGlobal(32)
                 Try
                     Marshal.StructureToPtr(New DEV_BROADCAST_VOLUME With {.dbcv_size = 18, .dbcv_devicetype = 2}, volume, False)
                     ' Another message with the same parameters is no device change.
                     CallPrivate(main, "WndProc", Message.Create(main.Handle, &H400, New IntPtr(&H8000), volume))
                     Assert.DoesNotContain("new.ttf", main.lstFiles.Items.Cast(Of String))
                     ' 0x219 is WM_DEVICECHANGE and 0x8000 is DBT_DEVICEARRIVAL. With this message
                     ' the new file must appear without any other refresh.
                     CallPrivate(main, "WndProc", Message.Create(main.Handle, &H219, New IntPtr(&H8000), volume))
                 Finally
                     ' The buffer is freed in Finally so that a failing call does not leak it.
                     Marshal.FreeHGlobal(volume)
                 End Try
                 Assert.Contains("new.ttf", main.lstFiles.Items.Cast(Of String))
             End Sub)
        CloseMain(main)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheFolderAndOffersToDeleteTheLog()
        Dim folder As String = TestFonts("min.ttf")
        File.WriteAllText(Path.Combine(folder, "FontRenamer.log"), "log")
        ' LogDelOpt 1 makes closing offer to delete the log, and RecycleBinOpt 0 lets it disappear
        ' from the folder.
        Dim main As MainForm = StartMain("Path", folder, "LogDelOpt", "1", "RecycleBinOpt", "0")
        OnUI(Sub()
                 Dim said As List(Of String) = Answering(Sub() main.Close(), "Yes")
                 Assert.Contains("delete the Font Renamer log file", said.Single())
             End Sub)
        Assert.False(File.Exists(Path.Combine(folder, "FontRenamer.log")))
        ' GetFullPath brings the stored path to the same form as folder before comparing.
        Assert.Equal(folder, Path.GetFullPath(GetSetting(My.Application.Info.Title, "Settings", "Path")))
    End Sub

End Class

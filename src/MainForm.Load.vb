' Starts up the main window and drives batch runs. Load resets the form's shared flags, reads
' saved settings, and applies them to the toolbar, window layout, fonts, colours and view options.
' It then shows the window and fills the folder tree. Command-line arguments are decoded partway
' through, so the checks on batch mode, hex display and texture come after that call. A failure
' during setup shows an error, sets mblnABEND and closes the form, while a failure while filling
' the tree falls back to another folder. When a batch command letter is set, Activated runs the
' matching folder-wide menu action and then the close command.
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs batch mode when the form is activated, which happens after Load has decoded the
    ''' arguments. Each letter maps to one folder-wide menu handler, which is called directly with
    ''' its own menu item as sender.
    ''' </summary>
    Private Sub MainForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' An empty command means interactive use. A set mblnBatchError skips both the action and
        ' the closing call below.
        If mstrBatchCmd = "" Or mblnBatchError Then Exit Sub

        If mstrBatchCmd = "r" Then
            mnuFolderRenameAll_Click(mnuFolderRenameAll, New System.EventArgs())

        ElseIf mstrBatchCmd = "m" Then
            mnuFolderMoveAll_Click(mnuFolderMoveAll, New System.EventArgs())

        ElseIf mstrBatchCmd = "y" Or mstrBatchCmd = "c" Then
            ' "y" and "c" are two letters for the same copy action.
            mnuFolderCopyAll_Click(mnuFolderCopyAll, New System.EventArgs())

        ElseIf mstrBatchCmd = "x" Then
            mnuFolderListAll_Click(mnuFolderListAll, New System.EventArgs())

        ElseIf mstrBatchCmd = "v" Then
            mnuFolderValidateAll_Click(mnuFolderValidateAll, New System.EventArgs())

        End If

        ' Reached for every non-empty command that passes the check above, including a letter no
        ' branch matches, so such a run still ends with the close command.
        mnuFileClose_Click(mnuFileClose, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Startup runs in two guarded stages in a fixed order: settings are read before anything uses
    ''' them, DecodeArgs runs before the checks that depend on the arguments, and sizes and
    ''' positions are set before the window is shown.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ActualGraphic As Graphics
        Dim cForeARGB, cBackARGB As Integer
        Dim eFStyle As FontStyle
        Dim strOSVersion As String
        Dim strFName As String
        Dim strPath As String
        Dim strToolbarLayout As String
        Dim cFSize As Integer
        Dim cButton As Integer
        Dim cBitsPixel As Integer
        Dim i As Integer
        Dim cFont As Font
        Dim hDC As IntPtr

        Try
            ' Every shared flag is reset here, before DecodeArgs runs, so values seen later come
            ' only from this start-up.
            mstrLogPath = ""
            mstrTopLogPath = ""
            mblnDirPassed = False
            mblnABEND = False
            mstrBatchCmd = ""
            mblnNoTexture = False
            mblnSubFolders = False
            mblnDrvCDROM = False
            mblnTexture = False
            mblnHexDump = False
            mblnBatchError = False
            stopWatch = New System.Diagnostics.Stopwatch
            mintExitCode = 0
            mintLogCount = 0

            intNameStatus = UNKNOWN_NAME

            ' Only names starting with the five listed prefixes count as older systems. Any other
            ' string, including names this list does not know, sets mblnRecentOS to True.
            strOSVersion = GetWinVersion()
            If strOSVersion.StartsWith("Windows 95") OrElse _
               strOSVersion.StartsWith("Windows 98") OrElse _
               strOSVersion.StartsWith("Windows NT") OrElse _
               strOSVersion.StartsWith("Windows Me") OrElse _
               strOSVersion.StartsWith("Unknown") Then

                ' OS is older than Windows 2000/XP
                mblnRecentOS = False
            Else
                mblnRecentOS = True
            End If

            ' calculate the default app height and width using DPI
            ActualGraphic = Me.CreateGraphics
            ' Scales the base size by the ratio of the screen DPI to MY_DPI. A screen at 1.5 times
            ' MY_DPI gives a default 1.5 times MY_DEFAULT_HEIGHT, rounded by CInt, and this serves
            ' as the default for the window size read below.
            DEFAULT_HEIGHT = CInt((MY_DEFAULT_HEIGHT * ActualGraphic.DpiY) / MY_DPI)
            DEFAULT_WIDTH = CInt((MY_DEFAULT_WIDTH * ActualGraphic.DpiX) / MY_DPI)
            ActualGraphic.Dispose()

            ' Get all settings first - requires OptionsForm
            OptionsForm.GetSettingsFromReg()

            ' Initialize FM names
            ResetFMNames()

            ' Any value without a colon counts as relative, for example "Fonts". "C:\Fonts" is
            ' absolute, and so is "/srv/fonts" where the system's separator is "/".
            If Not IsFullCopyPath(OptionsForm.gstrCopyPath) Then
                ' relative path
                mblnRelPath = True
            Else
                ' absolute path
                mblnRelPath = False
            End If

            ' Slots 1 to MAX_MRU are read from keys MRU1, MRU2 and so on, with an empty string for
            ' a missing key.
            For i = 1 To MAX_MRU
                mstrMRU(i) = GetSetting(My.Application.Info.Title, "Settings", "MRU" & CStr(i), "")
            Next i
            mstrMRU(5) = ""

            ' initialize the controls' names and types
            Call PopulateArrays()

            ' tbaDefault keeps the designer order of the toolbar items, and the saved layout
            ' indexes into it.
            ReDim tbaDefault(tbaToolbar.Items.Count - 1)
            tbaToolbar.Items.CopyTo(tbaDefault, 0)

            ' resize the array to accommodate all toolbar items
            ReDim tbaActual(tbaToolbar.Items.Count - 1)

            ' real quick... get the toolbar array from the registry
            strToolbarLayout = GetSetting(appName:=My.Application.Info.Title, _
                                         section:="Settings", key:="ToolbarLayout", [default]:="")
            ' Each character of the saved layout is one toolbar position. Asc minus 32 gives the
            ' default index, and adding 100 to that marks the button hidden. For example, "#" (Asc
            ' 35) is visible item 3, while a character with Asc 135 gives 103, which is hidden
            ' item 3. A layout whose length differs from the item count is ignored, and the
            ' designer order stays.
            If strToolbarLayout <> "" AndAlso strToolbarLayout.Length = tbaToolbar.Items.Count Then
                For i = 0 To strToolbarLayout.Length - 1
                    cButton = Asc(strToolbarLayout.Substring(i, 1)) - 32 'get ASCII value
                    If cButton >= 100 Then
                        cButton = cButton - 100
                        ' Items still holds the designer order here, so Items(cButton) is the same
                        ' object as tbaDefault(cButton), and the visibility set here carries into
                        ' tbaActual. An index outside the item count throws, and the first Catch
                        ' then ends the program.
                        tbaToolbar.Items(cButton).Visible = False
                    Else
                        tbaToolbar.Items(cButton).Visible = True
                    End If
                    tbaActual(i) = tbaDefault(cButton)
                Next i
                ' Replacing all the items at once puts them in the saved order.
                tbaToolbar.Items.Clear()
                tbaToolbar.Items.AddRange(tbaActual)
            End If
            tbaToolbar.CanOverflow = True

            ' Placed after the settings and toolbar are loaded, and before every check on
            ' mblnHexDump, mblnNoTexture and mstrBatchCmd.
            DecodeArgs()

            If mblnHexDump Then mnuViewHexData.Text = "Hide Hex Name Info" ' toggle

            ' Textured button backgrounds are applied only when textures are not turned off and
            ' the display has at least 24 bits per pixel. Otherwise the buttons on these forms
            ' keep their designer look.
            If mblnNoTexture = False Then
                ' check for 24 or more bit/pixel color (12 = BITSPIXEL)
                ActualGraphic = Me.CreateGraphics
                hDC = ActualGraphic.GetHdc
                cBitsPixel = MainModule.NativeMethods.GetDeviceCaps(hDC, 12)
                ' The device context is handed back before the Graphics goes: Mono cannot dispose
                ' or finalize a Graphics that still holds one.
                ActualGraphic.ReleaseHdc(hDC)
                ActualGraphic.Dispose()
                If cBitsPixel >= 24 Then
                    mblnTexture = True
                    AboutForm.btnOK.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnAdd.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnCancel.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnDown.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnHelp.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnOK.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnRemove.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnReset.BackgroundImage = My.Resources.Button98x37
                    CustomizeForm.btnUp.BackgroundImage = My.Resources.Button98x37
                    DeleteForm.btnAbort.BackgroundImage = My.Resources.Button98x37
                    DeleteForm.btnNo.BackgroundImage = My.Resources.Button98x37
                    DeleteForm.btnYes.BackgroundImage = My.Resources.Button98x37
                    OptionsForm.btnCancel.BackgroundImage = My.Resources.Button98x37
                    OptionsForm.btnDefaults.BackgroundImage = My.Resources.Button98x37
                    OptionsForm.btnHelp.BackgroundImage = My.Resources.Button98x37
                    OptionsForm.btnOK.BackgroundImage = My.Resources.Button98x37
                    RenameForm.btnAbort.BackgroundImage = My.Resources.Button98x37
                    RenameForm.btnNo.BackgroundImage = My.Resources.Button98x37
                    RenameForm.btnYes.BackgroundImage = My.Resources.Button98x37
                    StatusForm.btnStop.BackgroundImage = My.Resources.Button98x37
                End If
            End If

            ' set the main window's size and position
            Me.Width = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="MainWidth2", _
                                             [default]:=DEFAULT_WIDTH))
            Me.Height = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="MainHeight2", _
                                             [default]:=DEFAULT_HEIGHT))

            ' Width and Height are set before Left and Top so the centring defaults use them. For
            ' example, a 1920-pixel working area and an 800-pixel window give a default Left of
            ' (1920 - 800) \ 2 = 560.
            Me.Left = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="MainLeft2", _
                                             [default]:=(SystemInformation.WorkingArea.Width - Me.Width) \ 2))
            Me.Top = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="MainTop2", _
                                             [default]:=(SystemInformation.WorkingArea.Height - Me.Height) \ 2))

            ' The state is stored as a number, and only Maximized is restored. Any other stored
            ' value leaves the window state as it is.
            If CDbl(GetSetting(appName:=My.Application.Info.Title, _
                               section:="Settings", key:="WindowState", _
                               [default]:=Windows.Forms.FormWindowState.Normal)) = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
            End If

            ' set the splitter distance so the columns appear balanced on startup
            splV.SplitterDistance = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="VSplitter", _
                                             [default]:=splV.SplitterDistance - mnuMain.Height))
            ' Without saved values, the vertical splitter defaults to its designer distance less
            ' the menu height, and the horizontal splitter keeps its designer distance.
            splH.SplitterDistance = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="HSplitter", _
                                             [default]:=splH.SplitterDistance))

            ' to allow StatusForm to be positioned independent of MainForm
            cStatusLeft = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="StatusLeft", _
                                             [default]:=Me.Left + (Me.Width - StatusForm.Width) \ 2))
            ' The status position is kept in cStatusLeft and cStatusTop as well as applied. By
            ' default, StatusForm is centred over the main window's position just read.
            StatusForm.Left = cStatusLeft
            cStatusTop = CInt(GetSetting(appName:=My.Application.Info.Title, _
                                             section:="Settings", key:="StatusTop", _
                                             [default]:=Me.Top + (Me.Height - StatusForm.Height) \ 2))
            StatusForm.Top = cStatusTop

            ' set minimum container sizes, to ensure all lists are visible
            splV.Panel1MinSize = 6 * lblFiles.Height
            ' Each pane of both splitters is held to at least six times the height of lblFiles.
            splV.Panel2MinSize = 6 * lblFiles.Height
            splH.Panel1MinSize = 6 * lblFiles.Height
            splH.Panel2MinSize = 6 * lblFiles.Height

            ' A missing key counts as "True". Any stored text other than exactly "True" selects
            ' the other call.
            If GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                             key:="Collapsed", [default]:="True") = "True" Then
                Call ToggleCollapsedState(True)
            Else
                Call ToggleCollapsedState(False)
            End If

            ' assign the location of the main and toolbar
            mnuMain.Top = 0
            mnuMain.Left = 0
            tbaToolbar.Top = mnuMain.Height   ' don't set total height - messes everything up
            tbaToolbar.Left = 0
            ' mintMenuHeight takes the full menu height before a hidden menu is shrunk to 1 pixel
            ' below, so the real height stays available.
            mintMenuHeight = mnuMain.Height

            ' Each bar defaults to shown. The main-menu and context-menu texts are set to offer
            ' the opposite action.
            If GetSetting(appName:=My.Application.Info.Title, section:="Settings", key:="MenuVisible", [default]:="True") = "True" Then
                mnuMain.Visible = True
                mnuViewMenuHide.Text = "Hide Main Men&u"
                cmnuMenuHide.Text = "Hide Main Men&u"
            Else
                mnuMain.Visible = False
                mnuMain.Height = 1      ' so the toolbar takes the hidden menu's place, as in mnuViewMenuHide_Click
                mnuViewMenuHide.Text = "Show Main Men&u"
                cmnuMenuHide.Text = "Show Main Men&u"
            End If

            If GetSetting(appName:=My.Application.Info.Title, section:="Settings", key:="ToolbarVisible", [default]:="True") = "True" Then
                tbaToolbar.Visible = True
                mnuViewTBHide.Text = "Hide Toolb&ar"
                cmnuTBHide.Text = "Hide Toolb&ar"
            Else
                tbaToolbar.Visible = False
                mnuViewTBHide.Text = "Show Toolb&ar"
                cmnuTBHide.Text = "Show Toolb&ar"
            End If

            If GetSetting(appName:=My.Application.Info.Title, section:="Settings", key:="StatusbarVisible", [default]:="True") = "True" Then
                stsStatus.Visible = True
                mnuViewSSHide.Text = "Hide &Status Bar"
                cmnuSSHide.Text = "Hide &Status Bar"
            Else
                stsStatus.Visible = False
                mnuViewSSHide.Text = "Show &Status Bar"
                cmnuSSHide.Text = "Show &Status Bar"
            End If

            ' Font and colours come from separate keys, each with its own default. The style is
            ' stored as the numeric value of FontStyle, and the colours are stored as ARGB
            ' integers.
            strFName = GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                            key:="FontName", [default]:=DEFAULT_FONTNAME)
            cFSize = CInt(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                           key:="FontSize", [default]:=DEFAULT_FONTSIZE))
            eFStyle = CType(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                               key:="FontStyle", [default]:=DEFAULT_FONTSTYLE), FontStyle)
            cFont = New Font(strFName, cFSize, eFStyle)
            cForeARGB = CInt(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                               key:="ForeARGB", [default]:=DEFAULT_FORECOLOR))
            cBackARGB = CInt(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                               key:="BackARGB", [default]:=DEFAULT_BACKCOLOR))

            Call SetTextAndColors(cFont, cForeARGB, cBackARGB)

            ' load separate setting for tree control expand/select/collapse behavior
            cmnuDirExpandSelect.Checked = CBool(GetSetting(appName:=My.Application.Info.Title, _
                                                           section:="Settings", key:="ExpandSelect", _
                                                           [default]:=CStr(False)))
            ' Expand-on-select turns on hot tracking in the folder tree and swaps the menu item's
            ' image to show the state.
            If cmnuDirExpandSelect.Checked Then
                tvDirs.HotTracking = True
                cmnuDirExpandSelect.Image = My.Resources.ExpandSelectAlt
            Else
                tvDirs.HotTracking = False
                cmnuDirExpandSelect.Image = My.Resources.ExpandSelect
            End If

            ' Defaults are hidden folders off, system folders on, hidden files on and system files
            ' off.
            mnuViewHiddenFolders.Checked = CBool(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                                                           key:="HiddenFolder", [default]:=CStr(False)))
            mnuViewSystemFolders.Checked = CBool(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                                                           key:="SystemFolder", [default]:=CStr(True)))
            mnuViewHiddenFiles.Checked = CBool(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                                                           key:="HiddenFile", [default]:=CStr(True)))
            mnuViewSystemFiles.Checked = CBool(GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                                                           key:="SystemFile", [default]:=CStr(False)))

            Call SetTabStops()

            ' Batch runs stay minimized, which also makes the second stage skip showing the window
            ' and changing the cursor.
            If mstrBatchCmd <> "" Then
                Me.WindowState = FormWindowState.Minimized
            End If

            Call ResizeControls()

            Call UpdateMRU("")

            Call GetPatternBooleans()

        Catch exc As Exception
            ' On any setup error, the form closes with mblnABEND set, and Exit Sub keeps the
            ' folder-tree stage from running.
            Call DisplayErrorMsg("Program terminated. Error in procedure " & Reflection.MethodBase.GetCurrentMethod.Name & ".", exc, 8, "", "")
            mblnABEND = True
            Me.Close()
            Exit Sub
        End Try

        Try

            ' Showing the form and pumping messages lets "Loading..." appear before the folder
            ' tree is filled.
            If Me.WindowState <> FormWindowState.Minimized Then
                stsFiles.Text = "Loading..."
                Me.Show()
                Application.DoEvents()
                Me.Cursor = Cursors.AppStarting
            End If

            ' The saved folder is restored only while mblnDirPassed is still False. LastPathOpt is
            ' compared as text with DialogResult.OK, and a missing key counts as OK.
            If Not mblnDirPassed Then
                If GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                                key:="LastPathOpt", [default]:=CStr(System.Windows.Forms.DialogResult.OK)) _
                             = CStr(System.Windows.Forms.DialogResult.OK) Then

                    ' load last directory from registry
                    strPath = GetSetting(appName:=My.Application.Info.Title, section:="Settings", _
                                            key:="Path", [default]:="")
                    ' A saved folder that no longer exists falls back to the application's folder,
                    ' or to "" when that folder is a network path starting with "\\".
                    If My.Computer.FileSystem.DirectoryExists(strPath) Then
                        Call RefreshFolderTree(strPath)
                    Else
                        ' if the dir no longer exists, pass "" or the "application present dir"
                        If My.Application.Info.DirectoryPath.StartsWith("\\") Then
                            Call RefreshFolderTree("")
                        Else
                            Call RefreshFolderTree(My.Application.Info.DirectoryPath)
                        End If
                    End If
                Else
                    Call RefreshFolderTree("")
                End If

                ' Scrolls the tree so the node selected by the refresh is on screen. If nothing
                ' was selected, the tree is left as it is.
                If tvDirs.SelectedNode IsNot Nothing Then
                    tvDirs.SelectedNode.EnsureVisible()
                End If
            End If

            ' A missing Install key reads as -1, so ShowBeforeYouBegin runs when no value is
            ' stored. Any value of zero or more skips it.
            If CInt(GetSetting(appName:=My.Application.Info.Title, _
                                section:="Settings", key:="Install", _
                                [default]:="-1")) < 0 Then
                Call ShowBeforeYouBegin()
            End If

        Catch ex As Exception
            ' for some reason network (\\) resources just cause an error here...
            If My.Application.Info.DirectoryPath.StartsWith("\\") Then
                ' Errors in this stage do not end the program. Instead, the tree is refilled from
                ' the same fallback used for a missing saved folder.
                Call RefreshFolderTree("")
            Else
                Call RefreshFolderTree(My.Application.Info.DirectoryPath)
            End If
        Finally
            ' Runs whether or not an error occurred. The cursor returns to normal for a shown
            ' window, the status is refreshed, and focus goes to the folder tree if the form is
            ' enabled.
            If Me.WindowState <> FormWindowState.Minimized Then
                Me.Cursor = Cursors.Default
            End If
            Call UpdateStatus()
            If Me.Enabled Then tvDirs.Focus()
        End Try

    End Sub

End Class

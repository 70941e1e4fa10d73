' Handles the main form's menu, context-menu and toolbar commands: deleting the selected files,
' opening or deleting the log and cross-reference files of the selected folder, reopening recent
' folders, changing fonts, colors and layout, customizing the toolbar, and starting the rename,
' move, copy, list and validate runs. Every folder path is built by MakePath from
' tvDirs.SelectedNode.FullPath, so most handlers need a selected tree node. After changing files
' or layout, the handlers call RefreshFileList, UpdateStatus or ResizeControls to bring the
' display up to date. Font and color choices are saved with SaveSetting under the application
' title's "Settings" section, and the Unicode toggle reads those same keys back.
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports System.Globalization
Imports System.Text

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes each selected list entry. A name ending in .pfb runs the inner loop over every
    ''' strT1Ext index, swapping its four-character extension, so same-named companion files go too.
    ''' Any other name ends after one pass. nDelCount records whether anything was removed, which
    ''' decides if the list is refreshed on Abort and at the end.
    ''' </summary>
    Private Sub mnuFileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDelete.Click, cmnuFilDelete.Click, tbtnFileDelete.Click
        Dim bIsPFB As Boolean
        Dim nDelCount As Integer = 0
        Dim nResult As DialogResult
        Dim sFilePath As String = ""
        Dim sNameExt As String
        Dim sBaseName As String
        Try
            ' With no confirmation, no dialog interrupts the loop, so list redraw is suspended for
            ' the whole run. The Finally block calls EndUpdate under the same check so the two
            ' stay paired.
            If OptionsForm.gchkNoConfirmOpt = CheckState.Checked Then
                Cursor = Cursors.WaitCursor
                Me.lstFiles.BeginUpdate()
            End If
            For Each strFile As String In lstFiles.SelectedItems
                ' The invariant culture keeps the extension test from depending on the user's
                ' locale.
                If strFile.ToLower(CultureInfo.InvariantCulture).EndsWith(".pfb") Then
                    bIsPFB = True
                Else
                    bIsPFB = False
                End If
                ' Abort is offered only when more deletions may follow this one: several selected
                ' entries, or a .pfb whose companion files come next.
                If lstFiles.SelectedItems.Count >= 2 OrElse bIsPFB = True Then
                    DeleteForm.btnAbort.Visible = True
                Else
                    DeleteForm.btnAbort.Visible = False
                End If
                ' Assumes a four-character extension, e.g. "font.pfb" gives sNameExt ".pfb" and
                ' sBaseName "font". A name shorter than four characters makes Substring throw, and
                ' the general Catch reports it.
                sNameExt = strFile.Substring(strFile.Length - 4, 4)
                sBaseName = strFile.Substring(0, strFile.Length - 4)
                ' For non-.pfb names sNameExt keeps the original extension. Only index 0 is ever
                ' reached, because a missing file exits the sub and an existing one hits the Exit
                ' For below.
                For i As Integer = 0 To UB_T1EXT
                    If bIsPFB = True Then
                        sNameExt = strT1Ext(i)
                    End If
                    sFilePath = MakePath(tvDirs.SelectedNode.FullPath, sBaseName & sNameExt)
                    If Not My.Computer.FileSystem.FileExists(sFilePath) Then
                        ' Only a missing first candidate counts as a missing file and ends the
                        ' whole operation. A missing companion at a later index is skipped
                        ' silently.
                        If i <= 0 Then
                            DisplayFileMissing(sFilePath)
                            RefreshFileList()
                            ' The shared DeleteForm instance is closed on every early exit from
                            ' the loop.
                            DeleteForm.Close()
                            Exit Sub
                        End If
                    Else
                        If OptionsForm.gchkNoConfirmOpt = CheckState.Checked Then
                            nResult = DialogResult.Yes
                        Else
                            ' Passes the name being deleted to the confirmation dialog.
                            DeleteForm.gstrOldName = sBaseName & sNameExt
                            ' KeyPreview is off only while the modal dialog is open and is
                            ' restored straight after, the same pattern as the toolbar customize
                            ' handler.
                            Me.KeyPreview = False
                            nResult = DeleteForm.ShowDialog(Me)
                            Me.KeyPreview = True
                        End If
                        If nResult = DialogResult.Yes Then
                            ' Clearing attributes first lets a read-only file be deleted instead
                            ' of failing.
                            IO.File.SetAttributes(sFilePath, IO.FileAttributes.Normal)
                            If OptionsForm.gchkBinOpt = CheckState.Checked Then
                                ' With UICancelOption.DoNothing, a cancel in the shell's error
                                ' dialog is ignored instead of raising an exception.
                                My.Computer.FileSystem.DeleteFile(sFilePath, UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin, UICancelOption.DoNothing)
                            Else
                                My.Computer.FileSystem.DeleteFile(sFilePath, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently, UICancelOption.DoNothing)
                            End If
                            nDelCount += 1
                        ElseIf nResult = DialogResult.Abort Then
                            If nDelCount > 0 Then
                                RefreshFileList()
                            End If
                            DeleteForm.Close()
                            Exit Sub
                        End If
                        ' Non-.pfb entries stop after their single file. A .pfb entry keeps going
                        ' through every extension index.
                        If bIsPFB = False Then Exit For
                    End If
                Next
            Next
            ' The list is refreshed once at the end, not after each deletion.
            If nDelCount > 0 Then
                RefreshFileList()
            End If
        Catch exFileNotFound As IO.FileNotFoundException
            DisplayWarningMsg("Unable to delete file """ & sFilePath & """.", _
                              "Check to see if file was deleted in another process or is in use by another program.")
            RefreshFileList()
        Catch exIO As IO.IOException
            DisplayWarningMsg("I/O exception while deleting file """ & sFilePath & """.", "")
            RefreshFileList()
        Catch exSecurity As Security.SecurityException
            DisplayWarningMsg("Unable to rename file """ & sFilePath & """.", _
                              "Make sure you have permission to modify the file and the file is accessible.")
            RefreshFileList()
        Catch ex As Exception
            ' Error number 5 gets a warning; any other exception is reported as an error.
            If Err.Number = 5 Then
                DisplayWarningMsg("Unable to delete file """ & sFilePath & """.", _
                                  "Make sure file is accessible.")
            Else
                DisplayErrorMsg("Error in procedure " & _
                    System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
            End If
            RefreshFileList()
        Finally
            ' Runs on every exit path, including the early Exit Sub statements, so the cursor is
            ' always reset.
            Me.Cursor = Cursors.Default
            If OptionsForm.gchkNoConfirmOpt = CheckState.Checked Then
                Me.lstFiles.EndUpdate()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder's log file. If it is gone, the view and delete log buttons are disabled and
    ''' nothing opens. FindExecutable writes the associated program's path into a null-filled
    ''' buffer. A non-empty result means the file is opened through the shell, and otherwise Notepad
    ''' is started directly.
    ''' </summary>
    Private Sub mnuFileViewLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileViewLog.Click, cmnuDirViewLog.Click, tbtnFileViewLog.Click
        Dim nAppPathLen As Integer
        Dim sAppPath As String
        Dim sLogFullPath As String
        Try
            sLogFullPath = MakePath(tvDirs.SelectedNode.FullPath, LOG_FILE)
            If Not My.Computer.FileSystem.FileExists(sLogFullPath) Then
                MsgBox("The log file no longer exists.It may have been deleted in another process.", MsgBoxStyle.Exclamation, Application.ProductName & " View Log File")
                tbtnFileViewLog.Enabled = False
                tbtnFileDeleteLog.Enabled = False
                Exit Sub
            End If
            '-- Find the program associated with the log file.
            sAppPath = New String(Chr(0), 260) 'Character buffer.
            NativeMethods.FindExecutable(sLogFullPath, Nothing, sAppPath)
            '-- Remove the trailing null and everything behind it.
            nAppPathLen = sAppPath.IndexOf(Chr(0))
            ' IndexOf returns -1 only when the buffer holds no null at all, and then the string is
            ' kept whole. For example, "C:\a\b.exe" followed by nulls is cut to its first ten
            ' characters.
            If nAppPathLen >= 0 Then sAppPath = sAppPath.Substring(0, nAppPathLen)
            ' An empty path after trimming means no program is associated with the log file's
            ' type.
            If sAppPath <> "" Then
                NativeMethods.ShellExecute(Me.Handle, "open", sLogFullPath, Nothing, Nothing, 1)
            Else
                Shell("notepad.exe """ & sLogFullPath & """", AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected folder's log file through DeleteFile, then calls UpdateStatus. Any
    ''' exception is reported through DisplayErrorMsg.
    ''' </summary>
    Private Sub mnuFileDeleteLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDeleteLog.Click, cmnuDirDeleteLog.Click, tbtnFileDeleteLog.Click
        Dim sLogFullPath As String
        Try
            sLogFullPath = MakePath(tvDirs.SelectedNode.FullPath, LOG_FILE)
            DeleteFile(sLogFullPath)
            UpdateStatus()
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder's cross-reference file with its associated viewer. Unlike the log file,
    ''' there is no Notepad fallback. When the shell cannot open the file, the user is told to set
    ''' up an association.
    ''' </summary>
    Private Sub mnuFileViewXref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileViewXref.Click, cmnuDirViewXref.Click, tbtnFileViewXref.Click
        Dim hResult As IntPtr
        Dim sMsg As String
        Dim sXrefFullPath As String
        Try
            sXrefFullPath = MakePath(tvDirs.SelectedNode.FullPath, XREF_FILE)
            If Not My.Computer.FileSystem.FileExists(sXrefFullPath) Then
                MsgBox("The cross-reference file no longer exists." & _
                       "It may have been deleted in another process.", _
                       MsgBoxStyle.Exclamation, Application.ProductName & " View Xref File")
                tbtnFileViewXref.Enabled = False
                tbtnFileDeleteXref.Enabled = False
                Exit Sub
            End If
            ' ShellExecute returns an instance handle value, which is compared as a number below.
            hResult = NativeMethods.ShellExecute(Me.Handle, "open", sXrefFullPath, Nothing, Nothing, 1)
            ' A return of 32 or less, an error code, is reported as no associated viewer.
            If hResult.ToInt64 <= 32 Then
                sMsg = "No viewer is associated with the file " & sXrefFullPath & "." & vbNewLine
                sMsg += "You must associate a viewer with this file type in My Computer or Explorer."
                MsgBox(sMsg, MsgBoxStyle.Exclamation, Application.ProductName & " View Xref File")
            End If
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the log delete handler, for the cross-reference file.
    ''' </summary>
    Private Sub mnuFileDeleteXref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDeleteXref.Click, cmnuDirDeleteXref.Click, tbtnFileDeleteXref.Click
        Dim sXrefFullPath As String
        Try
            sXrefFullPath = MakePath(tvDirs.SelectedNode.FullPath, XREF_FILE)
            DeleteFile(sXrefFullPath)
            UpdateStatus()
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four recent-folder items. Each item's Tag holds its index into
    ''' mstrMRU. Val returns 0 for a non-numeric tag, so such an item would use entry 0.
    ''' </summary>
    Private Sub mnuFileMRU_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileMRU_1.Click, mnuFileMRU_2.Click, mnuFileMRU_3.Click, mnuFileMRU_4.Click
        Try
            Dim nMRU As Integer = CInt(Val(CType(sender, ToolStripMenuItem).Tag))
            If My.Computer.FileSystem.DirectoryExists(mstrMRU(nMRU)) Then
                Cursor = Cursors.WaitCursor
                stsFiles.Text = "Loading..."
                ' DoEvents lets "Loading..." paint before RefreshFolderTree blocks the UI thread.
                ' It also processes any other queued input at that point.
                Application.DoEvents()
                RefreshFolderTree(mstrMRU(nMRU))
                stsFiles.Text = ""
                Cursor = Cursors.Default
            Else
                MsgBox(mstrMRU(nMRU) & " no longer exists.", _
                       MsgBoxStyle.Information, _
                       Application.ProductName & " MRU")
                ' A folder that no longer exists has its entry blanked, and UpdateMRU("") then
                ' rebuilds the recent list without adding a folder.
                mstrMRU(nMRU) = ""
                UpdateMRU("")
            End If
            UpdateStatus()
        Catch ex As Exception
            ' The cursor and status text are reset here too, because an exception skips the resets
            ' on the success path.
            Cursor = Cursors.Default
            stsFiles.Text = ""
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click, tbtnFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuViewRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewRefresh.Click, cmnuDirRefresh.Click, cmnuFilRefresh.Click, tbtnViewRefresh.Click
        RefreshAll()
    End Sub

    Private Sub mnuViewHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewHide.Click, tbtnViewHide.Click
        ' The menu caption serves as the state flag: a caption starting with "&Hide" passes True.
        ' The caption must keep that prefix and be at least five characters, or Substring throws.
        ToggleCollapsedState(mnuViewHide.Text.Substring(0, 5) = "&Hide")
        ResizeControls()
        CheckWindowPlacement()
    End Sub

    ''' <summary>
    ''' Opens the font dialog, starting from the file list's font and color, with sizes limited to
    ''' 6–18 points. On OK it applies the font and text color while keeping the back color. It then
    ''' saves the name, size, style and color read back from tvDirs, so the saved values match what
    ''' was actually applied.
    ''' </summary>
    Private Sub mnuViewTextFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTextFont.Click, cmnuDirTextFont.Click, cmnuFilTextFont.Click
        dlgFont.Font = lstFiles.Font
        dlgFont.Color = lstFiles.ForeColor
        dlgFont.AllowScriptChange = False
        dlgFont.MinSize = 6
        dlgFont.MaxSize = 18
        dlgFont.ShowColor = True
        If dlgFont.ShowDialog(Me) = DialogResult.Cancel Then
            Exit Sub
        End If
        SetTextAndColors(dlgFont.Font, dlgFont.Color.ToArgb, tvDirs.BackColor.ToArgb)
        SetTabStops()
        SaveSetting(My.Application.Info.Title, "Settings", "FontName", tvDirs.Font.Name)
        SaveSetting(My.Application.Info.Title, "Settings", "FontSize", CStr(tvDirs.Font.Size))
        ' The style is stored as its integer flag value, e.g. Bold Or Italic is saved as "3".
        SaveSetting(My.Application.Info.Title, "Settings", "FontStyle", CStr(CInt(tvDirs.Font.Style)))
        SaveSetting(My.Application.Info.Title, "Settings", "ForeARGB", CStr(tvDirs.ForeColor.ToArgb))
    End Sub

    ''' <summary>
    ''' The menu item's Checked state tells which font is active. Switching on requires the Unicode
    ''' font from the Options dialog to be installed, and keeps the current colors. Switching off
    ''' rebuilds the font and colors from the saved settings, falling back to the defaults.
    ''' </summary>
    Private Sub mnuViewTextFontUnicode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTextFontUnicode.Click, tbtnUnicode.Click
        Try
            Dim bCheck As Boolean
            Dim nFontStyle As Drawing.FontStyle
            Dim nBack As Integer
            Dim nFore As Integer
            Dim nPtSize As Integer
            Dim sMsg As String
            Dim sName As String
            Dim tfUnicode As Drawing.Font
            Dim tfDefault As Drawing.Font
            If mnuViewTextFontUnicode.Checked = False Then
                bCheck = False
                ' Scans every installed family without stopping early. bCheck ends up True if any
                ' family name matches exactly.
                For Each fntFamily As Drawing.FontFamily In Drawing.FontFamily.Families
                    If fntFamily.Name = OptionsForm.gstrUnicode Then
                        bCheck = True
                    End If
                Next
                If bCheck = False Then
                    sMsg = "Warning: The Unicode font specified in the Options dialog, """ & _
                           OptionsForm.gstrUnicode & """," & vbNewLine & _
                           "is not installed on your system. The text font will not be changed."
                    MsgBox(sMsg, MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' The Unicode font is always 8 points, whatever size was saved.
                tfUnicode = New Drawing.Font(OptionsForm.gstrUnicode, 8)
                SetTextAndColors(tfUnicode, tvDirs.ForeColor.ToArgb, tvDirs.BackColor.ToArgb)
                tbtnUnicode.Checked = True
                tbtnUnicode.ToolTipText = "Switch from Unicode font to standard font"
            Else
                sName = GetSetting(My.Application.Info.Title, "Settings", "FontName", DEFAULT_FONTNAME)
                ' The size was saved from a Single, so a fractional size is rounded on restore,
                ' e.g. a saved "9.75" becomes 10.
                nPtSize = CInt(GetSetting(My.Application.Info.Title, "Settings", "FontSize", CStr(DEFAULT_FONTSIZE)))
                nFontStyle = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "FontStyle", CStr(0))), Drawing.FontStyle)
                tfDefault = New Drawing.Font(sName, nPtSize, nFontStyle)
                nFore = CInt(GetSetting(My.Application.Info.Title, "Settings", "ForeARGB", CStr(DEFAULT_FORECOLOR)))
                nBack = CInt(GetSetting(My.Application.Info.Title, "Settings", "BackARGB", CStr(DEFAULT_BACKCOLOR)))
                SetTextAndColors(tfDefault, nFore, nBack)
                tbtnUnicode.Checked = False
                tbtnUnicode.ToolTipText = "Switch to Unicode font from standard font"
            End If
            ' The checked state flips only after the switch succeeds. An early exit or an
            ' exception leaves it unchanged, so the menu still shows the font actually in use.
            mnuViewTextFontUnicode.Checked = Not mnuViewTextFontUnicode.Checked
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a back color. The current color is offered as the first custom color,
    ''' converted with RGB into the R + G*256 + B*65536 layout that CustomColors uses; pure red, for
    ''' example, gives 255. Only BackARGB is saved, and the font and text color stay as they are.
    ''' </summary>
    Private Sub mnuViewBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewBackColor.Click, cmnuDirBackColor.Click, cmnuFilBackColor.Click
        dlgColor.Color = tvDirs.BackColor
        dlgColor.FullOpen = True
        dlgColor.AnyColor = True
        Dim nColor As Integer = RGB(lstFiles.BackColor.R, lstFiles.BackColor.G, lstFiles.BackColor.B)
        With dlgColor
            .CustomColors = New Integer() {nColor}
            If .ShowDialog(Me) = DialogResult.Cancel Then
                Exit Sub
            Else
                SetTextAndColors(tvDirs.Font, tvDirs.ForeColor.ToArgb, .Color.ToArgb)
                SaveSetting(My.Application.Info.Title, "Settings", "BackARGB", CStr(tvDirs.BackColor.ToArgb))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the default window size, centers the window, expands the collapsed view, splits
    ''' both panes in half, and shows the menu and toolbar. It also applies the default font with
    ''' the current colors. Only the three font settings are saved, so the saved colors stay
    ''' unchanged.
    ''' </summary>
    Private Sub mnuViewDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewDefaults.Click, cmnuDirDefaults.Click, cmnuFilDefaults.Click
        Try
            Dim fontDefault As Drawing.Font
            Me.WindowState = FormWindowState.Normal
            Me.Width = DEFAULT_WIDTH
            Me.Height = DEFAULT_HEIGHT
            ToggleCollapsedState(True)
            splV.SplitterDistance = ((splV.Height - splH.SplitterWidth) \ 2)
            ' Integer division halves the free space, e.g. a width of 600 with a 4-pixel splitter
            ' gives a distance of 298.
            splH.SplitterDistance = ((splH.Width - splH.SplitterWidth) \ 2)
            ResizeControls()
            ' Centers the form in the working area, e.g. an area 1280 wide and a form 800 wide
            ' give Left = 240.
            Me.Left = (SystemInformation.WorkingArea.Width - Me.Width) \ 2
            Me.Top = (SystemInformation.WorkingArea.Height - Me.Height) \ 2
            fontDefault = New Drawing.Font(DEFAULT_FONTNAME, DEFAULT_FONTSIZE, DEFAULT_FONTSTYLE)
            SetTextAndColors(fontDefault, tvDirs.ForeColor.ToArgb, tvDirs.BackColor.ToArgb)
            SetTabStops()
            mnuMain.Visible = True
            ' mintMenuHeight restores the real height after hiding shrank the menu to 1 pixel.
            mnuMain.Height = mintMenuHeight
            mnuViewMenuHide.Text = "Hide Main Men&u"
            cmnuMenuHide.Text = "Hide Main Men&u"
            tbaToolbar.Visible = True
            mnuViewTBHide.Text = "Hide Toolb&ar"
            cmnuTBHide.Text = "Hide Toolb&ar"
            SaveSetting(My.Application.Info.Title, "Settings", "FontName", DEFAULT_FONTNAME)
            SaveSetting(My.Application.Info.Title, "Settings", "FontSize", CStr(DEFAULT_FONTSIZE))
            SaveSetting(My.Application.Info.Title, "Settings", "FontStyle", CStr(CInt(DEFAULT_FONTSTYLE)))
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides or shows the main menu and keeps both captions in step. Hiding is refused while the
    ''' toolbar is hidden, so at least one of the two stays visible.
    ''' </summary>
    Private Sub mnuViewMenuHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewMenuHide.Click, cmnuMenuHide.Click
        If mnuMain.Visible = True Then
            If tbaToolbar.Visible = False Then
                MsgBox("The main menu and the toolbar cannot be hidden at the same time.", MsgBoxStyle.Information)
                Exit Sub
            Else
                ' Mono's toolstrip panel keeps a hidden strip's row height, so the hidden menu is
                ' made 1 pixel high (Mono's X11 driver can put a 0 back to the old height) and the
                ' toolbar moves up into its place.
                mnuMain.Height = 1
                mnuMain.Visible = False
                mnuViewMenuHide.Text = "Show Main Men&u"
                cmnuMenuHide.Text = "Show Main Men&u"
            End If
        Else
            mnuMain.Visible = True
            mnuMain.Height = mintMenuHeight
            mnuViewMenuHide.Text = "Hide Main Men&u"
            cmnuMenuHide.Text = "Hide men&u"
        End If
        UpdateStatus()
        ResizeControls()
    End Sub

    ''' <summary>
    ''' While the customize dialog is open the toolbar cannot overflow, and tbaActual holds a copy
    ''' of the current items. On Cancel the toolbar is left alone. On OK the toolbar is rebuilt from
    ''' tbaActual and the layout is saved as one character per item.
    ''' </summary>
    Private Sub mnuToolsTBCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTBCustomize.Click, mnuToolsTBCustomize.Click
        Dim nResult As DialogResult
        Dim sbToolbar As New StringBuilder()
        Try
            tbaToolbar.CanOverflow = False
            ' CopyTo needs tbaActual to have room for at least as many elements as the toolbar has
            ' items.
            tbaToolbar.Items.CopyTo(tbaActual, 0)
            Me.KeyPreview = False
            nResult = CustomizeForm.ShowDialog(Me)
            Me.KeyPreview = True
            If nResult = DialogResult.Cancel Then
                tbaToolbar.CanOverflow = True
                Exit Sub
            End If
            ' Clearing first lets AddRange put the items back in the array's order.
            tbaToolbar.Items.Clear()
            tbaToolbar.Items.AddRange(tbaActual)
            tbaToolbar.Visible = True
            ' Copies the rebuilt items back so tbaActual matches the toolbar.
            tbaToolbar.Items.CopyTo(tbaActual, 0)
            For i As Integer = 0 To tbaToolbar.Items.Count - 1
                ' The character code is the item's Tag plus 32. A hidden item adds another 100,
                ' e.g. Tag 5 gives 37 when visible and 137 when hidden. The two ranges stay apart
                ' only while tags are below 100.
                Dim nButton As Integer = CInt(Val(tbaToolbar.Items(i).Tag)) + 32
                If Not tbaToolbar.Items(i).Available Then nButton += 100
                sbToolbar.Append(Chr(nButton))
            Next
            SaveSetting(My.Application.Info.Title, "Settings", "ToolbarLayout", sbToolbar.ToString)
            tbaToolbar.CanOverflow = True
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & ".", ex, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the status bar and swaps both captions. No check with the other bars is
    ''' needed here.
    ''' </summary>
    Private Sub mnuViewSSHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewSSHide.Click, cmnuSSHide.Click
        If stsStatus.Visible = True Then
            stsStatus.Visible = False
            mnuViewSSHide.Text = "Show &Status Bar"
            cmnuSSHide.Text = "Show &Status Bar"
        Else
            stsStatus.Visible = True
            mnuViewSSHide.Text = "Hide &Status Bar"
            cmnuSSHide.Text = "Hide &Status Bar"
        End If
        ResizeControls()
    End Sub

    ''' <summary>
    ''' Mirrors the main menu handler: the toolbar can be hidden only while the menu is visible.
    ''' </summary>
    Private Sub mnuViewTBHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTBHide.Click, cmnuTBHide.Click
        If tbaToolbar.Visible = True Then
            If mnuMain.Visible = False Then
                MsgBox("The main menu and the toolbar cannot be hidden at the same time.", MsgBoxStyle.Information)
                Exit Sub
            Else
                tbaToolbar.Visible = False
                mnuViewTBHide.Text = "Show Toolb&ar"
                cmnuTBHide.Text = "Show Toolb&ar"
            End If
        Else
            tbaToolbar.Visible = True
            mnuViewTBHide.Text = "Hide Toolb&ar"
            cmnuTBHide.Text = "Hide Toolb&ar"
        End If
        UpdateStatus()
        ResizeControls()
    End Sub

    ''' <summary>
    ''' Refreshes the Action menu each time it opens. The folder commands need files in the list,
    ''' the subfolder commands need the selected tree node to have direct children
    ''' (GetNodeCount(False) counts no deeper), and the selection commands need a selected file. A
    ''' tree node must be selected, or the middle check throws.
    ''' </summary>
    Private Sub mnuAction_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction.DropDownOpened
        If lstFiles.Items.Count > 0 Then
            mnuActionFolder.Enabled = True
            mnuFolderRenameAll.Enabled = True
            mnuFolderMoveAll.Enabled = True
            mnuFolderCopyAll.Enabled = True
            mnuFolderListAll.Enabled = True
            mnuFolderValidateAll.Enabled = True
        Else
            mnuActionFolder.Enabled = False
            mnuFolderRenameAll.Enabled = False
            mnuFolderMoveAll.Enabled = False
            mnuFolderCopyAll.Enabled = False
            mnuFolderListAll.Enabled = False
            mnuFolderValidateAll.Enabled = False
        End If

        If tvDirs.SelectedNode.GetNodeCount(False) > 0 Then
            mnuActionSub.Enabled = True
            mnuSubRenameAll.Enabled = True
            mnuSubMoveAll.Enabled = True
            mnuSubCopyAll.Enabled = True
            mnuSubListAll.Enabled = True
            mnuSubValidateAll.Enabled = True
        Else
            mnuActionSub.Enabled = False
            mnuSubRenameAll.Enabled = False
            mnuSubMoveAll.Enabled = False
            mnuSubCopyAll.Enabled = False
            mnuSubListAll.Enabled = False
            mnuSubValidateAll.Enabled = False
        End If

        If lstFiles.SelectedItems.Count > 0 Then
            mnuActionSel.Enabled = True
            mnuSelRename.Enabled = True
            mnuSelMove.Enabled = True
            mnuSelCopy.Enabled = True
            mnuSelList.Enabled = True
            mnuSelValidate.Enabled = True
        Else
            mnuActionSel.Enabled = False
            mnuSelRename.Enabled = False
            mnuSelMove.Enabled = False
            mnuSelCopy.Enabled = False
            mnuSelList.Enabled = False
            mnuSelValidate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each whole-folder command disables its toolbar button and records the folder in the recent
    ''' list. It then passes a mode and a file scope to RenameAll, ListAll or ValidateAll.
    ''' </summary>
    Private Sub mnuFolderRenameAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFolderRenameAll.Click, cmnuDirFolderRenameAll.Click, tbtnFolderRenameAll.Click
        tbtnFolderRenameAll.Enabled = False
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        RenameAll(RENAME_IN_PLACE, ALL_FILES)
    End Sub

    Private Sub mnuFolderMoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFolderMoveAll.Click, cmnuDirFolderMoveAll.Click, tbtnFolderMoveAll.Click
        tbtnFolderMoveAll.Enabled = False
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        RenameAll(MOVE_AND_RENAME, ALL_FILES)
    End Sub

    Private Sub mnuFolderCopyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFolderCopyAll.Click, cmnuDirFolderCopyAll.Click, tbtnFolderCopyAll.Click
        tbtnFolderCopyAll.Enabled = False
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        RenameAll(COPY_AND_RENAME, ALL_FILES)
    End Sub

    Private Sub mnuFolderListAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFolderListAll.Click, cmnuDirFolderListAll.Click, tbFolderListAll.Click
        tbFolderListAll.Enabled = False
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        ListAll(ALL_FILES)
    End Sub

    Private Sub mnuFolderValidateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFolderValidateAll.Click, cmnuDirFolderValidateAll.Click, tbFolderValidateAll.Click
        tbFolderValidateAll.Enabled = False
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        ValidateAll(ALL_FILES)
    End Sub

    ''' <summary>
    ''' The subfolder commands record the folder in the recent list and pass only a mode to
    ''' ProcessSubFolders. They change no toolbar button.
    ''' </summary>
    Private Sub mnuSubRenameAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubRenameAll.Click, cmnuDirSubRenameAll.Click
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        ProcessSubFolders(RENAME_IN_PLACE)
    End Sub

    Private Sub mnuSubMoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubMoveAll.Click, cmnuDirSubMoveAll.Click
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        ProcessSubFolders(MOVE_AND_RENAME)
    End Sub

    Private Sub mnuSubCopyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubCopyAll.Click, cmnuDirSubCopyAll.Click
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        ProcessSubFolders(COPY_AND_RENAME)
    End Sub

    Private Sub mnuSubValidateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubValidateAll.Click, cmnuDirSubValidateAll.Click
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        ProcessSubFolders(VALIDATE_ALL)
    End Sub

    Private Sub mnuSubListAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubListAll.Click, cmnuDirSubListAll.Click
        UpdateMRU(tvDirs.SelectedNode.FullPath)
        ProcessSubFolders(LIST_ALL)
    End Sub

    ''' <summary>
    ''' The selected-file commands call RenameAll with SELECTED_FILES and, unlike the folder
    ''' commands, do not update the recent list.
    ''' </summary>
    Private Sub mnuSelRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelRename.Click, cmnuDirSelRename.Click
        RenameAll(RENAME_IN_PLACE, SELECTED_FILES)
    End Sub

    ''' <summary>
    ''' Does the same as the selected-file rename, in move mode.
    ''' </summary>
    Private Sub mnuSelMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelMove.Click, cmnuDirSelMove.Click
        RenameAll(MOVE_AND_RENAME, SELECTED_FILES)
    End Sub

End Class

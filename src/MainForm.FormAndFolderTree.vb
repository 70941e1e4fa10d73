' Handles the main form's closing, layout keys and the folder tree that feeds the file list. On
' close, the user may be asked about deleting the log file in the selected folder, and then
' FormClosed writes the window layout, view options, MRU list and last path to the registry,
' unless mblnABEND was set by a fatal enumeration error. The tree loads lazily: EnumerateDirs adds
' each folder with an empty placeholder child, and BeforeExpand swaps that placeholder for the
' real subfolders on first expansion. Selecting a node, or dropping a path that goes to
' RefreshFolderTree, leads AfterSelect to list the folder's files and refresh the status. The
' flags mblnDrvCDROM and mstrBatchCmd gate the prompts and menu items that write to disk.
Imports System.Globalization
Imports System.IO
Imports System.Security

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Event Handlers "

    ''' <summary>
    ''' Offers to delete the log in the selected folder only when the delete-log option is checked,
    ''' no batch command is running and the current drive isn't a CD-ROM. Any exception is
    ''' discarded, so a failure here doesn't stop the close; only a Cancel answer sets e.Cancel and
    ''' keeps the form open.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                Handles Me.FormClosing
        'Cancel == True if the user chooses to Cancel when closing a batch file Log File

        Const MSG_LOGDEL As String = "Do you want to delete the Font Renamer log file" & vbCrLf & vbCrLf

        Dim intResponse As Integer
        Dim strLogDelFile As String
        Dim strLogDelMsg As String

        Try
            If OptionsForm.gchkLogDelOpt = CheckState.Checked AndAlso mstrBatchCmd = "" AndAlso mblnDrvCDROM = False Then
                strLogDelFile = MakePath(tvDirs.SelectedNode.FullPath, LOG_FILE)
                If My.Computer.FileSystem.FileExists(strLogDelFile) Then
                    strLogDelMsg = MSG_LOGDEL & strLogDelFile & "?"
                    ' OR-ing OkCancel (1) with AbortRetryIgnore (2) gives button style 3, which is
                    ' YesNoCancel, so the box offers Yes, No and Cancel; No leaves the file in
                    ' place and lets the form close.
                    intResponse = _
                        MsgBox(strLogDelMsg, MsgBoxStyle.Question Or _
                        MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore, _
                        Application.ProductName & " Delete Log File on Close")
                    If intResponse = MsgBoxResult.Yes Then
                        'note that the recycling bin may not exist; in which case the file is deleted
                        If OptionsForm.gchkBinOpt = CheckState.Checked Then
                            ' OnlyErrorDialogs skips a second confirmation, since the user has
                            ' just answered the prompt; UICancelOption.DoNothing keeps a cancelled
                            ' error dialog from raising an exception.
                            My.Computer.FileSystem.DeleteFile( _
                                strLogDelFile, _
                                Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, _
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                        Else
                            My.Computer.FileSystem.DeleteFile( _
                                strLogDelFile, _
                                Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, _
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                        End If
                    ElseIf intResponse = MsgBoxResult.Cancel Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Settings are written only on a normal close. mblnABEND, set by EnumerateDirs just before it
    ''' forces a close, skips everything, and so does a Task Manager close. In batch mode
    ''' (mstrBatchCmd not empty) only the MRU list and the last path are stored, so a batch run
    ''' leaves the saved layout and view options as they were.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                Handles Me.FormClosed
        'Save settings to the registry

        Dim intIndex As Integer

        If mblnABEND = False Then
            Select Case e.CloseReason
                Case CloseReason.TaskManagerClosing             'just in case this pops up
                Case Else
                    Try
                        'MRU list
                        For intIndex = 1 To MAX_MRU
                            ' The MRU array is read from index 1 to MAX_MRU, so slot 0 is never
                            ' saved; each entry goes under its own key, MRU1, MRU2 and so on.
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", _
                                "MRU" & CStr(intIndex), _
                                mstrMRU(intIndex))
                        Next intIndex
                        ' This needs tvDirs to have a selected node; if reading it throws, the
                        ' empty Catch ends the method and none of the later settings are written.
                        SaveSetting(My.Application.Info.Title, _
                            "Settings", "Path", tvDirs.SelectedNode.FullPath)
                        If mstrBatchCmd = "" Then
                            ' Bounds are saved only in the Normal state, so a maximized or
                            ' minimized window never overwrites the restore size and position;
                            ' WindowState itself is saved next as its numeric enum value.
                            If Me.WindowState = FormWindowState.Normal Then
                                SaveSetting(My.Application.Info.Title, _
                                    "Settings", "MainLeft2", CStr(Me.Left))
                                SaveSetting(My.Application.Info.Title, _
                                    "Settings", "MainTop2", CStr(Me.Top))
                                SaveSetting(My.Application.Info.Title, _
                                    "Settings", "MainWidth2", CStr(Me.Width))
                                SaveSetting(My.Application.Info.Title, _
                                    "Settings", "MainHeight2", CStr(Me.Height))
                            End If
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", "WindowState", CStr(Me.WindowState))
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", "HSplitter", CStr(splH.SplitterDistance))
                            SaveSetting(My.Application.Info.Title, _
                                    "Settings", "VSplitter", CStr(splV.SplitterDistance))
                            SaveSetting(My.Application.Info.Title, _
                                    "Settings", "StatusLeft", CStr(cStatusLeft))
                            SaveSetting(My.Application.Info.Title, _
                                    "Settings", "StatusTop", CStr(cStatusTop))
                            ' Panel and bar visibility are written as the literal strings True and
                            ' False; the later menu check states use CStr on a Boolean, which
                            ' produces the same text.
                            If splV.Panel2Collapsed Then
                                SaveSetting(My.Application.Info.Title, _
                                    "Settings", "Collapsed", "True")
                            Else
                                SaveSetting(My.Application.Info.Title, _
                                    "Settings", "Collapsed", "False")
                            End If
                            If mnuMain.Visible Then
                                SaveSetting(My.Application.Info.Title, _
                                        "Settings", "MenuVisible", "True")
                            Else
                                SaveSetting(My.Application.Info.Title, _
                                        "Settings", "MenuVisible", "False")
                            End If
                            If tbaToolbar.Visible Then
                                SaveSetting(My.Application.Info.Title, _
                                        "Settings", "ToolbarVisible", "True")
                            Else
                                SaveSetting(My.Application.Info.Title, _
                                        "Settings", "ToolbarVisible", "False")
                            End If
                            If stsStatus.Visible Then
                                SaveSetting(My.Application.Info.Title, _
                                        "Settings", "StatusbarVisible", "True")
                            Else
                                SaveSetting(My.Application.Info.Title, _
                                        "Settings", "StatusbarVisible", "False")
                            End If
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", "ExpandSelect", CStr(cmnuDirExpandSelect.Checked))
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", "HiddenFolder", CStr(mnuViewHiddenFolders.Checked))
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", "SystemFolder", CStr(mnuViewSystemFolders.Checked))
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", "HiddenFile", CStr(mnuViewHiddenFiles.Checked))
                            SaveSetting(My.Application.Info.Title, _
                                "Settings", "SystemFile", CStr(mnuViewSystemFiles.Checked))
                        End If
                    Catch
                    End Try
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Skips layout while minimized; restoring the window raises Resize again, so the controls are
    ''' laid out then. Errors go to DisplayErrorMsg instead of escaping the event.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles Me.Resize
        'Resize controls on the form; state of window has changed.

        Try
            'do NOT resize if he user minimizes the form
            If Me.WindowState <> FormWindowState.Minimized Then
                ResizeControls()
                UpdateStatus()
            End If
        Catch exc As Exception
            DisplayErrorMsg("Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+Shift+period and Ctrl+Shift+comma change the font size in any state but minimized.
    ''' Sizing keys act only when the window is neither minimized nor maximized: Ctrl+Shift+arrows
    ''' move the splitters and Ctrl+arrows resize the form. Every handled key sets SuppressKeyPress
    ''' so it doesn't reach the focused control.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles Me.KeyDown
        'change the font size or allow the  user to resize the window using the keyboard.

        Dim intX, intY As Integer

        Try
            'do NOT respond if he user minimizes the form
            If Me.WindowState <> FormWindowState.Minimized Then
                If e.Control AndAlso e.Shift Then
                    Select Case e.KeyCode
                        Case Keys.OemPeriod
                            IncreaseFontSize()
                            SetTabStops()                   'fix tab stops for the horizontal scrollbar
                            e.SuppressKeyPress = True       'removes the beep
                        Case Keys.Oemcomma
                            DecreaseFontSize()
                            SetTabStops()                   'fix tab stops for the horizontal scrollbar
                            e.SuppressKeyPress = True       'removes the beep
                    End Select
                End If
                If Me.WindowState <> FormWindowState.Maximized Then
                    'simulates keyboard sizing of the window
                    intX = Me.Width \ 20
                    intY = Me.Height \ 20
                    If e.Control AndAlso e.Shift Then   'resize splitters
                        Select Case e.KeyCode
                            Case Keys.Right
                                ' Moves right only if Panel2 keeps at least Panel2MinSize;
                                ' otherwise it clamps to the furthest legal spot. With width 800,
                                ' splitter width 4, Panel2MinSize 25 and step 40: from 700 the sum
                                ' is 769 < 800, so it moves to 740; from 740 the sum is 809, so it
                                ' clamps to 800 - 25 - 4 = 771.
                                If splH.SplitterDistance + intX + splH.SplitterWidth + splH.Panel2MinSize < splH.Width Then
                                    splH.SplitterDistance += intX
                                Else
                                    splH.SplitterDistance = splH.Width - splH.Panel2MinSize - splH.SplitterWidth
                                End If
                                e.SuppressKeyPress = True       'removes the beep
                            Case Keys.Left
                                ' Moves left only while Panel1 would stay above its minimum;
                                ' otherwise it snaps to exactly Panel1MinSize.
                                If splH.SplitterDistance - intX > splH.Panel1MinSize Then
                                    splH.SplitterDistance -= intX
                                Else
                                    splH.SplitterDistance = splH.Panel1MinSize
                                End If
                                e.SuppressKeyPress = True       'removes the beep
                        End Select
                        ' The vertical splitter is left alone while its lower panel is collapsed.
                        If splV.Panel2Collapsed = False Then
                            Select Case e.KeyCode
                                Case Keys.Down
                                    ' Same clamping as the horizontal case, using the splitter's
                                    ' height and the vertical step.
                                    If splV.SplitterDistance + intY + splV.SplitterWidth + splV.Panel2MinSize < splV.Height Then
                                        splV.SplitterDistance += intY
                                    Else
                                        splV.SplitterDistance = splV.Height - splV.Panel2MinSize - splV.SplitterWidth
                                    End If
                                    e.SuppressKeyPress = True       'removes the beep
                                Case Keys.Up
                                    If splV.SplitterDistance - intY > splV.Panel1MinSize Then
                                        splV.SplitterDistance -= intY
                                    Else
                                        splV.SplitterDistance = splV.Panel1MinSize
                                    End If
                                    e.SuppressKeyPress = True       'removes the beep
                            End Select
                        End If
                    ElseIf e.Control Then               'resize window
                        Select Case e.KeyCode
                            Case Keys.Up
                                ' Up grows the form by two steps (60 pixels for a 600-high form),
                                ' but never past the height of its screen's working area;
                                ' CheckWindowPlacement runs after each growth.
                                If Me.Height + (2 * intY) <= Screen.GetWorkingArea(Me).Height Then
                                    Me.Height += (2 * intY)
                                Else
                                    Me.Height = Screen.GetWorkingArea(Me).Height
                                End If
                                CheckWindowPlacement()
                                e.SuppressKeyPress = True       'removes the beep
                            Case Keys.Down
                                ' Down shrinks the height by two steps; only the growing keys call
                                ' CheckWindowPlacement.
                                Me.Height -= (2 * intY)
                                e.SuppressKeyPress = True       'removes the beep
                            Case Keys.Right
                                If Me.Width + (2 * intX) <= Screen.GetWorkingArea(Me).Width Then
                                    Me.Width = Me.Width + (2 * intX)
                                Else
                                    Me.Width = Screen.GetWorkingArea(Me).Width
                                End If
                                CheckWindowPlacement()
                                e.SuppressKeyPress = True       'removes the beep
                            Case Keys.Left
                                Me.Width = Me.Width - (2 * intX)
                                e.SuppressKeyPress = True       'removes the beep
                        End Select
                    End If
                End If
            End If
        Catch exc As Exception
            DisplayErrorMsg("Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the current size from tvDirs but the family from lstFiles, and always uses regular
    ''' style. A size of 14 or more is left unchanged; otherwise it goes up one point, e.g. 9
    ''' becomes 10.
    ''' </summary>
    Private Sub IncreaseFontSize()
        'make sure that the font size is not at the maximum of 14pt

        Dim sngFontSize As Single
        Dim fntNew As Font

        sngFontSize = tvDirs.Font.Size
        If sngFontSize >= 14 Then Exit Sub
        sngFontSize += 1
        fntNew = New Font(lstFiles.Font.FontFamily, sngFontSize, FontStyle.Regular)

        ' The tree's existing colours are passed back as ARGB integers so only the font changes;
        ' the stored FontSize is read from tvDirs after the call, so it records what was applied.
        SetTextAndColors(fntNew, tvDirs.ForeColor.ToArgb, tvDirs.BackColor.ToArgb)
        SaveSetting(My.Application.Info.Title, _
            "Settings", "FontSize", CStr(tvDirs.Font.Size))
    End Sub

    ''' <summary>
    ''' Mirror of IncreaseFontSize: at 7 points or less nothing changes; otherwise the size drops
    ''' one point, e.g. 9 becomes 8, and is saved the same way.
    ''' </summary>
    Private Sub DecreaseFontSize()
        'make sure that the font size does not go below the minimum of 7pt

        Dim sngFontSize As Single
        Dim fntNew As Font

        sngFontSize = tvDirs.Font.Size
        If sngFontSize <= 7 Then Exit Sub
        sngFontSize -= 1
        fntNew = New Font(lstFiles.Font.FontFamily, sngFontSize, FontStyle.Regular)

        SetTextAndColors(fntNew, tvDirs.ForeColor.ToArgb, tvDirs.BackColor.ToArgb)
        SaveSetting(My.Application.Info.Title, _
            "Settings", "FontSize", CStr(tvDirs.Font.Size))
    End Sub

    Private Sub splH_SplitterMoved(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Forms.SplitterEventArgs) _
                                Handles splH.SplitterMoved
        'update the controls on this form

        Try
            'do NOT resize if he user minimizes the form
            If Me.WindowState <> FormWindowState.Minimized Then
                If splH.Panel2.Width < lblFiles.Height * 9 Then
                    lblFiles.Text = "F&iles"
                Else
                    lblFiles.Text = "F&iles in Selected Folder"
                End If
                ResizeControls()
            End If
        Catch exc As Exception
            DisplayErrorMsg("Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        End Try
    End Sub

    Private Sub splV_SplitterMoved(ByVal sender As System.Object, _
                           ByVal e As System.Windows.Forms.SplitterEventArgs) _
                        Handles splV.SplitterMoved
        'update the controls on this form

        Try
            'do NOT resize if he user minimizes the form
            If Me.WindowState <> FormWindowState.Minimized Then
                ' Only re-lays out the controls; no label text depends on this splitter.
                ResizeControls()
            End If
        Catch exc As Exception
            DisplayErrorMsg("Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every right-click before the context menu opens and sets each item's Enabled state
    ''' from the selected node, which may not be the node under the pointer. Log and cross-reference
    ''' items depend on those files existing in the selected folder. The selection, folder and
    ''' subfolder groups need selected files, any files, or child nodes.
    ''' </summary>
    Private Sub tvDirs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                Handles tvDirs.MouseDown
        'update the context menu; allow the user to change the default folder

        Dim strLogFile, strCurDir As String

        Try
            If e.Button = MouseButtons.Right Then
                strCurDir = tvDirs.SelectedNode.FullPath
                strLogFile = MakePath(strCurDir, LOG_FILE)
                If My.Computer.FileSystem.FileExists(strLogFile) Then
                    cmnuDirViewLog.Enabled = True
                    cmnuDirDeleteLog.Enabled = True
                Else
                    cmnuDirViewLog.Enabled = False
                    cmnuDirDeleteLog.Enabled = False
                End If
                strCurDir = tvDirs.SelectedNode.FullPath
                strLogFile = MakePath(strCurDir, XREF_FILE)
                If My.Computer.FileSystem.FileExists(strLogFile) Then
                    cmnuDirViewXref.Enabled = True
                    cmnuDirDeleteXref.Enabled = True
                Else
                    cmnuDirViewXref.Enabled = False
                    cmnuDirDeleteXref.Enabled = False
                End If
                If lstFiles.SelectedItems.Count > 0 Then
                    cmnuDirSel.Enabled = True
                Else
                    cmnuDirSel.Enabled = False
                End If
                If lstFiles.Items.Count > 0 Then
                    cmnuDirFolder.Enabled = True
                Else
                    cmnuDirFolder.Enabled = False
                End If
                ' GetNodeCount(False) counts direct children only; an unexpanded folder still
                ' holds its placeholder child, so it counts as having subfolders.
                If tvDirs.SelectedNode.GetNodeCount(False) > 0 Then
                    cmnuDirSub.Enabled = True
                Else
                    cmnuDirSub.Enabled = False
                End If
                ' On a CD-ROM every rename, move, list and delete item is turned off. The Else
                ' branch leaves out the two delete items because their state was already set above
                ' from whether the files exist; enabling them here would offer to delete a file
                ' that isn't there.
                If mblnDrvCDROM = True Then
                    cmnuDirFolderRenameAll.Enabled = False
                    cmnuDirFolderMoveAll.Enabled = False
                    cmnuDirFolderListAll.Enabled = False
                    cmnuDirSubRenameAll.Enabled = False
                    cmnuDirSubMoveAll.Enabled = False
                    cmnuDirSubListAll.Enabled = False
                    cmnuDirSelRename.Enabled = False
                    cmnuDirSelMove.Enabled = False
                    cmnuDirSelList.Enabled = False
                    cmnuDirDeleteLog.Enabled = False
                    cmnuDirDeleteXref.Enabled = False
                Else
                    cmnuDirFolderRenameAll.Enabled = True
                    cmnuDirFolderMoveAll.Enabled = True
                    cmnuDirFolderListAll.Enabled = True
                    cmnuDirSubRenameAll.Enabled = True
                    cmnuDirSubMoveAll.Enabled = True
                    cmnuDirSubListAll.Enabled = True
                    cmnuDirSelRename.Enabled = True
                    cmnuDirSelMove.Enabled = True
                    cmnuDirSelList.Enabled = True
                End If
            End If
        Catch exc As Exception
            DisplayErrorMsg("Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        End Try
    End Sub

    Private Sub tvDirs_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) _
                                Handles tvDirs.NodeMouseClick
        'expand node if click on plus sign of left-click anywhere on the node name

        If e.Button = MouseButtons.Left Then
            ' When the option is on, a left click on a node that is already selected and collapsed
            ' expands it, provided the click lands right of the indent area holding the plus sign.
            ' At level 2 with an Indent of 19, X must be at least 57. The first click on a new
            ' node only selects it, and AfterSelect handles expanding then.
            If cmnuDirExpandSelect.Checked AndAlso _
                e.Node.IsSelected = True AndAlso _
                e.Node.IsExpanded = False AndAlso _
                e.X >= ((e.Node.Level + 1) * tvDirs.Indent) Then
                tvDirs.SelectedNode.Expand()
            End If
        End If
    End Sub

    ''' <summary>
    ''' strLastPath is Static so it survives between calls. It stops the insert-disk message from
    ''' repeating for the same drive, and it tells whether the user moved up the tree. A drive root
    ''' with no children or only the \NOTREADY\ marker clears the file list instead of enumerating
    ''' it.
    ''' </summary>
    Private Sub tvDirs_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                                Handles tvDirs.AfterSelect
        'prevent the lstFiles from displaying files in the selected directory when q disc has
        'not been inserted into a floppy drive.

        Static strLastPath As String = ""

        Dim strFilePath As String

        If e.Node.Level = 0 AndAlso _
                (e.Node.GetNodeCount(False) = 0 OrElse _
                e.Node.FirstNode.Text = "\NOTREADY\") Then
            If e.Node.FullPath <> strLastPath Then
                MessageBox.Show("Please insert a disk in drive " & e.Node.FullPath, _
                                Application.ProductName & " Insert Disk", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1, _
                                CType(0, MessageBoxOptions), _
                                False)
            End If
            lstFiles.Items.Clear()
        Else
            EnumerateFiles(e.Node)
        End If
        ' The drive type travels in each node's Tag and is compared by its enum name, so a folder
        ' at any depth on a CD-ROM drive sets mblnDrvCDROM, which the context menu and the close
        ' prompt read.
        If e.Node.Tag.ToString = IO.DriveType.CDRom.ToString Then
            mblnDrvCDROM = True
        End If

        strFilePath = e.Node.FullPath
        If cmnuDirExpandSelect.Checked Then
            ' Expands unless the new path is shorter and a prefix of the last one, so moving back
            ' up to an ancestor leaves the tree as the user set it. From C:\Fonts\Old to C:\Fonts
            ' the path is shorter and a prefix, so there is no expand; to C:\Data it isn't a
            ' prefix, so it expands.
            If strFilePath.Length >= strLastPath.Length OrElse Not strLastPath.StartsWith(strFilePath) Then
                e.Node.Expand()
            End If
        End If
        strLastPath = strFilePath

        ClearFontInfoTextBox()
        UpdateStatus()
    End Sub

    Private Sub tvDirs_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) _
                                Handles tvDirs.DrawNode
        ' Each label is drawn here, the selected one in the highlight colours and the others in the
        ' tree's own, over the node's bounds too, which Mono fills white. The Unix root's text is
        ' empty so that the folder paths start with a single separator; it is shown as "/".
        Dim blnSelected As Boolean = (e.State And TreeNodeStates.Selected) <> 0
        ' The brush is created for each call and disposed by Using, since DrawNode fires for every
        ' visible node on each repaint.
        Using brsBack As New SolidBrush(If(blnSelected, SystemColors.Highlight, tvDirs.BackColor))
            e.Graphics.FillRectangle(brsBack, Rectangle.Union(e.Bounds, e.Node.Bounds))
        End Using
        TextRenderer.DrawText(e.Graphics, If(e.Node.Level = 0 AndAlso e.Node.Text = "", "/", e.Node.Text), tvDirs.Font, e.Bounds, _
            If(blnSelected, SystemColors.HighlightText, tvDirs.ForeColor))
    End Sub

    Private Sub tvDirs_BeforeExpand(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) _
                                Handles tvDirs.BeforeExpand
        'add the subdirectories when a node is selected

        Try
            ' Lazy loading: a lone child with empty text is the placeholder EnumerateDirs adds, so
            ' it is removed and the real subfolders are read. A lone \NOTREADY\ child is removed
            ' without reading, so the drive expands to nothing. A node already loaded with exactly
            ' one real folder is skipped because that child has text.
            If e.Node.GetNodeCount(False) = 1 Then      'not expanded
                If e.Node.Nodes(0).Text = "" Then
                    e.Node.Nodes(0).Remove()
                    EnumerateDirs(e.Node)
                ElseIf e.Node.Nodes(0).Text = "\NOTREADY\" Then
                    e.Node.Nodes(0).Remove()
                End If
            End If
        Catch exc As Exception
            DisplayErrorMsg("Unable to expand node for '" & e.Node.FullPath & "'." & vbCrLf & _
                "Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        End Try
    End Sub

    Private Sub tvDirs_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                                Handles tvDirs.DragEnter, lstFiles.DragEnter
        'allow the user to drag and drop icons/files/text
        'to change the current working directory

        Try
            ' Any text or file-list payload is accepted here; whether it names a usable folder is
            ' checked only on drop.
            If e.Data.GetDataPresent(DataFormats.Text) OrElse e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.All
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch exc As Exception
            DisplayErrorMsg("Drag and drop failed." & _
                "Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns a dropped file list or text into a folder path and selects it in the tree. Only the
    ''' first of several dropped items is used. A file is replaced by its folder, and anything that
    ''' still isn't an existing folder, such as a shell icon with no path, gets a warning and
    ''' changes nothing.
    ''' </summary>
    Private Sub tvDirs_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                                Handles tvDirs.DragDrop, lstFiles.DragDrop
        'allow the user to drag and drop icons/files/text
        'to change the current working directory

        Dim intPosition As Integer
        Dim strMessage As String
        Dim strFiledrops As String()
        Dim strFilename As String = ""

        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                strFiledrops = CType(e.Data.GetData(DataFormats.FileDrop), String())
                strFilename = strFiledrops(0)
            ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
                strFilename = CType(e.Data.GetData(DataFormats.Text), String)
            Else
                'not a folder or file; e.g., the recycle bin
                Exit Sub
            End If

            ' get the full path name; just in case the user dragged a relative pathname
            strFilename = Path.GetFullPath(strFilename)
            'does the name represent a path?
            If Not My.Computer.FileSystem.DirectoryExists(strFilename) Then
                'Might be a disk image; so trim off the file name.
                'Do not allow the user to drag/drop a file name. Treat it like a folder name only.
                If My.Computer.FileSystem.FileExists(strFilename) Then
                    ' Cutting at the last separator of either kind turns C:\Fonts\arial.ttf into
                    ' C:\Fonts.
                    intPosition = strFilename.LastIndexOfAny(New Char() {"\"c, "/"c})
                    'an error will be thrown if the position is < 0
                    If intPosition >= 0 Then
                        strFilename = strFilename.Substring(0, intPosition)
                    End If
                End If
                'The user may have dropped the MyComputer icon or Desktop icon. Display a warning.
                If Not My.Computer.FileSystem.DirectoryExists(strFilename) Then
                    strMessage = "The drag and drop source is invalid." & vbCrLf & _
                                "'" & strFilename & "' is not a valid path name."
                    DisplayWarningMsg(strMessage, "")
                    Exit Sub
                End If
            End If

            'Remove any trailing backslash from the root directory; e.g., C:\
            If strFilename.Length = 3 Then
                ' A three-character path such as C:\ is cut to C:, in line with EnumerateDirs
                ' adding its own backslash to a node's path.
                strFilename = strFilename.Substring(0, 2)
            End If

            ' The calls that follow assume RefreshFolderTree left a selected node to scroll into
            ' view.
            RefreshFolderTree(strFilename)
            tvDirs.SelectedNode.EnsureVisible()
            UpdateStatus()
        Catch ex As ArgumentException
            ' Path.GetFullPath throws ArgumentException or NotSupportedException for empty or
            ' malformed text, such as dropped text that isn't a path; these get the same warning
            ' as a missing folder.
            strMessage = "The drag and drop source is invalid." & vbCrLf & _
                "'" & strFilename & "' is not a valid path name."
            DisplayWarningMsg(strMessage, "")
            Exit Sub
        Catch ex As NotSupportedException              ' e.g., String contains invalid characters
            strMessage = "The drag and drop source is invalid." & vbCrLf & _
                "'" & strFilename & "' is not a valid path name."
            DisplayWarningMsg(strMessage, "")
            Exit Sub
        Catch exc As Exception
            DisplayErrorMsg("Drag and drop failed." & _
                "Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & ".", exc, 1, "", "")
        Finally
            ' Resets the cursor in every outcome, including the Exit Sub paths inside the Try.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region 'Event Handlers

#Region " Methods "

    ''' <summary>
    ''' Adds one node per visible subfolder under tnParent, reading the disk through the node's full
    ''' path plus a backslash. Each new node gets a single empty child so the tree draws an
    ''' expander; tvDirs_BeforeExpand replaces it on first expansion. An error outside the IO,
    ''' access and security kinds is fatal: it sets mblnABEND so FormClosed saves nothing, then
    ''' closes the form.
    ''' </summary>
    Private Sub EnumerateDirs(ByVal tnParent As TreeNode)
        'enumerate subdirectories and display them in the TreeView

        Dim tiParent As DirectoryInfo
        Dim tnItem As TreeNode
        Dim tiItem As DirectoryInfo
        Dim strMsg As String

        tiParent = New DirectoryInfo(tnParent.FullPath & "\")
        ' The wait cursor stays until Finally, which covers slow or unresponsive drives while
        ' GetDirectories runs.
        Me.Cursor = Cursors.WaitCursor
        ' An IO, security or access-denied error stops the loop without a message. Folders added
        ' before the error stay in the tree.
        Try
            For Each tiItem In tiParent.GetDirectories
                ' A folder that is both hidden and system must pass both checks, so it shows only
                ' when both View options are on.
                If mnuViewHiddenFolders.Checked = True OrElse (tiItem.Attributes And FileAttributes.Hidden) = 0 Then
                    If mnuViewSystemFolders.Checked = True OrElse (tiItem.Attributes And FileAttributes.System) = 0 Then
                        tnItem = New TreeNode
                        tnItem.Text = tiItem.Name
                        'the node key is the lower-case version of the folder name
                        tnItem.Name = (tiItem.Name).ToLower(CultureInfo.CurrentCulture)
                        ' Copying the parent's Tag passes the drive type down to every descendant;
                        ' AfterSelect relies on it to recognise CD-ROM folders at any depth.
                        tnItem.Tag = tnParent.Tag
                        tnItem.ImageIndex = 7
                        tnItem.SelectedImageIndex = 8
                        tnParent.Nodes.Add(tnItem)
                        'add a blank node for every new node (subfolders)
                        tnItem.Nodes.Add("")
                    End If
                End If
            Next
        Catch exc As IO.IOException
        Catch exc As UnauthorizedAccessException
        Catch exc As SecurityException
            'do nothing
        Catch exc As Exception
            strMsg = "Non-recoverable error. Unable to enumerate subfolders of '" & tnParent.FullPath & "'." & vbCrLf & _
                    "Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & "."
            DisplayErrorMsg(strMsg, exc, 8, "", "")
            mblnABEND = True                                        'just in case the user clicks on the X to close the form
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region 'Methods

End Class

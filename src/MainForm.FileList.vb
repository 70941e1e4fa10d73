Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports System.Runtime.InteropServices
Imports FontRenamer.MainModule.NativeMethods
Imports System.Globalization.CultureInfo

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Folder tree and file list"

    Private Sub EnumerateFiles(ByVal tnParent As TreeNode)
        ' The trailing backslash turns a drive node such as "C:" into its root "C:\". A bare "C:"
        ' would name the current directory on that drive.
        Dim dirInfo As DirectoryInfo = New IO.DirectoryInfo(tnParent.FullPath & "\")
        Dim msg1 As String

        ' The status bar is repainted now because the enumeration below blocks the UI thread until
        ' it finishes.
        Me.Cursor = Cursors.WaitCursor
        stsFiles.Text = "Loading..."
        stsStatus.Refresh()


        Try
            lstFiles.BeginUpdate()
            lstFiles.Items.Clear()
            For Each fi As FileInfo In dirInfo.GetFiles()
                If mnuViewHiddenFiles.Checked = False Then
                    If (fi.Attributes And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden Then
                        Continue For
                    End If
                End If

                If mnuViewSystemFiles.Checked = False Then
                    If (fi.Attributes And IO.FileAttributes.System) = IO.FileAttributes.System Then
                        Continue For
                    End If
                End If

                ' Only these extensions are ever listed. .ttc goes with the TrueType flag and .ai
                ' with the EPS flag, so one option controls each pair.
                Select Case fi.Extension.ToLower(CurrentCulture)
                    Case ".ttf", ".ttc"
                        If mblnTrueType Then
                            lstFiles.Items.Add(fi.Name)
                        End If
                    Case ".otf"
                        If mblnOpenType Then
                            lstFiles.Items.Add(fi.Name)
                        End If
                    Case ".pfb"
                        If mblnType1 Then
                            lstFiles.Items.Add(fi.Name)
                        End If
                    Case ".fon"
                        If mblnBitmapped Then
                            lstFiles.Items.Add(fi.Name)
                        End If
                    Case ".ai", ".eps"
                        If mblnEPS Then
                            lstFiles.Items.Add(fi.Name)
                        End If
                End Select
            Next

        Catch exIO As IO.IOException
            'Ignore most I/O errors.
        Catch exSecur As Security.SecurityException
            'Ignore any errors caused by security permissions.
        Catch exGen As Exception
            msg1 = "Unable to enumerate files in '" _
                & tnParent.FullPath & "'." & vbCrLf
            msg1 &= "Error in procedure " _
                & System.Reflection.MethodBase.GetCurrentMethod.Name & "."
            DisplayWarningMsg(msg1, "")
            ' The list is cleared so a partly filled list is not shown after an unexpected error.
            ' I/O and security errors keep whatever was added before they occurred.
            lstFiles.Items.Clear()
        Finally
            lstFiles.EndUpdate()
            stsFiles.Text = ""
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub RefreshAll()

        If Me.Visible Then
            If tvDirs.SelectedNode.FullPath <> vbNullString Then
                RefreshFolderTree(tvDirs.SelectedNode.FullPath)

            Else
                RefreshFolderTree("")

            End If
        End If

        tvDirs.SelectedNode.EnsureVisible()
        ClearFontInfoTextBox()
        UpdateStatus()

    End Sub

    Private Sub RefreshFolderTree( _
        ByVal strSelPath As String)
        '
        'Purpose:   To refresh folder tree.
        'Inputs:    strSelPath - path to select after refreshing
        'Outputs:   None
        '
        Dim tn As System.Windows.Forms.TreeNode
        Dim msg1 As String
        Dim intNodeIndex, intSegmentEnd As Integer
        Dim tnc As TreeNodeCollection
        Dim TnSel As TreeNode

        Try
            tvDirs.BeginUpdate()
            tvDirs.Nodes.Clear()
            lstFiles.Items.Clear()

        Catch exGen As Exception
            msg1 = "Unable to refresh folder tree." & vbCrLf
            If strSelPath <> "" Then
                msg1 &= "Selected path = " & strSelPath & vbCrLf
            End If
            msg1 &= "Error in procedure " _
                & System.Reflection.MethodBase.GetCurrentMethod.Name & "."
            DisplayErrorMsg(msg1, exGen, 1, "", "")
            ' This block has no Finally, so each early Return must end the update itself or the
            ' tree would stay frozen.
            tvDirs.EndUpdate()
            Return
        End Try

        '
        'Add new root nodes for each drive
        ' There are seven possible drive types defined in enum DriveType, the
        ' same as the seven possible GetDriveType return values in Win32 API.
        '
        Try
            ' Lowercased to match the node keys. The trailing separator is trimmed because Split
            ' on "c:\" would leave an empty last segment that matches no node.
            strSelPath = strSelPath.ToLower(CurrentCulture).TrimEnd(New Char() {Chr(92), "/"c})     '92 = "\"
            For Each drv As DriveInfo In DriveInfo.GetDrives
                If drv.Name = "A:\" Then Continue For   'do not check floppy drive A
                If drv.Name = "B:\" Then Continue For   'do not check floppy drive B

                tn = New System.Windows.Forms.TreeNode
                tn.Tag = drv.DriveType.ToString

                ' Each image index equals the numeric value of its DriveType member (Unknown = 0
                ' through Ram = 6), so the image list must hold the drive images in that order.
                Select Case drv.DriveType
                    Case System.IO.DriveType.Unknown
                        tn.ImageIndex = 0
                        tn.SelectedImageIndex = 0
                    Case System.IO.DriveType.NoRootDirectory
                        tn.ImageIndex = 1
                        tn.SelectedImageIndex = 1
                    Case System.IO.DriveType.Removable
                        tn.ImageIndex = 2
                        tn.SelectedImageIndex = 2
                    Case System.IO.DriveType.Fixed
                        tn.ImageIndex = 3
                        tn.SelectedImageIndex = 3
                    Case System.IO.DriveType.Network
                        tn.ImageIndex = 4
                        tn.SelectedImageIndex = 4
                    Case System.IO.DriveType.CDRom
                        tn.ImageIndex = 5
                        tn.SelectedImageIndex = 5
                    Case System.IO.DriveType.Ram
                        tn.ImageIndex = 6
                        tn.SelectedImageIndex = 6
                End Select

                ' "C:\" becomes "C:" for display. The lowercase Name "c:" is the key that the path
                ' walk below looks up. A Unix root "/" becomes "", so that the paths built from the
                ' tree read "\tmp\fonts"; tvDirs_DrawNode shows it as "/".
                tn.Text = drv.Name.Trim(New Char() {Chr(92), "/"c})     '92 = "\"
                tn.Name = tn.Text.ToLower(CurrentCulture)
                tvDirs.Nodes.Add(tn)

                ' The child node gives the drive an expand button. A drive that is not ready gets
                ' a marker text instead of an empty one, so the two cases can be told apart.
                If drv.IsReady Then
                    tn.Nodes.Add("")
                Else
                    tn.Nodes.Add("\NOTREADY\")
                End If
            Next

        Catch exGen As Exception
            msg1 = "Unable to refresh folder tree." & vbCrLf
            If strSelPath <> "" Then
                msg1 &= "Selected path = " & strSelPath & vbCrLf
            End If
            msg1 &= "Error in procedure " _
                & System.Reflection.MethodBase.GetCurrentMethod.Name & "."
            DisplayErrorMsg(msg1, exGen, 1, "", "")
            ' Same pairing of BeginUpdate and EndUpdate as in the first block.
            tvDirs.EndUpdate()
            Return

        End Try

        '
        ' Select the node matching the given path,
        ' expanding the tree view as necessary.
        '
        Try
            ' Return inside this Try still runs the Finally, so EndUpdate is always paired with
            ' the BeginUpdate above. With an empty path, no node is selected, unless it names the
            ' Unix root.
            If strSelPath = "" AndAlso tvDirs.Nodes.IndexOfKey("") < 0 Then Return
            intSegmentEnd = -1
            intNodeIndex = -1
            ' Cleared before reselecting. mnuFile_DropDownOpened reads this flag to disable delete
            ' and rename items.
            mblnDrvCDROM = False
            tnc = tvDirs.Nodes
            TnSel = Nothing
            ' Walks the tree one path segment at a time. intSegmentEnd ends at the end of the current
            ' segment, so it is below the path length only while more segments follow. Example:
            ' for "c:\fonts" (length 8), "c:" gives -1+1+2 = 2, which is below 8, so that node is
            ' expanded; "fonts" gives 2+1+5 = 8, so the last node is selected but not expanded.
            For Each strSegment As String In strSelPath.Split(New Char() {Chr(92), "/"c})     '92 = "\"
                intSegmentEnd += 1 + strSegment.Length
                ' Segments are matched against node Name keys. Drive keys are lowercase, which is
                ' why the path was lowercased above. An unmatched segment gives -1, Item(-1)
                ' throws, and the Catch below falls back to the first drive.
                intNodeIndex = tnc.IndexOfKey(strSegment)

                If intSegmentEnd < strSelPath.Length Then
                    tnc.Item(intNodeIndex).Expand()
                End If

                TnSel = tnc.Item(intNodeIndex)
                tnc = tnc.Item(intNodeIndex).Nodes
            Next

            tvDirs.SelectedNode = TnSel

            tvDirs.Focus()

        Catch ex As Exception
            lstFiles.Items.Clear()
            tvDirs.CollapseAll()
            tvDirs.SelectedNode = tvDirs.Nodes(0)
            tvDirs.Nodes(0).Collapse()

        Finally
            tvDirs.EndUpdate()

        End Try

    End Sub ' RefreshFolderTree

    Private Sub RefreshFileList()

        If Me.Visible Then
            EnumerateFiles(tvDirs.SelectedNode)
        End If
        ClearFontInfoTextBox()
        UpdateStatus()

    End Sub

    ''' <summary>
    ''' Contains is a case-sensitive substring test, so the pattern must hold lowercase tokens. A
    ''' token found anywhere in the pattern enables its type.
    ''' </summary>
    Private Sub GetPatternBooleans()
        ' Set booleans from pattern string

        If OptionsForm.gstrPattern.Contains("ttf") Then
            mblnTrueType = True
        Else
            mblnTrueType = False
        End If

        If OptionsForm.gstrPattern.Contains("otf") Then
            mblnOpenType = True
        Else
            mblnOpenType = False
        End If

        If OptionsForm.gstrPattern.Contains("pfb") Then
            mblnType1 = True
        Else
            mblnType1 = False
        End If

        If OptionsForm.gstrPattern.Contains("fon") Then
            mblnBitmapped = True
        Else
            mblnBitmapped = False
        End If

        If OptionsForm.gstrPattern.Contains("eps") Then
            mblnEPS = True
        Else
            mblnEPS = False
        End If

    End Sub

#End Region

#Region "Event Handler related to Files: lstFiles"

    Private Sub lstFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmnuTxtPFB.Click, lstFiles.DoubleClick
        '
        'Purpose:   Show name information for the selected file.
        'Inputs:    Unused. (Use lstFiles.SelectedItems.)
        'Outputs:   None
        '
        If lstFiles.Items.Count <= 0 Then Return

        ' This handler also serves the PFB context item, which is disabled here while the other
        ' metrics-type items are enabled.
        cmnuTxtAFM.Enabled = True
        cmnuTxtINF.Enabled = True
        cmnuTxtPFA.Enabled = True
        cmnuTxtPFB.Enabled = False
        cmnuTxtPFM.Enabled = True

        ' Alt opens the properties dialog and Shift opens a sample view, without showing the name
        ' information.
        If (ModifierKeys And Keys.Alt) = Keys.Alt Then
            mnuFileProperties.PerformClick()
        ElseIf (ModifierKeys And Keys.Shift) = Keys.Shift Then
            mnuFileSample.PerformClick()
        Else
            ViewFontNameInfo("")
        End If

    End Sub

    Private Sub lstFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles lstFiles.KeyDown
        '
        'Purpose:   Handle special keyboard events.
        '
        Try

            Select Case e.KeyCode

                Case Keys.Enter

                    'only act if one item selected
                    If lstFiles.SelectedItems.Count >= 2 Then Return
                    ' Runs the double-click action, which returns by itself when the list is
                    ' empty.
                    lstFiles_DoubleClick(lstFiles, New EventArgs)

                Case Keys.A

                    If e.Control Then
                        cmnuFilSelectAll_Click(cmnuFilSelectAll, New System.EventArgs)
                        e.SuppressKeyPress = True
                    End If

            End Select ' e.KeyCode

        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " _
                & System.Reflection.MethodBase.GetCurrentMethod.Name & ".", ex, 1, "", "")
        End Try

    End Sub

    Private Sub lstFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lstFiles.SelectedIndexChanged
        '
        'Purpose:   To provide index of selected file.
        '
        Static intLastIndex As Integer = -1

        ' intLastIndex is Static, so it keeps the last focused index between calls. The info box is
        ' cleared only when that index changes, not on every change to a multi-selection.
        If intLastIndex <> lstFiles.SelectedIndex Then
            ClearFontInfoTextBox()
            intLastIndex = lstFiles.SelectedIndex
        End If

        UpdateStatus()

    End Sub

    Private Sub lstFiles_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lstFiles.MouseUp

        ' Resetting dragBox on release stops a later move without a press from starting a drag.
        dragBox = Rectangle.Empty

    End Sub

    Private Sub lstFiles_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lstFiles.MouseDown

        ' A left press over an item records the item and a box of the system drag size around the
        ' point; MouseMove starts the drag once the pointer leaves that box.
        If e.Button = Windows.Forms.MouseButtons.Left _
            AndAlso lstFiles.IndexFromPoint(e.X, e.Y) <> ListBox.NoMatches Then
            indexOfItem = lstFiles.IndexFromPoint(e.X, e.Y)
            Dim dragSize As Size = SystemInformation.DragSize
            dragBox = New Rectangle(New Point(e.X - dragSize.Width \ 2, e.Y - dragSize.Height \ 2), dragSize)
        Else
            dragBox = Rectangle.Empty
        End If

    End Sub

    Private Sub lstFiles_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles lstFiles.MouseMove
        'Purpose:   Initiate drag-and-drop in the file list.
        '
        If e.Button = Windows.Forms.MouseButtons.Left _
            AndAlso (dragBox <> Rectangle.Empty _
            And Not dragBox.Contains(e.X, e.Y)) Then

            Dim fileNames() As String = {""}

            ' The path is handed on with this system's separator, as another program reads it.
            fileNames(0) = MakePath(tvDirs.SelectedNode.FullPath, _
                 lstFiles.Items(indexOfItem).ToString).Replace("\"c, Path.DirectorySeparatorChar)

            Dim data As New DataObject()
            data.SetData(DataFormats.FileDrop, fileNames)
            data.SetData(DataFormats.Text, fileNames(0))
            DoDragDrop(data, DragDropEffects.Copy)

        End If

    End Sub

#End Region

#Region "Event Handler related to Textbox txtFontNameInfo"

    Private Sub txtFontNameInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtFontNameInfo.KeyDown

        'Handles commands associated with texbox.
        If e.Control Then

            Select Case e.KeyCode

                Case Keys.A

                    'select all text in text box
                    cmnuTxtSelectAll_Click(cmnuTxtSelectAll, New System.EventArgs)
                    e.SuppressKeyPress = True

                Case Keys.C, Keys.Insert

                    'copy text in text box to clipboard
                    cmnuTxtCopy_Click(cmnuTxtCopy, New System.EventArgs)
                    e.SuppressKeyPress = True

            End Select
        End If

    End Sub

    Private Sub txtFontNameInfo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtFontNameInfo.KeyUp

        ' Keeps the recorded selection current when it is changed with the keyboard.
        selectedTextSrc = txtFontNameInfo.SelectedText
        selectionStartSrc = txtFontNameInfo.SelectionStart
        selectionLengthSrc = txtFontNameInfo.SelectionLength

    End Sub

    Private Sub txtFontNameInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles txtFontNameInfo.MouseDown

        Try

            If e.Button = Windows.Forms.MouseButtons.Left Then

                'In case of mouse drag, determine if mouse is over the selection.
                If _
                    selectedTextSrc IsNot Nothing AndAlso _
                    selectedTextSrc.Length > 0 AndAlso _
                    txtFontNameInfo.SelectionStart >= selectionStartSrc AndAlso _
                    txtFontNameInfo.SelectionStart < selectionStartSrc + selectionLengthSrc _
                Then
                    'Initiate drag and drop when mouse is over the selection.
                    txtFontNameInfo.DoDragDrop(selectedTextSrc, DragDropEffects.Copy)
                    ' Cleared after the drag, so the next press starts a new selection instead of
                    ' another drag.
                    selectedTextSrc = "" : selectionStartSrc = 0 : selectionLengthSrc = 0
                End If

            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                'Enable menu items depending on current selection state.
                If txtFontNameInfo.Text <> "" Then
                    cmnuTxtSelectAll.Enabled = True
                Else
                    cmnuTxtSelectAll.Enabled = False
                End If

                ' Copy and rename-to-selection need selected text to act on.
                If txtFontNameInfo.SelectedText <> "" Then
                    cmnuTxtCopy.Enabled = True
                    cmnuTxtRenameToSel.Enabled = True
                Else
                    cmnuTxtCopy.Enabled = False
                    cmnuTxtRenameToSel.Enabled = False
                End If
            End If

        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " _
                & System.Reflection.MethodBase.GetCurrentMethod.Name & ".", ex, 1, "", "")
        End Try

    End Sub

    Private Sub txtFontNameInfo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles txtFontNameInfo.MouseUp

        'Handles selecting text in text box
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The selection is recorded on release, so the next mouse press can tell whether it
            ' landed inside text that was already selected. Example: start 10 and length 5 covers
            ' positions 10 to 14.
            selectedTextSrc = txtFontNameInfo.SelectedText
            selectionStartSrc = txtFontNameInfo.SelectionStart
            selectionLengthSrc = txtFontNameInfo.SelectionLength
        End If
    End Sub

#End Region

#Region "Event Handlers related to Status Bar: stsFiles and stsSub"

    Private Sub stsSub_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles stsSub.DoubleClick

        ShowOptions(1)

    End Sub

    Private Sub stsFiles_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) _
        Handles stsFiles.DoubleClick

        ShowOptions(0)

    End Sub

#End Region

#Region "Event Handlers related to menu item Files: mnuFiles"

    Private Sub mnuFile_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuFile.DropDownOpened
        '
        'Purpose:   Dynamically enable/disable menu items under Files.
        'Inputs:    None
        'Outputs:   None
        '
        Dim strFile As String

        Try
            'Enable menu items if any file is selected.
            If lstFiles.SelectedItems.Count >= 1 Then
                mnuFileDelete.Enabled = True
                mnuFileInfo.Enabled = True
                mnuFileSample.Enabled = True
                mnuFileRename.Enabled = True
                mnuFileProperties.Enabled = True
            Else
                mnuFileInfo.Enabled = False
                mnuFileSample.Enabled = False
                mnuFileDelete.Enabled = False
                mnuFileRename.Enabled = False
                mnuFileProperties.Enabled = False
            End If

            '
            'If selected folder has log file, enable menu items
            'for viewing AND deleting log file.
            '
            strFile = MakePath(tvDirs.SelectedNode.FullPath, LOG_FILE)

            If My.Computer.FileSystem.FileExists(strFile) Then
                mnuFileViewLog.Enabled = True
                mnuFileDeleteLog.Enabled = True
            Else
                mnuFileViewLog.Enabled = False
                mnuFileDeleteLog.Enabled = False
            End If

            '
            'If selected folder has cross-reference file, enable menu items
            'for viewing AND deleting cross-reference file.
            '
            strFile = MakePath(tvDirs.SelectedNode.FullPath, XREF_FILE)

            If My.Computer.FileSystem.FileExists(strFile) Then
                mnuFileViewXref.Enabled = True
                mnuFileDeleteXref.Enabled = True
            Else
                mnuFileViewXref.Enabled = False
                mnuFileDeleteXref.Enabled = False
            End If

            ' Checked last so it overrides the enabling above. Delete and rename items are always
            ' off for a CD-ROM folder.
            If mblnDrvCDROM Then
                mnuFileDelete.Enabled = False
                mnuFileRename.Enabled = False
                mnuFileDeleteLog.Enabled = False
                mnuFileDeleteXref.Enabled = False
            End If

        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " _
                & System.Reflection.MethodBase.GetCurrentMethod.Name & ".", ex, 1, "", "")
        End Try

    End Sub

    Private Sub mnuFileInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuFileInfo.Click, cmnuFilInfo.Click, tbtnFileInfo.Click

        ViewFontNameInfo("")

    End Sub

    Private Sub mnuFileSample_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuFileSample.Click, cmnuFilSample.Click, tbtnFileSample.Click
        '
        'Purpose:   Views font file in other program.
        'Inputs:    None
        'Outputs:   None
        '
        Dim intFiles As Integer
        Dim hResult As IntPtr
        Dim msg As String
        Dim strPath1, strPath2 As String

        Try
            For Each itmFile As String In lstFiles.SelectedItems
                intFiles += 1

                'Process at most five selected files.
                If intFiles > 5 Then
                    MsgBox("No more than five selected files will be processed.", _
                         MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                         Application.ProductName & " View File Sample")
                    Exit Try
                End If


                strPath1 = MakePath(tvDirs.SelectedNode.FullPath, itmFile)
                ' For a Type 1 font, a metrics file with the same base name is opened if one
                ' exists. Example: "Foo.pfb" becomes "Foo.pfm".
                If strPath1.Substring(strPath1.Length - 3, 3) _
                  .ToLower(InvariantCulture) = "pfb" Then
                    strPath2 = strPath1.Substring(0, strPath1.Length - 3) & "pfm"
                    If My.Computer.FileSystem.FileExists(strPath2) Then
                        strPath1 = strPath2 'Try to load the metrics file.
                    End If
                End If

                'Issue the ShellExecute command with the default verb.
                hResult = ShellExecute(Me.Handle, "", strPath1, _
                         vbNullString, vbNullString, 1)

                If hResult.ToInt64 <= 32 Then 'a value up to 32 is an error code
                    msg = "No viewer is associated with the file " _
                        & strPath1 & "." & vbCrLf
                    msg &= "You must associate a viewer " _
                        & "with this file type in My Computer or Explorer."
                    MsgBox(msg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                         Application.ProductName & " View File Sample")
                End If

            Next

        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " _
                & System.Reflection.MethodBase.GetCurrentMethod.Name _
                  & ".", ex, 1, "", "")
        End Try

    End Sub

    Private Sub mnuFileProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuFileProperties.Click, cmnuFilProperties.Click, tbtnFileProperties.Click
        '
        'Purpose:   Shows file properties in shell dialog
        'Inputs:    None
        'Outputs:   None (shows dialog)
        '
        Dim strFilePath As String = ""
        Dim intFiles As Integer
        Dim sei As New SHELLEXECUTEINFO

        Try

            ' One structure is reused for every file; only lpFile changes between calls. cbSize
            ' must be set before ShellExecuteEx reads the structure.
            sei.cbSize = Marshal.SizeOf(GetType(SHELLEXECUTEINFO))
            sei.fMask = &H40C
            sei.lpVerb = "properties"
            sei.nShow = 5

            For Each itmFile As String In lstFiles.SelectedItems
                intFiles += 1

                'Process at most five selected files.
                If intFiles > 5 Then
                    DisplayWarningMsg( _
                      "Too many files selected for View File Properties action.", _
                      "No more than five selected files will be processed.")
                    Exit Try
                End If

                strFilePath = MakePath(tvDirs.SelectedNode.FullPath, itmFile)

                sei.lpFile = strFilePath
                If My.Computer.FileSystem.FileExists(strFilePath) Then
                    ShellExecuteEx(sei)
                Else
                    DisplayWarningMsg( _
                      "'" & strFilePath & "' not found.", _
                      "It may already have been deleted, perhaps in another process.")
                    ' One missing file ends the whole loop, so the files after it are not shown.
                    Exit Try
                End If

            Next

        Catch ex As Exception
            DisplayErrorMsg("Unable to show properties for " & strFilePath & "." _
               & vbCrLf & _
               "Error in procedure " _
               & System.Reflection.MethodBase.GetCurrentMethod.Name & ".", ex, 1, "", "")

        End Try

    End Sub

    Private Sub mnuViewHexData_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuViewHexData.Click

        ' Toggles the hex view and redraws the current file's info at once, so the menu text and
        ' the display stay in step.
        mblnHexDump = Not mblnHexDump
        If mblnHexDump Then
            mnuViewHexData.Text = "Hide Hex Name Info"
        Else
            mnuViewHexData.Text = "Show Hex Name Info"
        End If

        ViewFontNameInfo("")

    End Sub

    Private Sub mnuFileRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuFileRename.Click, cmnuFilRename.Click, tbtnFileRename.Click
        '
        'Determine what type of naming needs to be done, 
        'and handle it accordingly.
        '
        Dim strOldPath As String = ""
        Dim strNewName As String
        Dim strNewPath As String
        Dim strBaseName As String
        Dim strExt As String
        Dim strMsg1 As String
        Dim strMsg2 As String
        Dim intCount As Integer
        Dim dlgResult As DialogResult
        Dim intCount2 As Integer
        Dim blnTYP1 As Boolean

        Try
            For Each strFile As String In lstFiles.SelectedItems

                'Type 1 fonts may have associated metrics files.
                If strFile.ToLower(InvariantCulture).EndsWith(".pfb") Then
                    blnTYP1 = True
                Else
                    blnTYP1 = False
                End If

                'Only enable "Abort" when renaming a selected list of files 
                'or when renaming a family of pfb/pfa/afm/pfm associated files.
                If lstFiles.SelectedItems.Count >= 2 OrElse blnTYP1 Then
                    RenameForm.btnAbort.Visible = True
                Else
                    RenameForm.btnAbort.Visible = False
                End If

                ' Splits off the last four characters as the extension. Example: "Foo.pfb" gives
                ' ".pfb" and "Foo".
                strExt = strFile.Substring(strFile.Length - 4, 4)
                strBaseName = strFile.Substring(0, strFile.Length - 4)

                mstrNewDir = tvDirs.SelectedNode.FullPath
                If Not mstrNewDir.EndsWith("\") Then mstrNewDir &= "\"
                'Set All globals for use elsewhere in program.
                mstrOldDir = mstrNewDir

                'determine old extension
                intCount2 = strFile.LastIndexOf(".")
                mstrOldBase = strFile.Substring(0, intCount2)
                mstrOldExt = strFile.Substring(intCount2)

                ' Index 0 is the selected file itself: its name info is read, and if it is missing
                ' the whole operation stops. Later indexes are associated files, which are simply
                ' skipped when absent. Only a .pfb selection goes past index 0.
                For intCount2 = 0 To UB_T1EXT
                    'For Type 1 fonts, try each associated extension.
                    If blnTYP1 Then
                        strExt = strT1Ext(intCount2)
                    End If
                    mstrOldExt = strExt

                    strOldPath = MakePath(tvDirs.SelectedNode.FullPath, strBaseName & strExt)

                    'A missing associated file is skipped; a missing selected file is reported.
                    If Not My.Computer.FileSystem.FileExists(strOldPath) Then
                        If intCount2 > 0 Then
                            Continue For
                        Else
                            DisplayFileMissing(strOldPath)
                            RefreshFileList()
                            RenameForm.Close()
                            Exit Sub
                        End If    ' intCount2 > 0
                    End If

                    '=====================The real work begins...==================

                    If intCount2 = 0 Then
                        ' Associated files reuse the base name read from index 0 and only change
                        ' the extension, so every file in the family gets the same new base name.
                        GetNameInfo(strOldPath, True)
                    Else
                        mstrNewExt = strExt
                    End If

                    strNewName = mstrNewBase & mstrNewExt
                    '========================Bad names=============================
                    If OptionsForm.gchkFlagBadOpt = CheckState.Checked _
                      AndAlso (mstrNewBase = "" _
                      OrElse mstrNewBase = "[INVALID]" _
                      OrElse intNameStatus = BAD_NAME) Then
                        ' The length check guards Substring. A name that already starts with
                        ' "(BAD)" keeps its old name, so renaming again never stacks prefixes.
                        ' Example: "Foo" becomes "(BAD)Foo.pfb", while "(BAD)Foo" stays unchanged.
                        ' This check runs before the "(INV)" check, so a bad name is never marked
                        ' invalid.
                        If strBaseName.Length >= 5 Then
                            If strBaseName.Substring(0, 5) <> "(BAD)" Then
                                strNewName = "(BAD)" & strBaseName & strExt
                            Else
                                strNewName = strBaseName & strExt
                            End If
                        Else
                            strNewName = "(BAD)" & strBaseName & strExt
                        End If
                    '=====================Probably invalid names===================
                    ElseIf OptionsForm.gchkFlagInvOpt = CheckState.Checked _
                      AndAlso intNameStatus = INVALID_FONT Then
                        If strBaseName.Length >= 5 Then
                            If strBaseName.Substring(0, 5) <> "(INV)" Then
                                strNewName = "(INV)" & strBaseName & strExt
                            Else
                                strNewName = strBaseName & strExt
                            End If
                        Else
                            strNewName = "(INV)" & strBaseName & strExt
                        End If
                    End If

                    'prepare to read changes
                    RenameForm.gstrOldName = strBaseName & strExt
                    RenameForm.gstrNewName = strNewName

                    KeyPreview = False      ' this needs to be here
                    dlgResult = RenameForm.ShowDialog(Me)
                    KeyPreview = True       ' this needs to be here

                    ' The dialog may have edited the proposed name, so the value is read back
                    ' after it closes.
                    strNewName = RenameForm.gstrNewName

                    If dlgResult = DialogResult.Yes Then
                        If strNewName <> "" Then
                            ' Files are renamed only when the name actually changes. intCount
                            ' counts real renames, so the list is refreshed only when something
                            ' changed.
                            If strNewName <> strBaseName & strExt Then
                                strNewPath = tvDirs.SelectedNode.FullPath
                                If Not strNewPath.EndsWith("\") Then strNewPath &= "\"
                                strNewPath &= strNewName
                                Rename(strOldPath, strNewPath)
                                intCount += 1
                            End If
                        End If
                    ElseIf dlgResult = DialogResult.Abort Then
                        ' Abort stops the whole batch. Files already renamed stay renamed. Results
                        ' other than Yes or Abort skip this file and move on to the next one.
                        If intCount > 0 Then RefreshFileList()  'start over
                        RenameForm.Close()
                        Exit Sub
                    End If

                    'Only Type 1 fonts have associated files to process.
                    If Not blnTYP1 Then
                        Exit For
                    End If
                Next    ' intCount2 Type 1 stuff
            Next
            ' The list is refreshed once at the end instead of after each rename.
            If intCount > 0 Then RefreshFileList()


        Catch exFNF As IO.FileNotFoundException
            strMsg1 = "Unable to rename file """ _
                      & strOldPath & """."
            strMsg2 = "Check to see if file was deleted in another process" _
                      & " or is in use by another program."

            DisplayWarningMsg(strMsg1, strMsg2)
            RefreshFileList()
            Return

        Catch exIO As IO.IOException
            strMsg1 = "I/O error while renaming file """ _
                      & strOldPath & """."

            DisplayWarningMsg(strMsg1, "")
            RefreshFileList()
            Return

        Catch exSecur As Security.SecurityException
            strMsg1 = "Unable to rename file """ _
                      & strOldPath & """."
            strMsg2 = "Make sure you have permission to modify the file " _
                      & "and the file is accessible."

            DisplayWarningMsg(strMsg1, strMsg2)
            RefreshFileList()
            Return

        Catch ex As Exception
            '
            'generic error handler 
            '
            strMsg1 = "Exception while renaming file. " _
                        & "Please write error log and post to a.b.f."
            DisplayErrorMsg(strMsg1, ex, 2, "", "")
            RefreshFileList()
            Return

        End Try

    End Sub

#End Region

End Class

' Walks the selected folder tree to collect subfolders, then runs a rename, validate or list pass
' over each one. It also checks whether font files can be installed by loading them through
' AddFontResource and removing them again, and it records each outcome. ProcessSubFolders queues
' folders breadth-first, sorts the resulting list and then calls RefreshFolderTree followed by the
' chosen pass for each folder. It shares mblnSubFolders and mstrTopLogPath with ValidateAll, which
' then reuses the status form and the single log file. ValidateAll loads each font once and calls
' ValidateIt for the font and its companion files. Both methods poll StatusForm.gblnStop to allow
' cancellation.
Imports System.IO
Imports System.Globalization

Partial Friend NotInheritable Class MainForm
    Inherits Form

#Region "Module-level Variables"

    ''' <summary>
    ''' Reset to zero at the start of each ValidateAll call and summed from every mintStats slot
    ''' after its loop; it feeds the files-processed and files-per-second lines of the log summary.
    ''' </summary>
    Private mintStatsTotal As Integer    ' total number of files counted in statistics

#End Region

#Region "Top-Level Processing Based on Current Selection Only"

    ''' <summary>
    ''' intRenameOpt selects which pass runs in each folder. Folders are gathered first, and no file
    ''' is touched until the whole list exists, so a stop during gathering changes nothing.
    ''' </summary>
    Private Sub ProcessSubFolders(ByVal intRenameOpt As Integer)
        Dim strCurrentFolder As String = ""
        Dim strActive As String = ""
        Dim currAttr As FileAttributes
        Dim intTotalProcessed As Integer
        Dim lstFolderList As New List(Of String)
        Dim queFolders As New Queue(Of String)
        Dim strSelectedFolder As String
        '
        ' Enumerate all lower level folders, building queue and list.
        '
        If tvDirs.SelectedNode.GetNodeCount(False) = 0 Then
            Return
        End If
        ' Cleared before any work starts because the Finally block leaves it True, and the checks
        ' below would otherwise stop at once.
        StatusForm.gblnStop = False
        strSelectedFolder = tvDirs.SelectedNode.FullPath
        ' Tells ValidateAll to reuse this status form and disabled window rather than opening and
        ' closing its own for every folder.
        mblnSubFolders = True
        Try
            '
            ' Display initialization status form.
            '
            LogDetails(intRenameOpt, ALL_SUBFOLDERS, tvDirs.SelectedNode.FullPath, OptionsForm.gstrCopyPath, 0)
            StatusForm.Left = cStatusLeft
            StatusForm.Top = cStatusTop
            If mblnTexture Then
                StatusForm.btnStop.BackgroundImage = My.Resources.Button98x37
            End If
            ' Marquee style is used because the total is unknown while folders are still being
            ' enumerated; it switches to Continuous once the list is complete.
            StatusForm.pbaStatus.Style = ProgressBarStyle.Marquee
            StatusForm.Text = "Building Subfolder List"
            StatusForm.lblStatus.Text = tvDirs.SelectedNode.FullPath
            StatusForm.Show(Me)
            StatusForm.Refresh()
            ' Lets the status form paint before the blocking enumeration begins.
            Application.DoEvents()
            '
            ' Enqueue top level folder, if tree contains subfolders, and add to list.
            '
            strCurrentFolder = tvDirs.SelectedNode.FullPath
            ' A trailing backslash is needed so that Dir lists the folder's contents and child
            ' names can be appended directly; a root such as a drive path already ends with one.
            If Not strCurrentFolder.EndsWith("\") Then
                strCurrentFolder += "\"
            End If
            queFolders.Enqueue(strCurrentFolder)
            ' The selected folder itself is processed only when this option is checked; otherwise
            ' only its descendants are.
            If OptionsForm.gchkParentOpt = CheckState.Checked Then
                lstFolderList.Add(tvDirs.SelectedNode.FullPath)
            End If
            ' When checked, one log path is fixed for the whole run and ValidateAll appends every
            ' folder's section to it. On a drive flagged by mblnDrvCDROM the log goes to the copy
            ' path instead of the source folder.
            If OptionsForm.gchkLogFolderOpt = CheckState.Checked Then
                If mblnDrvCDROM Then
                    mstrTopLogPath = OptionsForm.gstrCopyPath
                    If Not mstrTopLogPath.EndsWith("\") Then
                        mstrTopLogPath += "\"
                    End If
                    mstrTopLogPath += LOG_FILE
                Else
                    mstrTopLogPath = strCurrentFolder + LOG_FILE
                End If
            End If
            ' Starting at 100 forces a DoEvents and stop check on the first entry; after that the
            ' counter climbs from 0 to 100, so a check happens every 101 entries across all
            ' folders.
            intTotalProcessed = 100
            ' Breadth-first walk. Queue entries end with a backslash for Dir, and list entries do
            ' not, because they are passed to RefreshFolderTree.
            Do While queFolders.Count > 0
                strActive = queFolders.Dequeue
                StatusForm.btnStop.Enabled = False
                ' The Substring call drops the trailing backslash for display only.
                StatusForm.lblStatus.Text = "Preparing " + TruncateFolderName(strActive.Substring(0, strActive.Length - 1), 48)
                Application.DoEvents()
                If StatusForm.gblnStop = True Then
                    MsgBox("Building subfolder list terminated before any renaming actions took place.", MsgBoxStyle.Information, "Building Subfolder List Terminated")
                    ' Exit Sub still runs the Finally block, which restores the controls and
                    ' closes the status form.
                    Exit Sub
                End If
                StatusForm.lblStatus.Text = "Processing " + strActive.Substring(0, strActive.Length - 1)
                StatusForm.btnStop.Enabled = True
                ' A folder removed since it was queued is skipped without error.
                If My.Computer.FileSystem.DirectoryExists(strActive) Then
                    ' Dir with the Directory attribute also returns ordinary files, hence the
                    ' attribute test below. Hidden and system folders are asked for too, and the
                    ' View options decide below. Dir returns an empty string when the folder is
                    ' exhausted.
                    strCurrentFolder = Dir(strActive, FileAttribute.Directory Or FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System)
                    Do While strCurrentFolder IsNot Nothing AndAlso strCurrentFolder.Length > 0
                        ' The full path is used because Dir returns bare names.
                        currAttr = My.Computer.FileSystem.GetFileInfo(strActive + strCurrentFolder).Attributes
                        If (currAttr And FileAttributes.Directory) = FileAttributes.Directory Then
                            If (currAttr And FileAttributes.Hidden) = 0 OrElse mnuViewHiddenFolders.Checked Then
                                If (currAttr And FileAttributes.System) = 0 OrElse mnuViewSystemFolders.Checked Then
                                    ' The self and parent entries are excluded; queuing them would
                                    ' revisit folders without end.
                                    If strCurrentFolder <> "." AndAlso strCurrentFolder <> ".." Then
                                        queFolders.Enqueue(strActive + strCurrentFolder + "\")
                                        lstFolderList.Add(strActive + strCurrentFolder)
                                    End If
                                End If
                            End If
                        End If
                        ' Dir with no argument continues the enumeration started above. Nothing
                        ' else in this loop calls Dir, which would restart it.
                        strCurrentFolder = Dir()
                        If intTotalProcessed < 100 Then
                            intTotalProcessed += 1
                        Else
                            Application.DoEvents()
                            If StatusForm.gblnStop = True Then
                                MsgBox("Building subfolder list terminated before any renaming actions took place.", MsgBoxStyle.Information, "Building Subfolder List Terminated")
                                Exit Sub
                            End If
                            intTotalProcessed = 0
                        End If
                    Loop
                End If
            Loop
            '
            ' Processing all files in each subfolder.
            '
            StatusForm.pbaStatus.Style = ProgressBarStyle.Continuous
            ' Sorting puts a parent before its children, because a path sorts ahead of any longer
            ' path it prefixes; for example, a folder X comes before X\sub.
            lstFolderList.Sort()
            ' The main tree and file list are swapped for their alternates, and the window is
            ' disabled, while RefreshFolderTree changes the selection for each folder; the Finally
            ' block swaps them back.
            tvDirs.Visible = False
            tvDirsAlt.Visible = True
            lstFiles.Visible = False
            lstFilesAlt.Visible = True
            Me.Enabled = False
            ' Cleared so that an error message in this phase names only the folder being
            ' processed.
            strActive = ""
            For Each strCurrentFolder In lstFolderList
                ' ValidateAll and the other passes read tvDirs.SelectedNode, so each pass works on
                ' whatever node is selected after this call.
                RefreshFolderTree(strCurrentFolder)
                Select Case intRenameOpt
                    Case RENAME_IN_PLACE
                        RenameAll(RENAME_IN_PLACE, ALL_FILES)
                    Case MOVE_AND_RENAME
                        RenameAll(MOVE_AND_RENAME, ALL_FILES)
                    Case COPY_AND_RENAME
                        RenameAll(COPY_AND_RENAME, ALL_FILES)
                    Case VALIDATE_ALL
                        ValidateAll(ALL_FILES)
                    Case LIST_ALL
                        ListAll(ALL_FILES)
                End Select
                ' A stop inside a pass skips all remaining folders; Return still runs the Finally
                ' block.
                If StatusForm.gblnStop = True Then
                    Return
                End If
            Next strCurrentFolder
        Catch ex As Exception
            Dim strMsg As String = "Processing terminated with " +
                strActive + strCurrentFolder + ". Program or file error in procedure " +
                System.Reflection.MethodBase.GetCurrentMethod.Name + "."
            DisplayErrorMsg(strMsg, ex, 4, tvDirs.SelectedNode.FullPath, "")
            Return
        Finally
            '
            ' Restore display and close status window.
            '
            mstrTopLogPath = ""
            mblnSubFolders = False
            tvDirsAlt.Visible = False
            tvDirs.Visible = True
            lstFilesAlt.Visible = False
            lstFiles.Visible = True
            Me.Enabled = True
            StatusForm.gblnStop = True
            StatusForm.Close()
            ' Reselects the folder the user started from, since the loop left the selection on the
            ' last subfolder.
            RefreshFolderTree(strSelectedFolder)
            GC.Collect()
            UpdateStatus()
        End Try
    End Sub

#End Region

#Region "File Name Validation"

    ''' <summary>
    ''' Runs one validation pass over lstFiles. It opens or appends to the log, drives the progress
    ''' display, loads each font through AddFontResource, and passes the result to ValidateIt for
    ''' the font and its related files. The totals in mintStats are then written as a summary. When
    ''' mstrBatchCmd is set, no status form is used and progress appears in the window title
    ''' instead.
    ''' </summary>
    Private Sub ValidateAll(ByVal intScope As Integer)
        '
        ' Parameters:
        '   intScope - 0 == selected files only
        '   intScope - else all files in files list box
        '
        ' Validates the installability of all files in the File List
        ' Box.
        '
        Dim blnLogOpen As Boolean
        Dim blnT1 As Boolean
        Dim strStats(UB_STATS) As String
        Dim strTitle As String
        Dim strTotal As String
        Dim strExtLower As String
        Dim strFilePath As String
        Dim swLogFile As StreamWriter = Nothing
        Dim timeElapsed As Double
        Dim intCtr As Integer
        Dim intIntv As Integer
        Dim intNameLen As Integer
        Dim intPadCount As Integer
        Dim intProgressMax As Integer
        Dim intFontsAdded As Integer
        Dim intExt As Integer
        Dim strVersion As String
        Dim strMsg As String
        Dim strMsgHeader As String
        Dim strFontList As String
        Dim strCurFile As String = ""
        '
        ' Build the file list unless only selected files are processed.
        '
        If intScope <> SELECTED_FILES Then
            EnumerateFiles(tvDirs.SelectedNode)
        End If
        ' With an empty list the method returns before resetting statistics or opening a log, so
        ' no log section is written.
        If lstFiles.Items.Count <= 0 Then
            Return
        End If
        '
        ' Initialize statistics array
        '
        For intCtr = 0 To UB_STATS
            ' mintStats is shared with ValidateIt and reset on every call, so during a subfolder
            ' run each folder's summary counts only that folder.
            mintStats(intCtr) = 0
        Next intCtr
        ' Kept at least 1 so the progress bar has a positive range and the percentage division
        ' below never divides by zero; a single file gives Max(1, 0) = 1.
        intProgressMax = Math.Max(1, lstFiles.Items.Count - 1)
        strTotal = Format(lstFiles.Items.Count, "###,##0")
        Try
            ' Built with a trailing backslash because every path below, and in ValidateIt, is
            ' formed by plain concatenation with it.
            mstrOldDir = tvDirs.SelectedNode.FullPath
            If Not mstrOldDir.EndsWith("\") Then
                mstrOldDir += "\"
            End If
            stopWatch.Reset()
            stopWatch.Start()
            mintStatsTotal = 0
            If OptionsForm.gchkLogFileOpt = CheckState.Checked Then
                ' mstrTopLogPath is set only by ProcessSubFolders; otherwise each folder gets its
                ' own log, placed in the copy path when mblnDrvCDROM is set.
                If mstrTopLogPath = "" Then
                    If mblnDrvCDROM Then
                        mstrLogPath = OptionsForm.gstrCopyPath
                        If Not mstrLogPath.EndsWith("\") Then
                            mstrLogPath += "\"
                        End If
                        mstrLogPath += LOG_FILE
                    Else
                        mstrLogPath = mstrOldDir + LOG_FILE
                    End If
                Else
                    mstrLogPath = mstrTopLogPath
                End If
                ' AppendText adds a new section to an existing log rather than replacing it.
                swLogFile = File.AppendText(mstrLogPath)
                blnLogOpen = True
                strTitle = CStr(Now())
                intPadCount = strTitle.IndexOf(" ")
                ' Replaces the first space of the current date and time text with " at ", joining
                ' the date and time parts; this relies on the culture's format containing a space.
                strTitle = strTitle.Substring(0, intPadCount) + " at " + strTitle.Substring(intPadCount + 1)
                strVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "  "
                strVersion = strVersion.TrimEnd
                swLogFile.WriteLine(Application.ProductName + " version " + strVersion + " log file generated " + strTitle)
                swLogFile.WriteLine("Folder: " & tvDirs.SelectedNode.FullPath + vbCrLf)
                swLogFile.WriteLine("Performing validation of font file installation" & vbCrLf)
                ' The note matches ValidateIt, which counts failed Type 1 files as skipped when
                ' mblnRecentOS is False.
                If Not mblnRecentOS Then
                    swLogFile.WriteLine("Note that Type 1 files will not be validated" + vbCrLf)
                End If
            Else
                blnLogOpen = False
            End If
        Catch excT1 As Exception
            strMsgHeader = "Validating folder """ +
                tvDirs.SelectedNode.FullPath +
                """ terminated. Error in procedure " +
                System.Reflection.MethodBase.GetCurrentMethod.Name + "(B)."
            DisplayErrorMsg(strMsgHeader, excT1, 4, strCurFile, "")
            ' Returns before the status form is shown or the window is disabled, so nothing needs
            ' restoring.
            Return
        End Try
        If mstrBatchCmd = "" Then
            ' In a subfolder run, ProcessSubFolders has already shown the form and disabled the
            ' window.
            If mblnSubFolders = False Then
                Me.Enabled = False
                StatusForm.Left = cStatusLeft
                StatusForm.Top = cStatusTop
                If mblnTexture Then
                    StatusForm.btnStop.BackgroundImage = My.Resources.Button98x37
                End If
                StatusForm.Show(Me)
            End If
            strTitle = "Validate"
            If intScope = ALL_FILES Then
                strTitle += " (All Files)"
            Else
                strTitle += " (Selected Files)"
            End If
            StatusForm.Text = strTitle
            StatusForm.lblStatus.Text = "Folder: " + AbbrevDir(tvDirs.SelectedNode.FullPath)
            StatusForm.Refresh()
            StatusForm.pbaStatus.Minimum = 0
            StatusForm.pbaStatus.Maximum = intProgressMax
            StatusForm.pbaStatus.Value = 0
        End If

        ' Sets how often progress is updated. For example, 1001 files give 1000^0.4 ≈ 15.85, which
        ' CInt rounds to 16. The cap of 50 is reached at about 17,678 files, and fewer than 10
        ' files update every 2nd file.
        If lstFiles.Items.Count - 1 >= 9 Then
            intIntv = Math.Min(CInt(Math.Pow(lstFiles.Items.Count - 1, 0.4)), 50)
        Else
            intIntv = 2
        End If
        If Not mstrBatchCmd = "" Then
            ' Batch mode updates the title half as often.
            intIntv = intIntv * 2
        End If
        '
        ' Validate all files in list box, skipping unsupported
        ' types and failures.
        '
        For intCtr = 0 To lstFiles.Items.Count - 1
            Try
                If intScope = SELECTED_FILES Then
                    If (Not lstFiles.GetSelected(intCtr)) Then
                        Continue For
                    End If
                End If
                strCurFile = lstFiles.Items(intCtr).ToString
                ' Splits at the last dot, so "A.Bold.ttf" gives base "A.Bold" and extension
                ' ".ttf". A name without a dot makes Substring throw, and the general handler
                ' below reports it and moves on.
                intNameLen = strCurFile.LastIndexOf(".")
                mstrOldBase = strCurFile.Substring(0, intNameLen)
                mstrOldExt = strCurFile.Substring(intNameLen)
                ' Lowercased with the invariant culture so that ".TTF" and ".ttf" match alike.
                strExtLower = mstrOldExt.ToLower(CultureInfo.InvariantCulture)
                If strExtLower = ".pfb" Then
                    blnT1 = True
                Else
                    blnT1 = False
                End If
                strFilePath = mstrOldDir + mstrOldBase + mstrOldExt
                ' Files with other extensions are counted in slot 3 (skipped) without a load
                ' attempt.
                If strExtLower <> ".ttf" AndAlso strExtLower <> ".otf" AndAlso strExtLower <> ".pfb" AndAlso strExtLower <> ".fon" AndAlso strExtLower <> ".ttc" Then
                    If blnLogOpen = True Then
                        swLogFile.WriteLine("Skipping          " + strFilePath + " and any related")
                    End If
                    mintStats(3) += 1
                Else
                    ' A Type 1 font is loaded as its .pfm and .pfb files, plus a .mmm file when
                    ' one exists, joined by "|", which is the multi-file form that AddFontResource
                    ' accepts; base "F" gives "dir\F.pfm|dir\F.pfb".
                    If blnT1 Then
                        If My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".mmm") Then
                            strFontList = mstrOldDir +
                            mstrOldBase + ".pfm|" +
                            strFilePath + "|" +
                            mstrOldDir +
                            mstrOldBase + ".mmm"
                        Else
                            strFontList = mstrOldDir +
                            mstrOldBase + ".pfm|" +
                            strFilePath
                        End If
                    Else
                        strFontList = strFilePath
                    End If
                    ' The return value is the number of fonts added. Any font that loaded is
                    ' removed at once, so validation leaves nothing installed. The same count is
                    ' passed to every ValidateIt call for this base name, so companion files
                    ' receive the font's verdict.
                    intFontsAdded = MainModule.NativeMethods.AddFontResource(strFontList)
                    If intFontsAdded > 0 Then
                        MainModule.NativeMethods.RemoveFontResource(strFontList)
                    End If
                    ' A non-Type 1 file runs once with its own extension and then exits. A Type 1
                    ' file always validates index 0 and any other strT1Ext entries that exist
                    ' beside it.
                    For intExt = 0 To UB_T1EXT
                        If blnT1 Then
                            mstrNewExt = strT1Ext(intExt)
                        Else
                            mstrNewExt = mstrOldExt
                        End If
                        If intExt = 0 OrElse My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + mstrNewExt) Then
                            ValidateIt(mstrOldDir, mstrOldBase, mstrNewExt, blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        End If
                        If Not blnT1 Then
                            Exit For
                        End If
                    Next intExt
                    ' Only the first document found in this order is validated; if both .doc and
                    ' .pdf exist, only .doc is handled. It can be renamed along with the font.
                    If OptionsForm.gblnDocFilesOpt Then
                        If My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".doc") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".doc", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".docx") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".docx", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".pdf") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".pdf", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".txt") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".txt", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".htm") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".htm", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".html") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".html", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".rtf") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".rtf", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".cfg") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".cfg", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        End If
                    End If
                    ' The same first-match rule applies to images.
                    If OptionsForm.gblnImageFilesOpt Then
                        If My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".bmp") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".bmp", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".gif") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".gif", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".jpg") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".jpg", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        ElseIf My.Computer.FileSystem.FileExists(mstrOldDir + mstrOldBase + ".png") Then
                            ValidateIt(mstrOldDir, mstrOldBase, ".png", blnLogOpen, swLogFile, intFontsAdded, blnT1)
                        End If
                    End If
                End If
                ' With intIntv 16, updates happen at files 0, 16, 32 and so on, plus the last
                ' file, so the bar always finishes at its maximum.
                If intCtr Mod intIntv = 0 OrElse intCtr = lstFiles.Items.Count - 1 Then
                    If mstrBatchCmd = "" Then
                        StatusForm.pbaStatus.Value = intCtr
                        Application.DoEvents()
                    ElseIf intCtr > 0 Then
                        ' With intCtr 500 and intProgressMax 1000, the title shows "50% of "
                        ' followed by the total.
                        Me.Text = CStr(((100 * intCtr) \ intProgressMax)) + "% of " + strTotal
                    End If
                End If
                ' Stop is honoured only in interactive runs. Exiting still writes the summary
                ' below, so an interrupted log stays complete.
                If StatusForm.gblnStop AndAlso mstrBatchCmd = "" Then
                    If blnLogOpen Then
                        swLogFile.WriteLine(vbCrLf + "*** Interrupted by user ***")
                    End If
                    Exit For
                End If
            Catch excS As System.Security.SecurityException
                strMsgHeader = "Validating folder """ +
                tvDirs.SelectedNode.FullPath +
                """ terminated. Error in procedure " +
                System.Reflection.MethodBase.GetCurrentMethod.Name + "(B)."
                strMsg = "Make sure you have permission to modify the folder and file and they are accessible."
                DisplayErrorMsg(strMsgHeader, excS, 4, "", strMsg)
                ' A permission error ends the whole pass rather than just this file.
                Exit For
            Catch excT2 As Exception
                ' strCurFile is empty only before the first name has been read; an error at that
                ' point ends the pass.
                If strCurFile <> "" Then
                    strMsgHeader = "Error while processing """ +
                    strCurFile +
                    """. Error in procedure " +
                    System.Reflection.MethodBase.GetCurrentMethod.Name + "(B)."
                    strMsgHeader = strMsgHeader + " Attempting to continue processing any additional files."
                    DisplayErrorMsg(strMsgHeader, excT2, 2, strCurFile, "")
                Else
                    strMsgHeader = "Validating folder """ +
                tvDirs.SelectedNode.FullPath +
                """ terminated. Error in procedure " +
                System.Reflection.MethodBase.GetCurrentMethod.Name + "(B)."
                    DisplayErrorMsg(strMsgHeader, excT2, 4, strCurFile, "")
                    Exit For
                End If
            End Try
        Next intCtr
        Try
            ' Reuses intIntv as the loop index. The "###,###" format gives an empty string for
            ' zero, and 1234 becomes "  1,234" after padding to 7.
            For intIntv = 0 To UB_STATS
                strTitle = Format(mintStats(intIntv), "###,###")
                If strTitle.Length < 7 Then
                    strTitle = strTitle.PadLeft(7)
                End If
                strStats(intIntv) = strTitle
                ' mintStatsTotal sums every outcome, companion and document files included, so it
                ' can exceed the number of listed files.
                mintStatsTotal += mintStats(intIntv)
            Next intIntv
            If blnLogOpen Then
                swLogFile.WriteLine()
                swLogFile.WriteLine("---Summary---" + vbCrLf)
                '
                ' List summary counts.
                '
                If mintStats(0) > 0 Then
                    swLogFile.WriteLine("Invalid:            " + strStats(0))
                End If
                If mintStats(1) > 0 Then
                    swLogFile.WriteLine("Invalid, renamed:   " + strStats(1))
                End If
                If mintStats(2) > 0 Then
                    swLogFile.WriteLine("Able to install:    " + strStats(2))
                End If
                If mintStats(3) > 0 Then
                    swLogFile.WriteLine("Skipped:            " + strStats(3))
                End If
                If mintStats(4) > 0 Then
                    swLogFile.WriteLine("Corrected:          " + strStats(4))
                End If
                swLogFile.WriteLine()
                ' The stopwatch is read only here, so timing is reported only when a log is open.
                stopWatch.Stop()
                timeElapsed = stopWatch.ElapsedMilliseconds / 1000
                '
                ' Overall statistics.
                '
                If mintStatsTotal = 1 Then
                    strTitle = "1 file processed in "
                Else
                    strTitle = Format(mintStatsTotal, "###,##0") + " files processed in "
                End If
                ' Uses the singular wording only when exactly one second has elapsed.
                If Not timeElapsed = 1 Then
                    strTitle = strTitle + Format(timeElapsed, "##,##0.000") + " seconds"
                Else
                    strTitle = strTitle + "1.000 second"
                End If
                ' The rate is shown only for runs of at least one second; 500 files in 2.5 seconds
                ' gives 200 files per second.
                If timeElapsed >= 1 Then
                    strTitle = strTitle + " (" + Format(mintStatsTotal / timeElapsed, "#,##0") + " files per second)"
                End If
                strTitle = strTitle + vbCrLf
                swLogFile.WriteLine(strTitle)
                strTitle = New String("*"c, 65) + vbCrLf
                swLogFile.WriteLine(strTitle)
            End If

            ' The log is closed after each folder. In a subfolder run the next folder reopens the
            ' same path with AppendText, so all sections build up in one file.
            If swLogFile IsNot Nothing Then
                swLogFile.Flush()
                swLogFile.Close()
            End If
            blnLogOpen = False
            RefreshAll()
            ' Only a standalone interactive run restores the window and closes the status form. It
            ' saves the form's position so the next show opens in the same place.
            If mstrBatchCmd = "" Then
                If Not mblnSubFolders Then
                    Me.Enabled = True
                    cStatusLeft = StatusForm.Left
                    cStatusTop = StatusForm.Top
                    StatusForm.gblnStop = True
                    StatusForm.Close()
                End If
            End If
        Catch excT4 As Exception
            strTitle = "Validating terminated. Error in procedure " +
                System.Reflection.MethodBase.GetCurrentMethod.Name + "(C)."
            DisplayErrorMsg(strTitle, excT4, 4, "", "")
            If Not swLogFile Is Nothing Then
                swLogFile.Flush()
                swLogFile.Close()
            End If
        Finally
            ' Restores the title, which batch mode overwrote with percentages.
            Me.Text = Application.ProductName
        End Try
    End Sub

    ''' <summary>
    ''' Sets one file's outcome from the load count that ValidateAll obtained and adds to a
    ''' mintStats slot: 0 invalid, 1 invalid and renamed, 2 able to install, 3 skipped, 4 corrected.
    ''' Any error is rethrown to ValidateAll's per-file handlers.
    ''' </summary>
    Private Sub ValidateIt(ByVal strDir As String, ByVal strBase As String, ByVal strExt As String,
                           ByVal logopen As Boolean, ByVal swLog As StreamWriter, ByVal intFontsAdded As Integer, ByVal blnT1 As Boolean)
        Dim strMsg As String
        Dim strFileSpec As String = strDir + strBase + strExt
        Try
            ' intFontsAdded is the AddFontResource result passed from ValidateAll; above zero means
            ' installable.
            If intFontsAdded > 0 Then
                ' A file that now loads has its "(INV)" prefix removed; "(INV)F" with ".ttf"
                ' becomes "F.ttf". The length test ensures some name remains after the prefix.
                If strBase.Length > 5 AndAlso strBase.StartsWith("(INV)") Then
                    Rename(strFileSpec, strDir + strBase.Substring(5) + strExt)
                    If logopen Then
                        swLog.WriteLine("Correcting        " + strFileSpec + " to " + strDir + strBase.Substring(5) + strExt)
                    End If
                    mintStats(4) += 1
                Else
                    If logopen Then
                        swLog.WriteLine("Able to install   " + strFileSpec)
                    End If
                    mintStats(2) += 1
                End If
            Else
                ' Without mblnRecentOS, a Type 1 failure is counted as skipped rather than
                ' invalid, matching the note written to the log.
                If blnT1 AndAlso Not mblnRecentOS Then
                    If logopen Then
                        swLog.WriteLine("Skipping          " + strFileSpec)
                    End If
                    mintStats(3) += 1
                Else
                    ' When flagging is on, names that already start with "(INV)" or "(BAD)" are
                    ' only counted, and any other failing name gets the "(INV)" prefix.
                    If OptionsForm.gchkFlagInvOpt = CheckState.Checked Then
                        If strBase.Length >= 5 AndAlso (strBase.Substring(0, 5) = "(INV)" OrElse strBase.Substring(0, 5) = "(BAD)") Then
                            If logopen Then
                                swLog.WriteLine("Invalid           " + strFileSpec)
                            End If
                            mintStats(0) += 1
                        Else
                            strBase = "(INV)" + strBase
                            ' If the prefixed name already exists, no rename is attempted; the
                            ' user is told and the file is counted as invalid.
                            If My.Computer.FileSystem.FileExists(strDir + strBase + strExt) Then
                                strMsg = "(INV)" + strDir + strBase + strExt + " already exists." + vbCrLf
                                strMsg = strMsg + "Not renaming " + strFileSpec
                                MsgBox(strMsg, MsgBoxStyle.OkOnly, "(INV) File Already Exists")
                                If logopen Then
                                    swLog.WriteLine("Invalid           " + strFileSpec)
                                End If
                                mintStats(0) += 1
                            Else
                                Rename(strFileSpec, strDir + strBase + strExt)
                                If logopen Then
                                    swLog.WriteLine("Invalid, renaming " + strFileSpec + " to " + strDir + strBase + strExt)
                                End If
                                mintStats(1) += 1
                            End If
                        End If
                    Else
                        If logopen Then
                            swLog.WriteLine("Invalid           " + strFileSpec)
                        End If
                        mintStats(0) += 1
                    End If
                End If
            End If
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception, so ValidateAll's handlers
            ' receive the original exception and stack trace.
            Throw
        End Try
    End Sub

#End Region

End Class

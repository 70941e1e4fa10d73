Partial Friend NotInheritable Class MainForm
  Inherits System.Windows.Forms.Form

#Region "Declarations"

  Private mintFilesProcessed As Integer   ' Number of files processed, for the log file timing

#End Region

#Region "Rename all loop procedure"

  ''' <summary>
  ''' Renames every entry of lstFiles, or only the selected ones when intScope is 0. intRenameOpt is
  ''' 0 to rename in place, 1 to move or 2 to copy. On the second pass only names ending in "(n)"
  ''' are looked at. An empty list exits before any counters, folders or log are touched.
  ''' </summary>
  Private Sub RenameAllLoop(ByVal intRenameOpt As Integer, ByVal intScope As Integer)

    ' Purpose:  This loop renames all or all selected files in the right hand file
    '           display box. intRenameOpt sets whether to rename in place, move, or copy. Which
    '           files are processed depends on whether intScope is All or Selected.

    ' Accesses properties:
    '       lstFiles
    '       tvDirs
    '       mintStats()
    '       mintDupes()
    '		Options Form
    '       StatusForm

    ' Accesses methods:
    '       AbbrevDir
    '       GetNameInfo
    '       RenameIt
    '       DisplayErrorMsg
    '       RefreshAll
    '       StatusForm.Show()

    Dim strStatCols(UB_STATS) As String
    Dim strDupeCols(UB_STATS) As String
    Dim e As Exception
    Dim ex As Security.SecurityException

    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
    Dim l As Integer
    Dim blnLog As Boolean   '  True while the log file is open

    Dim strVersion As String

    Dim dblSeconds As Double
    Dim strMsg, strHint As String

    Dim strNow As String   '  For holding date/time stamp
    Dim strOldBaseLower As String   '  To test for duplicate invocations
    Dim sbTemp As System.Text.StringBuilder

    Dim strFileCount, strExtLower, strOldFile As String

    Dim wLog As System.IO.StreamWriter = Nothing

    If lstFiles.Items.Count <= 0 Then
      Exit Sub
    End If

    strOldBaseLower = ""   '  The original base file name in lower case
    strOldFile = ""    '  Original file name including extension
    l = 0

    Do
      mintStats(l) = 0    ' Zero number of files renamed
      mintDupes(l) = 0    ' Zero number of duplicate file names
      l += 1
    Loop Until l > UB_STATS
    '  Number of files in renaming process
    i = Math.Max(1, lstFiles.Items.Count - 1)  ' Prevent possible divide by zero

    strFileCount = Format(lstFiles.Items.Count, "###,##0")
    Try
      mstrOldDir = tvDirs.SelectedNode.FullPath   ' Preserve the current directory path for simplicity
      ' A drive root already ends in "\", so the slash is added only when missing and base names
      ' can be appended directly.
      If Not mstrOldDir.EndsWith("\") Then mstrOldDir = mstrOldDir & "\"
      mstrNewDir = mstrOldDir   ' It's initialized once here instead of being set on each iteration
      ' Change mstrNewDir if a copy or move is to be performed
      If Not intRenameOpt = RENAME_IN_PLACE Then
        If mblnRelPath = True Then   ' Then use a relative copy path that appends to selected folder
          ' A relative copy path would resolve under the selected folder on the disc, so it is
          ' refused before anything is created.
          If mblnDrvCDROM = True Then
            strMsg = "Move and copy folder must be an absolute path" & Chr(13) & Chr(10) & _
                  "when renaming files from a CD or DVD drive." & Chr(13) & Chr(10) & _
                  "Change the path on the Folders tab of the Options dialog."
            MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Application.ProductName _
                   & " Invalid Copy Path")
            Exit Sub
          Else
            mstrNewDir = mstrNewDir & OptionsForm.gstrCopyPath
          End If
        Else
          mstrNewDir = OptionsForm.gstrCopyPath
        End If
        ' The target folder is created if needed before any file is moved or copied into it.
        If Not My.Computer.FileSystem.DirectoryExists(mstrNewDir) Then
          My.Computer.FileSystem.CreateDirectory(mstrNewDir)
        End If
        mstrNewDir = mstrNewDir & "\"
      End If

      ' See if a log file is to be created
      If OptionsForm.gchkLogFileOpt = CheckState.Checked Then

        ' The timer and file count are reset only on the first pass, so a second pass adds to the
        ' same totals.
        If mblnSecondPass = False Then
          stopWatch.Reset()   '  Reset the timer
          stopWatch.Start()   '  Start the timer
          mintFilesProcessed = 0
        End If
        ' A shared log path for all folders takes precedence. Otherwise a CD or DVD folder logs to
        ' the copy folder, since the disc cannot take the file.
        If mstrTopLogPath = "" Then
          ' A folder on a CD or DVD drive gets its log file in the copy folder
          If mblnDrvCDROM = True Then
            mstrLogPath = OptionsForm.gstrCopyPath
            If Not mstrLogPath.EndsWith("\") Then mstrLogPath = mstrLogPath & "\"
            mstrLogPath = mstrLogPath & LOG_FILE
          Else
            mstrLogPath = mstrOldDir & LOG_FILE
          End If
        Else
          mstrLogPath = mstrTopLogPath
        End If
        wLog = System.IO.File.AppendText(mstrLogPath)
        blnLog = True
        If mblnSecondPass = True Then
          wLog.WriteLine("Performing limited second pass to confirm apparent duplicate file names" & vbCrLf)
        Else
          strNow = CStr(Now)
          ' The time stamp is split at its first space to insert " at ". This assumes the current
          ' culture's date format contains a space.
          j = strNow.IndexOf(" ")
          strNow = strNow.Substring(0, j) & " at " & strNow.Substring(j + 1)
          sbTemp = New System.Text.StringBuilder(16)
          sbTemp.Append(CStr(My.Application.Info.Version.Major)) : sbTemp.Append(".")
          sbTemp.Append(CStr(My.Application.Info.Version.Minor)) : sbTemp.Append(".")
          sbTemp.Append(CStr(My.Application.Info.Version.Build)) : sbTemp.Append(" ")
          strVersion = sbTemp.ToString
          wLog.WriteLine(Application.ProductName & _
              " version " & strVersion & " log file generated " & strNow)
          wLog.WriteLine("Folder: " & tvDirs.SelectedNode.FullPath & vbCrLf)
          If OptionsForm.gchkValidateOpt = CheckState.Checked Then
            If mblnRecentOS = False Then
              wLog.WriteLine("Note that Type 1 files will not be validated" & vbCrLf)
            End If
          End If
        End If

      Else
        blnLog = False
      End If

    Catch e
      strMsg = "Renaming folder """ & tvDirs.SelectedNode.FullPath & _
                      """ terminated. Error in procedure " & Reflection.MethodBase.GetCurrentMethod.Name & "(B)."
      DisplayErrorMsg(strMsg, e, 4, strOldFile, "")
      If blnLog Then wLog.Close()
      Exit Sub
    End Try

    ' A non-empty batch command suppresses the status form and leaves the main form enabled.
    If mstrBatchCmd = "" Then
      If mblnSubFolders = False Then
        Me.Enabled = False   ' Disable the main form
      End If     ' The mblnSubFolders flag is used by Match/Import

      If mblnSecondPass = False Then
        If mblnSubFolders = False Then    '  For Match/Import if called for sub folders
          StatusForm.Left = cStatusLeft   ' Set so window appears off of main form
          StatusForm.Top = cStatusTop
          If mblnTexture = True Then StatusForm.btnStop.BackgroundImage = My.Resources.Button98x37
          StatusForm.Show(Me)   ' Dlg always on top of main form
        End If
        If intRenameOpt = RENAME_IN_PLACE Then
          strNow = "Rename In Place"
        ElseIf intRenameOpt = COPY_AND_RENAME Then
          strNow = "Copy and Rename"
        ElseIf intRenameOpt = MOVE_AND_RENAME Then
          strNow = "Move and Rename"
        Else
          strNow = "Error"
        End If
        If intScope = ALL_FILES Then
          strNow = strNow & " (All Files)"
        Else
          strNow = strNow & " (Selected Files)"
        End If
        StatusForm.Text = strNow
        StatusForm.lblStatus.Text = "Folder: " & AbbrevDir(tvDirs.SelectedNode.FullPath)
        StatusForm.Refresh()

        StatusForm.pbaStatus.Minimum = 0
        StatusForm.pbaStatus.Maximum = i

        StatusForm.pbaStatus.Value = 0
      End If
    End If

    ' How often the progress display is updated
    If lstFiles.Items.Count - 1 >= 9 Then ' Do every file for less than 9
      ' Progress is shown every k files. For 1,001 files k = 1000^0.4 ≈ 15.8, which rounds to 16.
      ' For 100,000 files the result is about 100 and is capped at 50.
      k = CInt(Math.Pow(CDbl(lstFiles.Items.Count - 1), 0.4))
      k = Math.Min(k, 50)
    Else
      ' With fewer than 10 files k is 2, so progress shows on even indexes and on the last file.
      k = 2
    End If
    ' Batch mode updates the title bar half as often.
    If Not mstrBatchCmd = "" Then k *= 2

    For j = 0 To lstFiles.Items.Count - 1
      Try
        If intScope = SELECTED_FILES Then   ' Rename selected files
          If lstFiles.GetSelected(j) = False Then GoTo NextIteration
        End If
        strOldFile = lstFiles.Items.Item(j).ToString    ' Including extension
        ' A name with no dot gives -1 here and Substring throws. Because strOldFile is already
        ' set, the general handler reports that file and goes on.
        l = strOldFile.LastIndexOf(".")
        mstrOldBase = strOldFile.Substring(0, l)
        mstrOldExt = strOldFile.Substring(l)

        ' The second pass only revisits names ending in "(n)" with n from 1 to 9999. For
        ' "Arial(2)" n is "2". Val reads leading digits, so "(2a)" still counts, while "(x)" gives
        ' 0 and is skipped.
        If mblnSecondPass = True Then   ' On verification pass to be sure font wasn't duplicated
          If Not mstrOldBase.EndsWith(")") Then GoTo NextIteration
          l = mstrOldBase.LastIndexOf("(")
          If l = -1 Then GoTo NextIteration
          strNow = mstrOldBase.Substring(l + 1, mstrOldBase.Length - l - 2)
          If Val(strNow) = 0 Then GoTo NextIteration   ' Use VB's more generous Val function
          If Val(strNow) > MAX_DUP_FILES Then GoTo NextIteration
        End If


        ' Parse file name
        GetNameInfo(mstrOldDir & mstrOldBase & mstrOldExt, False)   '  Get font name info for files
        ' in current file name
        ' Flag bad option to simply tag name as bad
        If OptionsForm.gchkFlagBadOpt = CheckState.Checked Then
          ' An empty new name or status 1 means the font could not be named. With the flag option
          ' it is renamed "(BAD)" plus the old base, unless that prefix is already there, so a
          ' rerun never doubles it.
          If mstrNewBase = "" Or intNameStatus = BAD_NAME Then
            If mstrOldBase.Length >= 5 Then
              If mstrOldBase.Substring(0, 5) = "(BAD)" Then
                mstrNewBase = mstrOldBase   '  Already tagged as BAD
              Else
                mstrNewBase = "(BAD)" & mstrOldBase
              End If
            Else
              mstrNewBase = "(BAD)" & mstrOldBase
            End If
            mstrNewExt = mstrOldExt     ' We have to do this manually only for really bad names
            ' Status 0 lets the tagged file go through RenameIt. The jump to LogIt keeps the (INV)
            ' prefix from being added.
            intNameStatus = VALID_NAME
            If mstrOldBase.Length >= 5 Then
              If mstrOldBase.Contains("(INV)") Then ' A bad file loses its (INV) tags
                mstrNewBase = mstrNewBase.Replace("(INV)", "")
              End If
            End If
            GoTo LogIt
          End If
        End If

        ' Flag Invalid option to prepend an (INV) on fonts that have potential validation warnings
        If OptionsForm.gchkFlagInvOpt = CheckState.Checked Then
          If intNameStatus = INVALID_FONT Then
            mstrNewBase = "(INV)" & mstrNewBase
          End If
        End If

LogIt:
        ' Status 2 is treated the same as 1, so the checks below skip the font rename and count it
        ' as unable to process.
        If intNameStatus = ERROR_NAME Then intNameStatus = BAD_NAME
        '  That was just a way to be sure the status was 1 at this point
        strNow = mstrOldDir & mstrOldBase   ' Use strNow again
        ' The extension is compared in lower case, so ".TTF" and ".ttf" take the same branch.
        strExtLower = mstrNewExt.ToLower(System.Globalization.CultureInfo.InvariantCulture)
        ' Rename font file passing name components, and update log file if necessary.
        If mstrNewBase = "" Or intNameStatus = BAD_NAME Then GoTo RenameAppExtFiles   ' We know we do
        ' not call this if there is a validation error

        If strExtLower = ".ttf" Then
          RenameIt(intRenameOpt, mstrOldExt, ".ttf", blnLog, wLog)
        ElseIf strExtLower = ".otf" Then
          RenameIt(intRenameOpt, mstrOldExt, ".otf", blnLog, wLog)
        ElseIf strExtLower = ".pfb" Then
          ' Files that may be associated with a .pfb file are renamed with it:
          ' .pfm, .afm, .inf, .mmm, .amm and .pfa
          RenameIt(intRenameOpt, mstrOldExt, ".pfb", blnLog, wLog)
          ' Type 1 companion files share the old base name and are renamed only when their .pfb is
          ' renamed.
          If My.Computer.FileSystem.FileExists(strNow & ".pfm") Then
            RenameIt(intRenameOpt, ".pfm", ".pfm", blnLog, wLog)
          End If
          ' Rename the .afm file too
          If My.Computer.FileSystem.FileExists(strNow & ".afm") Then
            RenameIt(intRenameOpt, ".afm", ".afm", blnLog, wLog)
          End If
          ' Rename the .inf file too
          If My.Computer.FileSystem.FileExists(strNow & ".inf") Then
            RenameIt(intRenameOpt, ".inf", ".inf", blnLog, wLog)
          End If
          ' Rename the .mmm file too
          If My.Computer.FileSystem.FileExists(strNow & ".mmm") Then
            RenameIt(intRenameOpt, ".mmm", ".mmm", blnLog, wLog)
          End If
          ' Rename the .amm file too
          If My.Computer.FileSystem.FileExists(strNow & ".amm") Then
            RenameIt(intRenameOpt, ".amm", ".amm", blnLog, wLog)
          End If
          ' Rename the .pfa file
          If My.Computer.FileSystem.FileExists(strNow & ".pfa") Then
            RenameIt(intRenameOpt, ".pfa", ".pfa", blnLog, wLog)
          End If
        ElseIf strExtLower = ".fon" Then
          RenameIt(intRenameOpt, mstrOldExt, ".fon", blnLog, wLog)
        ElseIf strExtLower = ".eps" Then   ' PostScript font extension
          RenameIt(intRenameOpt, mstrOldExt, ".eps", blnLog, wLog)
        ElseIf strExtLower = ".epsf" Then
          RenameIt(intRenameOpt, mstrOldExt, ".epsf", blnLog, wLog)
        ElseIf strExtLower = ".epsi" Then
          RenameIt(intRenameOpt, mstrOldExt, ".epsi", blnLog, wLog)
        ElseIf strExtLower = ".ai" Then    ' Adobe Illustrator file containing embedded font
          RenameIt(intRenameOpt, mstrOldExt, ".ai", blnLog, wLog)
        ElseIf strExtLower = ".ttc" Then   ' TrueType collection
          RenameIt(intRenameOpt, mstrOldExt, ".ttc", blnLog, wLog)
        Else
          RenameIt(intRenameOpt, mstrOldExt, mstrNewExt, blnLog, wLog)
        End If

RenameAppExtFiles:

        ' Do associated files
        If OptionsForm.gblnDocFilesOpt = True Then
          ' Rename any associated document file, if selected, unless already done for this base name
          If Not strOldBaseLower = mstrOldBase.ToLower(System.Globalization.CultureInfo.InvariantCulture) Then
            ' Only the first existing extension in this order is renamed. If both .doc and .pdf
            ' exist, only the .doc follows the font.
            If My.Computer.FileSystem.FileExists(strNow & ".doc") Then
              RenameIt(intRenameOpt, ".doc", ".doc", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".docx") Then
              RenameIt(intRenameOpt, ".docx", ".docx", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".pdf") Then
              RenameIt(intRenameOpt, ".pdf", ".pdf", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".txt") Then
              RenameIt(intRenameOpt, ".txt", ".txt", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".htm") Then
              RenameIt(intRenameOpt, ".htm", ".htm", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".html") Then
              RenameIt(intRenameOpt, ".html", ".html", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".rtf") Then
              RenameIt(intRenameOpt, ".rtf", ".rtf", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".cfg") Then
              RenameIt(intRenameOpt, ".cfg", ".cfg", blnLog, wLog)
            End If
          End If
        End If
        If OptionsForm.gblnImageFilesOpt = True Then
          ' Rename any associated image file, if selected, unless already done for this base name
          If Not strOldBaseLower = mstrOldBase.ToLower(System.Globalization.CultureInfo.InvariantCulture) Then
            If My.Computer.FileSystem.FileExists(strNow & ".bmp") Then
              RenameIt(intRenameOpt, ".bmp", ".bmp", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".gif") Then
              RenameIt(intRenameOpt, ".gif", ".gif", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".jpg") Then
              RenameIt(intRenameOpt, ".jpg", ".jpg", blnLog, wLog)
            ElseIf My.Computer.FileSystem.FileExists(strNow & ".png") Then
              RenameIt(intRenameOpt, ".png", ".png", blnLog, wLog)
            End If
          End If
        End If

        ' Count files that could not be processed
        If mstrNewBase = "" Or intNameStatus = BAD_NAME Then
          If blnLog = True Then
            wLog.WriteLine("Unable to process " & mstrOldDir & mstrOldBase & mstrOldExt & ".")
            ' This count is kept only while a log is open, since only the log summary reports it.
            mintStats(0) += 1
          End If
        End If

        ' Only the previous file's base name is compared. Files sharing a base name get their
        ' documents and images renamed once, but only if they are processed one after another.
        strOldBaseLower = mstrOldBase.ToLower(System.Globalization.CultureInfo.InvariantCulture)

        If j Mod k = 0 Or j = lstFiles.Items.Count - 1 Then
          If mblnSecondPass = False Then
            If mstrBatchCmd = "" Then
              StatusForm.pbaStatus.Value = j
              Application.DoEvents()
            Else
              ' j is skipped at 0. With 201 files i is 200, so j = 100 shows "50% of 201".
              If j > 0 Then
                ' Show percentage complete in the main form title
                Me.Text = CStr(100 * j \ i) & "% of " & strFileCount
              End If
            End If
          End If
        End If

        ' Stop is honoured only interactively and on the first pass. Batch runs and second passes
        ' always finish.
        If StatusForm.gblnStop = True And mstrBatchCmd = "" And mblnSecondPass = False Then
          '  gblnStop is set by the Stop button on the status form
          If blnLog = True Then   ' If a log file was created
            wLog.WriteLine(vbCrLf & "*** Interrupted by user ***")
          End If
          Exit For
        End If

      Catch ex
        strMsg = "Renaming of folder """ & tvDirs.SelectedNode.FullPath & _
                      """ terminated. Error in procedure " & Reflection.MethodBase.GetCurrentMethod.Name & "(B)."
        strHint = "Make sure you have permission to modify the folder and file and they are accessible."
        DisplayErrorMsg(strMsg, ex, 4, "", strHint)
        Exit For
      Catch e
        If Not strOldFile = "" Then
          strMsg = "Error while processing """ & strOldFile & _
                       """. Error in procedure " & Reflection.MethodBase.GetCurrentMethod.Name & "(B)."
          strMsg = strMsg & " Attempting to continue processing any additional files."
          DisplayErrorMsg(strMsg, e, 2, strOldFile, "")
        Else
          strMsg = "Renaming of folder """ & tvDirs.SelectedNode.FullPath & _
                          """ terminated. Error in procedure " & Reflection.MethodBase.GetCurrentMethod.Name & "(B)."
          DisplayErrorMsg(strMsg, e, 4, strOldFile, "")
          Exit For
        End If

      End Try

NextIteration:

    Next

    Try
      If blnLog Then
        ' Keeping column spacing when numbers get large takes some work
        For j = 0 To UB_STATS
          ' "###,###" prints zero as blank, but zero categories are never written. Padding to 7
          ' keeps columns aligned up to 9,999,999; for example 1234 becomes "  1,234".
          strNow = Format(mintStats(j), "###,###")
          If strNow.Length < 7 Then strNow = strNow.PadLeft(7)
          strStatCols(j) = strNow
          strNow = Format(mintDupes(j), "###,##0")
          If strNow.Length < 7 Then strNow = strNow.PadLeft(7)
          strDupeCols(j) = strNow
          ' Every category, including unable to process, counts toward the timing total.
          If mblnSecondPass = False Then mintFilesProcessed += mintStats(j)
        Next
        wLog.WriteLine()
        wLog.WriteLine("---Summary---" & vbCrLf)
        If mintStats(0) > 0 Then   ' File name could not be processed
          wLog.WriteLine("Unable to process:  " & strStatCols(0))
        End If
        If mintStats(1) > 0 Then   ' File name did not need to be changed
          If mblnSecondPass Then
            wLog.WriteLine("Confirmed:          " & strStatCols(1) & "      (Duplicate file names:  " & strDupeCols(1) & ")")
          Else
            wLog.WriteLine("No need to rename:  " & strStatCols(1) & "      (Duplicate file names:  " & strDupeCols(1) & ")")
          End If
        End If
        If mintStats(2) > 0 Then   ' File renamed in place
          If mblnSecondPass Then
            wLog.WriteLine("Corrected:          " & strStatCols(2) & "      (Duplicate file names:  " & strDupeCols(2) & ")")
          Else
            wLog.WriteLine("Renamed in place:   " & strStatCols(2) & "      (Duplicate file names:  " & strDupeCols(2) & ")")
          End If
        End If
        If mintStats(3) > 0 Then   ' Move required, but name did not need to change
          wLog.WriteLine("Moved same name:    " & strStatCols(3) & "      (Duplicate file names:  " & strDupeCols(3) & ")")
        End If
        If mintStats(4) > 0 Then   ' Both move and rename required
          wLog.WriteLine("Moved and renamed:  " & strStatCols(4) & "      (Duplicate file names:  " & strDupeCols(4) & ")")
        End If
        If mintStats(5) > 0 Then   ' Copy only required
          wLog.WriteLine("Copied same name:   " & strStatCols(5) & "      (Duplicate file names:  " & strDupeCols(5) & ")")
        End If
        If mintStats(6) > 0 Then   ' Both copy and rename required
          wLog.WriteLine("Copied and renamed: " & strStatCols(6) & "      (Duplicate file names:  " & strDupeCols(6) & ")")
        End If
        wLog.WriteLine()
        ' After an in-place rename that found duplicates, the timing and closing line are skipped.
        ' The stopwatch keeps running, so a following second pass reports the time of both passes.
        If mblnSecondPass = False Then
          If mblnDupFound = True Then
            If intRenameOpt = RENAME_IN_PLACE Then
              GoTo ExitDup
            End If
          End If
        End If

        stopWatch.Stop()
        dblSeconds = stopWatch.ElapsedMilliseconds / 1000    ' Time in seconds
        ' For example, 500 files in 2.5 seconds gives "500 files processed in 2.500 seconds (200
        ' files per second)".
        If mintFilesProcessed = 1 Then
          strMsg = "1 file processed in "
        Else
          strMsg = Format(mintFilesProcessed, "###,##0") & " files processed in "
        End If
        If dblSeconds <> 1 Then
          strMsg = strMsg & Format(dblSeconds, "##,##0.000") & " seconds"
        Else
          strMsg = strMsg & "1.000 second"
        End If
        ' The rate is left out under one second, where it would be inflated or divide by zero.
        If dblSeconds >= 1 Then
          strMsg = strMsg & " (" & Format(CDbl(mintFilesProcessed / dblSeconds), "#,##0") & " files per second)"
        End If
        strMsg = strMsg & vbCrLf
        wLog.WriteLine(strMsg)

        strMsg = New String("*"c, 65) & vbCrLf

        wLog.WriteLine(strMsg)

ExitDup:

        If Not wLog Is Nothing Then
          wLog.Flush()
          wLog.Close()
        End If
        blnLog = False
      End If
      ' The list boxes are refreshed only after the log is closed, to show the new names.
      RefreshAll()       ' Refresh the list boxes to show the new names
      If mstrBatchCmd = "" Then
        If mblnSubFolders = False Then Me.Enabled = True   ' Reenable the main form
        If mblnSecondPass = False Then
          ' The status form position is saved so the next run reopens it in the same place.
          cStatusLeft = StatusForm.Left   ' Get position if window moved for next time
          cStatusTop = StatusForm.Top
          If mblnSubFolders = False Then
            ' The stop flag is set before closing so any loop still checking it ends.
            StatusForm.gblnStop = True   ' Set flag in case another font folder selected
            StatusForm.Close()
          End If
        End If
      End If

    Catch e
      strMsg = "Renaming terminated. Error in procedure " & Reflection.MethodBase.GetCurrentMethod.Name & "(C)."
      DisplayErrorMsg(strMsg, e, 4, "", "")
      ' The log is closed on error too, so the summary already written is kept.
      If blnLog = True Then
        If Not wLog Is Nothing Then
          wLog.Flush()
          wLog.Close()
        End If
        blnLog = False
      End If
    Finally
      ' Resets the title in every case, since batch mode wrote percentages into it.
      Me.Text = Application.ProductName   ' Reset the form title
    End Try
  End Sub

#End Region

End Class   ' Partial Class MainForm

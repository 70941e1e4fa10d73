' Deletes files, swaps byte order, toggles the info panel, keeps the recent-folders list and
' reports problems for the main form. DeleteFile follows the options form's confirmation and
' recycle-bin settings, and on failure goes through DisplayWarningMsg, which sets the shared
' mblnBatchError flag as DisplayErrorMsg does. UpdateMRU keeps the mstrMRU array ordered and free
' of duplicates, then relabels four menu items using TruncateFolderName. DisplayErrorMsg adds to
' the exit code and may ask the user first. It then appends a log with the error, system details
' from GetWinVersion, option and saved-setting values and the pending transaction log, which it
' then clears.
Imports System.IO

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Delete"
    ''' <summary>
    ''' Deletes strPath according to two OptionsForm settings: gchkNoConfirmOpt skips the Yes/No
    ''' prompt, and gchkBinOpt chooses the recycle bin over permanent deletion. A missing file gets
    ''' an information box and the method returns at once. Any exception from the delete becomes a
    ''' warning. strPath is passed ByRef but is never assigned here.
    ''' </summary>
    Private Sub DeleteFile(ByRef strPath As String)

        Dim strMsg2 As String
        Dim strMsg3 As String
        Dim strMsg1 As String

        Try
            ' Checked first so that a file that is already gone gets a plain notice instead of the
            ' exception path, which would also refresh the list.
            If My.Computer.FileSystem.FileExists(strPath) = False Then
                DisplayFileMissing(strPath)

                Exit Sub
            End If
            ' Both settings are read as CheckState values from OptionsForm on every call, so a
            ' changed option takes effect on the next delete.
            If OptionsForm.gchkNoConfirmOpt = CheckState.Checked Then
                'no confirmation mode-send to recyle bin if called for, else delete permanently
                If OptionsForm.gchkBinOpt = CheckState.Checked Then
                    ' OnlyErrorDialogs hides the shell's progress and confirmation dialogs.
                    ' UICancelOption.DoNothing makes a cancel in an error dialog return quietly
                    ' instead of throwing.
                    My.Computer.FileSystem.DeleteFile(strPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                Else
                    My.Computer.FileSystem.DeleteFile(strPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                End If

            Else
                'confirmation mode-ask before deleting
                strMsg2 = "Are you sure you want to delete '" & strPath & "'?"
                ' Only a Yes answer deletes; No leaves the file and returns without refreshing
                ' anything.
                If MsgBox(strMsg2, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Application.ProductName & " Confirm File Deletion") = MsgBoxResult.Yes Then
                    If OptionsForm.gchkBinOpt = CheckState.Checked Then
                        My.Computer.FileSystem.DeleteFile(strPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    Else
                        My.Computer.FileSystem.DeleteFile(strPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    End If

                End If

            End If

        Catch
            ' The parameterless Catch still fills the Err object, so DisplayWarningMsg can read
            ' Err.Description for the reason.
            strMsg1 = "Unable to delete file """ & strPath & """."
            strMsg3 = "Check to see if file was deleted inanother process or is in use by another program."
            DisplayWarningMsg(strMsg1, strMsg3)
            ' Only this failure path calls RefreshFileList; the successful and missing-file paths
            ' do not call it here.
            RefreshFileList()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Swaps the two bytes of a 16-bit value. The two masked parts occupy separate bytes, so their
    ''' sum equals a bitwise OR; for example &amp;H1234 gives &amp;H12 + &amp;H3400 = &amp;H3412.
    ''' Shifts bind tighter than And in VB, so U &lt;&lt; 8 And 65535 means (U &lt;&lt; 8) And
    ''' 65535. The mask also widens the shifted Short to a non-negative Integer.
    ''' </summary>
    Private Shared Function intConvertMacU16(ByVal U As Short) As Integer
        'convert number between Intel and Motorola U16 number type
        'Lo byte and Hi byte must be swapped to display properly
        'This is the same function convert between Intel and Motorola
        Return ((U >> 8) And 255) + (U << 8 And 65535)
    End Function
    ''' <summary>
    ''' Reverses the four bytes of a 32-bit value by moving each byte to its mirrored position:
    ''' &amp;H12345678 becomes &amp;H12 + &amp;H3400 + &amp;H560000 + &amp;H78000000 =
    ''' &amp;H78563412. The unmasked U &lt;&lt; 24 keeps only the low byte in the top position, so a
    ''' low byte of &amp;H80 or more gives a negative result.
    ''' </summary>
    Private Shared Function intConvertMacU32(ByVal U As Integer) As Integer
        'convert number between Intel and Motorola U32 number type
        'All 4 bytes must be swapped to display properly
        'This is the same function convert between Intel and Motorola
        Return (((U >> 24) And 255) + ((U >> 16 And 255) << 8) + ((U >> 8 And 255) << 16) + (U << 24))
    End Function

    ''' <summary>
    ''' Applies the same byte reversal to 64 bits. Each of the eight bytes is shifted down, masked
    ''' to 255 and shifted into its mirrored position, and U &lt;&lt; 56 supplies the former low
    ''' byte as the top byte. Each term covers its own byte, so the additions never carry into one
    ''' another.
    ''' </summary>
    Private Shared Function lngConvertMacU64(ByVal U As Long) As Long
        'convert number between Intel and Motorola U64 number type
        'All 8 bytes must be swapped to display properly
        'This is the same function convert between Intel and Motorola
        Return (((U >> 56) And 255) + _
        ((U >> 48 And 255) << 8) + _
        ((U >> 40 And 255) << 16) + _
        ((U >> 32 And 255) << 24) + _
        ((U >> 24 And 255) << 32) + _
        ((U >> 16 And 255) << 40) + _
        ((U >> 8 And 255) << 48) + (U << 56))
    End Function
    ''' <summary>
    ''' Collapses or restores the splitter's second panel and relabels the menu item and toolbar
    ''' button to offer the opposite action: Show when blnHide is True, Hide otherwise. The menu and
    ''' toolbar share one image resource for each state.
    ''' </summary>
    Private Sub ToggleCollapsedState(ByVal blnHide As Boolean)
        If blnHide Then
            ' The ampersand in each caption sets the menu access key.
            mnuViewHide.Text = "S&how Font Name Info Panel"

            mnuViewHide.Image = My.Resources.Show
            tbtnViewHide.Image = My.Resources.Show
            tbtnViewHide.ToolTipText = "Show Font Name Info Section"
            splV.Panel2Collapsed = True

        Else
            mnuViewHide.Text = "&Hide Font Name Info Panel"

            mnuViewHide.Image = My.Resources.Hide
            tbtnViewHide.Image = My.Resources.Hide
            tbtnViewHide.ToolTipText = "Hide Font Name Info Section"
            splV.Panel2Collapsed = False
        End If
    End Sub
    ''' <summary>
    ''' Moves strDir to the top of the recent-folders array mstrMRU, which is used from index 1,
    ''' then rebuilds the menu entries. A folder already in the list is removed from its old slot
    ''' rather than duplicated. An empty strDir, or one exactly equal to the first entry, skips the
    ''' reorder but still reruns the cleanup and the menu refresh.
    ''' </summary>
    Private Sub UpdateMRU(ByRef strDir As String)
        Dim j As Integer

        ' The exact match against slot 1 is case-sensitive. A folder that differs only in case
        ' still goes through the shift, which drops the old copy and stores the new spelling in
        ' slot 1.
        If strDir <> mstrMRU(1) AndAlso strDir <> "" Then
            'shift entries down if not already first
            For j = MAX_MRU To 1 Step -1
                ' Walking from the bottom up, each entry moves down one slot, so mstrMRU needs an
                ' index MAX_MRU + 1 to take the last one. The case-insensitive match is not
                ' copied, and the entry above it overwrites it on the next pass. With MAX_MRU of
                ' 4, list A,B,C,D and strDir C: slot 5 gets D, slot 4 is blanked, slot 3 gets B,
                ' slot 2 gets A, then slot 1 becomes C, giving C,A,B,"",D.
                If mstrMRU(j).ToLower(Globalization.CultureInfo.InvariantCulture) <> strDir.ToLower(Globalization.CultureInfo.InvariantCulture) Then
                    mstrMRU(j + 1) = mstrMRU(j)
                Else
                    mstrMRU(j + 1) = ""
                End If
            Next

            'add this entry to the top
            mstrMRU(1) = strDir
        End If

        'clean up array in case empties in middle
        For j = 1 To MAX_MRU
            ' Closes gaps by pulling the next non-empty later entry up into each empty slot. In
            ' the example slot 4 is empty, so D moves up from slot 5 and slot 5 is cleared, giving
            ' C,A,B,D. The inner search runs through index 5.
            If mstrMRU(j) = "" Then
                Dim strTemp As String
                Dim k As Integer

                strTemp = ""
                For k = j + 1 To 5
                    If mstrMRU(k) <> "" Then
                        strTemp = mstrMRU(k)
                        mstrMRU(k) = ""
                        Exit For
                    End If
                Next
                mstrMRU(j) = strTemp

            End If

        Next

        'update the menu
        For j = 1 To MAX_MRU
            ' Each of the four menu items shows only when the recent-list option is checked and
            ' its slot holds a folder. The separator follows item 1, so it disappears when the
            ' list is empty or the option is off. Slots beyond 4 get no menu item.
            Select Case j
                Case 1
                    If OptionsForm.gchkMRUOpt = CheckState.Checked AndAlso mstrMRU(1) <> "" Then
                        ' The parentheses around mstrMRU(1) pass a copy to the ByRef parameter, so
                        ' TruncateFolderName cannot change the stored entry. The leading & makes
                        ' the digit the item's access key.
                        mnuFileMRU_1.Text = "&" & 1 & " " & TruncateFolderName((mstrMRU(1)), 32)
                        mnuFileMRU_1.Visible = True
                        mnuFileSeparator4.Visible = True
                    Else
                        mnuFileMRU_1.Visible = False
                        mnuFileSeparator4.Visible = False
                    End If
                Case 2
                    If OptionsForm.gchkMRUOpt = CheckState.Checked AndAlso mstrMRU(2) <> "" Then
                        mnuFileMRU_2.Text = "&" & 2 & " " & TruncateFolderName((mstrMRU(2)), 32)
                        mnuFileMRU_2.Visible = True
                    Else
                        mnuFileMRU_2.Visible = False
                    End If

                Case 3
                    If OptionsForm.gchkMRUOpt = CheckState.Checked AndAlso mstrMRU(3) <> "" Then
                        mnuFileMRU_3.Text = "&" & 3 & " " & TruncateFolderName((mstrMRU(3)), 32)
                        mnuFileMRU_3.Visible = True
                    Else
                        mnuFileMRU_3.Visible = False
                    End If

                Case 4
                    If OptionsForm.gchkMRUOpt = CheckState.Checked AndAlso mstrMRU(4) <> "" Then
                        mnuFileMRU_4.Text = "&" & 4 & " " & TruncateFolderName((mstrMRU(4)), 32)
                        mnuFileMRU_4.Visible = True
                    Else
                        mnuFileMRU_4.Visible = False
                    End If


            End Select
        Next

    End Sub
    ''' <summary>
    ''' Shortens a path for display by keeping the root through the first backslash, then "...",
    ''' then as many trailing segments as fit. Paths shorter than limit, and paths whose only
    ''' backslash is trailing or absent, come back unchanged. Each accepted tail satisfies posFirst
    ''' + 4 + tail length &lt; limit.
    ''' </summary>
    Private Shared Function TruncateFolderName(ByRef entry As String, ByVal limit As Integer) As String
        Dim posFirst As Integer, posLast As Integer
        Dim ptr As Integer
        Dim result As String

        ' Only an entry shorter than limit is returned as is; one exactly at the limit is still
        ' shortened.
        If entry.Length < limit Then Return entry
        posFirst = entry.IndexOf("\")
        ' With no backslash, or only a trailing one, there is no root to keep before the ellipsis.
        If posFirst = -1 OrElse posFirst = entry.Length - 1 Then Return entry

        'in case we can't truncate anything, set up for that result
        result = entry
        ptr = entry.Length
        ' Walks backward one backslash at a time. ptr marks the start of the tail accepted so far,
        ' beginning at entry.Length, which is an empty tail. The loop ends when the next segment
        ' would push the result to limit, or when only the root backslash is left.
        Do
            posLast = entry.Substring(0, ptr).LastIndexOf("\")
            If posLast = -1 Then Return result
            ' Reaching the root backslash means every later segment already fits. With more than
            ' one backslash the loop exits and the single segment between root and ptr becomes
            ' "..."; with just one there is nothing to elide.
            If posLast = posFirst Then
                If posLast <> entry.LastIndexOf("\") Then
                    Exit Do
                Else
                    ' what's left doesn't have room to truncate
                    Return result
                End If
            End If

            'length of \..., + current length > limit
            If posFirst + 1 + 3 + entry.Length - posLast >= limit Then
                ' Exits while ptr still holds the previous tail that fits, so the segment just
                ' examined is dropped. For C:\Fonts\Collections\Serif\Garamond (35 characters) and
                ' limit 32, the checks give 15 and 21, which accept \Serif\Garamond, then 33 for
                ' \Collections, so the result is C:\...\Serif\Garamond.
                Exit Do
            Else
                ' Accepts the segment that starts at posLast and narrows the next search to the
                ' text left of it.
                ptr = posLast
            End If
            result = entry
        Loop

        ' The final "\xxxxx" characters are kept.
        Return entry.Substring(0, posFirst + 1) & "..." & entry.Substring(ptr)
    End Function
    ''' <summary>
    ''' Common routine to display all error messages
    ''' </summary>
    ''' <param name="strUserErrorMsg">User-written message to be displayed</param>
    ''' <param name="ex">An <see cref="Exception"/> object containing exception details</param>
    ''' <param name="ExitCode">Indicates which type of error is being displayed</param>
    ''' <param name="obj">Optional parameter containing the strName, strPath, strDir, strEntry, or strFullpath </param>
    ''' <param name="strUserAdvice">Optional parameter containing suggestion on what to do to resolve problem or avoid it.</param>
    Friend Sub DisplayErrorMsg(ByRef strUserErrorMsg As String, ByRef ex As Exception,
    ByRef ExitCode As Integer, Optional ByRef obj As String = "", Optional ByRef strUserAdvice As String = "")

        ' When strUserErrorMsg is empty, or the current Err.Number is ERROR_LOG_ERR, no dialog
        ' appears and the log is written directly. Otherwise the user sees the message and the log
        ' is written only on Yes.
        Dim strSuggestion As String 'alternate advice if user hasn't supplied any
        Dim strTemp As String
        Dim di As DriveInfo
        Dim i As Integer            'general counters
        Dim j As Integer
        Dim strTime As String       'current time and date
        Dim strLogFile As String    'error log file 
        Dim tw As StreamWriter = Nothing     'write to file


        ' OR-ing lets several error kinds build up into one process exit code: an earlier 1
        ' followed by 4 leaves 5.
        mintExitCode = mintExitCode Or ExitCode
        System.Environment.ExitCode = mintExitCode
        ' Marks the current batch as having had an error; DisplayWarningMsg sets the same flag.
        mblnBatchError = True

        'is this a common exit procedure call?
        If strUserErrorMsg <> "" AndAlso Err.Number <> ERROR_LOG_ERR Then

            'prompt before writing to error log
            If strUserAdvice <> "" Then
                strSuggestion = strUserAdvice
            Else
                strSuggestion = "If error persists, please post to a.b.f., ATTN: fontdev."
            End If

            'main error message
            strTemp = strUserErrorMsg & vbCrLf & "Error description: " & ex.Message & vbCrLf

            strTemp &= "Suggested action: " & strSuggestion & vbCrLf
            strTemp &= "Additional help: Check the Troubleshooting and Error Handling sections" & vbCrLf
            strTemp &= "of the Help file for possible additional help." & vbCrLf & vbCrLf
            strTemp &= "Do you want to write an error log?"

            'since we're a GUI app, we must get attention and require response
            If MsgBox(strTemp, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo,
                       Application.ProductName & " Error") = MsgBoxResult.No Then Exit Sub
        End If

        ' The drive lookup and all the writing sit inside the Try. A tree view with no selected
        ' node, or a folder that cannot be written, ends in the Catch with no log and no message.
        Try
            'write the error file if requested
            di = My.Computer.FileSystem.GetDriveInfo(Path.GetPathRoot(tvDirs.SelectedNode.FullPath))

            'get a usable working directory
            'if CDROM, use C: drive, else same as drive being processed
            If di.DriveType = DriveType.CDRom Then
                ' A CD-ROM cannot be written, so the log goes to the root of C: instead.
                strLogFile = "C:\" & ERRORLOG_FILE
            Else
                strLogFile = MakePath(tvDirs.SelectedNode.FullPath, ERRORLOG_FILE)
            End If

            ' File.AppendText creates the file when it is absent and appends otherwise, so
            ' successive errors build up in one log.
            tw = File.AppendText(strLogFile)

            'date and time the error log entry
            strTime = CStr(Now) 'use as date and time flag
            ' CStr(Now) gives the date and time in the current culture's format, separated by a
            ' space. The first space is replaced with " at ". A format without a space would make
            ' Substring throw, which ends in the Catch.
            i = strTime.IndexOf(" ")
            strTime = strTime.Substring(0, i) & " at " & strTime.Substring(i + 1)

            ' The header uses only the major, minor and build parts of the application version.
            tw.WriteLine(Application.ProductName & " version " & My.Application.Info.Version.Major _
                  & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & _
                  "  error log file generated " & strTime & vbCrLf)

            'while this isn't actually an error log write when called from
            'ErrorLogForm, we don't want it to get trapped here and put in the log it then
            'creates and displays, because that would be a self-perpetuating loop
            'the ERROR_LOG_ERR error code is only used by the error log writer, so
            'errors here are errors in the log writer
            If Err.Number <> ERROR_LOG_ERR Then

                If strUserErrorMsg <> "" Then
                    tw.WriteLine("Error message: " & strUserErrorMsg)
                End If

                ' The number is read from the VB Err object, while the description and stack trace
                ' come from ex.
                tw.WriteLine("Error number: " & Err.Number)
                tw.WriteLine("Error description: " & ex.Message)
                If obj <> "" Then
                    tw.WriteLine("Processing: " & obj)
                End If
                If Not ex.StackTrace Is Nothing Then
                    strTemp = ex.StackTrace
                    If strTemp <> "" Then
                        tw.WriteLine("Stack trace: " & vbCrLf & strTemp)
                    End If
                End If
            End If

            ' From here on, system details and settings are written for both kinds of call,
            ' including the log writer's own ERROR_LOG_ERR case.
            tw.WriteLine("Exit code: " & CStr(System.Environment.ExitCode))
            tw.WriteLine("Machine name: " & System.Environment.MachineName)
            tw.WriteLine("Operating system: " & GetWinVersion())
            tw.WriteLine("DBCS enabled: " & SystemInformation.DbcsEnabled.ToString())
            tw.WriteLine("Mideast enabled: " & CStr(SystemInformation.MidEastEnabled))
            tw.WriteLine("Display size: " & CStr(SystemInformation.PrimaryMonitorSize.Width) & _
                         " x " & CStr(SystemInformation.PrimaryMonitorSize.Height))
            tw.WriteLine("Options:")
            tw.WriteLine("   gstrPattern = " & OptionsForm.gstrPattern)
            ' Lines labelled Reg read saved settings through GetSetting under the application
            ' title and the Settings section. A missing key prints the default text Null, which
            ' tells an absent value apart from a saved one.
            tw.WriteLine("   Reg Pattern = " & GetSetting(My.Application.Info.Title, "Settings", "Pattern", "Null"))
            tw.WriteLine("   gblnFontNameOpt = " & CStr(OptionsForm.gblnFontNameOpt))
            tw.WriteLine("   gblnFamilyNameOpt = " & CStr(OptionsForm.gblnFamilyNameOpt))
            tw.WriteLine("   gblnDocFilesOpt = " & CStr(OptionsForm.gblnDocFilesOpt))
            tw.WriteLine("   gblnImageFilesOpt = " & CStr(OptionsForm.gblnImageFilesOpt))
            tw.WriteLine("   gstrCopyPath = " & OptionsForm.gstrCopyPath)
            tw.WriteLine("   gstrUnicode = " & OptionsForm.gstrUnicode)
            tw.WriteLine("   gchkLastPathOpt = " & OptionsForm.gchkLastPathOpt.ToString)
            tw.WriteLine("   gchkParentOpt = " & OptionsForm.gchkParentOpt.ToString)
            tw.WriteLine("   Reg Path = " & GetSetting(My.Application.Info.Title, "Settings", "Path", "Null"))
            tw.WriteLine("   gchkLogFileOpt = " & OptionsForm.gchkLogFileOpt.ToString)
            tw.WriteLine("   gchkLogFolderOpt = " & OptionsForm.gchkLogFolderOpt.ToString)
            tw.WriteLine("   gchkLogDelOpt = " & OptionsForm.gchkLogDelOpt.ToString)
            tw.WriteLine("   gchkNoConfirmOpt = " & OptionsForm.gchkNoConfirmOpt.ToString)
            tw.WriteLine("   gchkBinOpt = " & OptionsForm.gchkBinOpt.ToString)
            tw.WriteLine("   gchkMRUOpt = " & OptionsForm.gchkMRUOpt.ToString)
            tw.WriteLine("   gchkFlagBadOpt = " & OptionsForm.gchkFlagBadOpt.ToString)
            tw.WriteLine("   gchkReadOnlyOpt = " & OptionsForm.gchkReadOnlyOpt.ToString)
            tw.WriteLine("   gchkFlagInvOpt = " & OptionsForm.gchkFlagInvOpt.ToString)
            tw.WriteLine("   gchkValidateOpt = " & OptionsForm.gchkValidateOpt.ToString)
            tw.WriteLine("   gchkAutoShowOpt = " & OptionsForm.gchkAutoShowOpt.ToString)
            ' The numeric space, other-character and compatibility options are written as names;
            ' the cases cover 0 to 3, 0 to 3 and 0 to 2 respectively.
            Select Case OptionsForm.gshrSpaceOpt
                Case 0
                    strTemp = "No Conversion"
                Case 1
                    strTemp = "Hyphen"
                Case 2
                    strTemp = "Underscore"
                Case 3
                    strTemp = "Remove"
            End Select
            tw.WriteLine("   gshrSpaceOpt = " & strTemp)
            tw.WriteLine("   gchkExPeriodsOpt = " & OptionsForm.gchkExPeriodsOpt.ToString)
            tw.WriteLine("   gchkExSpacesOpt = " & OptionsForm.gchkExSpacesOpt.ToString)
            Select Case OptionsForm.gshrOtherOpt
                Case 0
                    strTemp = "No Conversion"
                Case 1
                    strTemp = "HYPHEN"
                Case 2
                    strTemp = "Underscore"
                Case 3
                    strTemp = "Remove"
            End Select
            tw.WriteLine("   gshrOtherOpt = " & strTemp)
            Select Case OptionsForm.gshrCompatOpt
                Case 0
                    strTemp = "ASCII"
                Case 1
                    strTemp = "ANSI"
                Case 2
                    strTemp = "Unicode"
            End Select
            tw.WriteLine("   gshrCompatOpt = " & strTemp)
            tw.WriteLine("   gchkFMShowOpt = " & OptionsForm.gchkFMShowOpt.ToString)
            tw.WriteLine("   gchkFMPassDirOpt = " & OptionsForm.gchkFMPassDirOpt.ToString)
            tw.WriteLine("   gchkcloseOpt = " & OptionsForm.gchkCloseOpt.ToString)
            tw.WriteLine("   gstrFMName = " & OptionsForm.gstrFMName)
            tw.WriteLine("   gstrFMTarget = " & OptionsForm.gstrFMTarget)
            tw.WriteLine("   Reg MenuVisible = " & GetSetting(My.Application.Info.Title, "Settings", "MenuVisible", "Null"))
            tw.WriteLine("   Reg TBVisible = " & GetSetting(My.Application.Info.Title, "Settings", "ToolbarVisible", "Null"))
            tw.WriteLine("   Reg StatusbarVisible = " & GetSetting(My.Application.Info.Title, "Settings", "StatusbarVisible", "Null"))
            strTemp = GetSetting(My.Application.Info.Title, "Settings", "WindowState", "")
            If strTemp <> "" Then
                ' The window state is stored as text. Val parses its leading number and the cast
                ' writes the FormWindowState name, such as Maximized for 2.
                tw.WriteLine("   Reg WindowState = " & CType(CInt(Val(strTemp)), FormWindowState).ToString())
            Else
                tw.WriteLine("   Reg WindowState = Null")
            End If
            tw.WriteLine("   Reg MainLeft = " & GetSetting(My.Application.Info.Title, "Settings", "MainLeft2", "Null"))
            tw.WriteLine("   Reg MainTop = " & GetSetting(My.Application.Info.Title, "Settings", "MainTop2", "Null"))
            tw.WriteLine("   Reg MainWidth = " & GetSetting(My.Application.Info.Title, "Settings", "MainWidth2", "Null"))
            tw.WriteLine("   Reg MainHeight = " & GetSetting(My.Application.Info.Title, "Settings", "MainHeight2", "Null"))
            tw.WriteLine("   Reg HSplitter = " & GetSetting(My.Application.Info.Title, "Settings", "HSplitter", "Null"))
            tw.WriteLine("   Reg VSplitter = " & GetSetting(My.Application.Info.Title, "Settings", "VSplitter", "Null"))
            tw.WriteLine("   Reg Collapsed = " & GetSetting(My.Application.Info.Title, "Settings", "Collapsed", "Null"))
            tw.WriteLine("   Reg FontName = " & GetSetting(My.Application.Info.Title, "Settings", "FontName", "Null"))
            tw.WriteLine("   Reg FontSize = " & GetSetting(My.Application.Info.Title, "Settings", "FontSize", "Null"))
            tw.WriteLine("   Reg FontStyle = " & GetSetting(My.Application.Info.Title, "Settings", "FontStyle", "Null"))
            tw.WriteLine("   Reg FontColor = " & GetSetting(My.Application.Info.Title, "Settings", "ForeARGB", "Null"))
            tw.WriteLine("   Reg BackColor = " & GetSetting(My.Application.Info.Title, "Settings", "BackARGB", "Null"))
            tw.WriteLine("   Reg Install = " & GetSetting(My.Application.Info.Title, "Settings", "Install", "Null"))
            tw.WriteLine("   Reg ExpandSelect = " & GetSetting(My.Application.Info.Title, "Settings", "ExpandSelect", "Null"))
            tw.WriteLine("   Reg HiddenFolder = " & GetSetting(My.Application.Info.Title, "Settings", "HiddenFolder", "Null"))
            tw.WriteLine("   Reg SystemFolder = " & GetSetting(My.Application.Info.Title, "Settings", "SystemFolder", "Null"))
            tw.WriteLine("   Reg HiddenFile = " & GetSetting(My.Application.Info.Title, "Settings", "HiddenFile", "Null"))
            tw.WriteLine("   Reg SystemFile = " & GetSetting(My.Application.Info.Title, "Settings", "SystemFile", "Null"))
            tw.WriteLine()

            ' Only the first mintLogCount entries of tlog hold transactions.
            For j = 0 To mintLogCount - 1
                ' Actions are numbered from 1 for readers, although tlog is indexed from 0.
                tw.WriteLine("Action # " & CStr(j + 1))
                ' An unrecognized action or scope code is printed as Error rather than skipped, so
                ' the entry still shows in the log.
                Select Case tlog(j).intAction
                    Case MainModule.Transaction.Rename
                        tw.WriteLine("Action:      Rename")
                    Case MainModule.Transaction.Move
                        tw.WriteLine("Action:      Move and Rename")
                    Case MainModule.Transaction.Copy
                        tw.WriteLine("Action:      Copy and Rename")
                    Case MainModule.Transaction.List
                        tw.WriteLine("Action:      List")
                    Case MainModule.Transaction.Validate
                        tw.WriteLine("Action:      Validate")
                    Case Else
                        tw.WriteLine("Action:      Error")
                End Select
                Select Case tlog(j).intScope
                    Case MainModule.ScopeTypes.Files
                        tw.WriteLine("Scope:       Selected files")
                    Case MainModule.ScopeTypes.Folder
                        tw.WriteLine("Scope:       Folder")
                    Case MainModule.ScopeTypes.Tree
                        tw.WriteLine("Scope:       Subfolders")
                    Case Else
                        tw.WriteLine("Scope:       Error")
                End Select
                tw.WriteLine("Source:      " & tlog(j).strSrc)
                tw.WriteLine("Destination: " & tlog(j).strDst)
                tw.WriteLine("File count:  " & CStr(tlog(j).intFiles))
                tw.WriteLine()
            Next j

            ' The count is cleared only after the transactions are written, so the next log lists
            ' only later ones. If writing fails before this point, the count is kept.
            mintLogCount = 0

            tw.WriteLine(vbCrLf & "***** End of error log *****" & vbCrLf & vbCrLf)
            ' Flush and Close run before the success box, so the file is complete on disk while
            ' the message is shown.
            tw.Flush()
            tw.Close()

            'alert user as to location and name of error log file
            strTemp = "Error log successfully written to" & vbCrLf _
                & """" & strLogFile & """."
            MsgBox(strTemp, MsgBoxStyle.Information, Application.ProductName & " Error Log")
        Catch
            ' The log is closed so that its file is not left open; a second failure is dropped.
            Try
                If tw IsNot Nothing Then tw.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Shows a non-fatal warning built from the caller's message, Err.Description and either the
    ''' caller's advice or a default line. It sets mblnBatchError as DisplayErrorMsg does, but
    ''' leaves the exit code alone and writes no log. Err.Description reflects the last error
    ''' recorded in Err, so calls come from a Catch block, as in DeleteFile.
    ''' </summary>
    Private Sub DisplayWarningMsg(ByRef strUserErrorMsg As String, Optional ByRef strUserAdvice As String = "")
        Dim strTemp As String

        mblnBatchError = True

        strTemp = strUserErrorMsg & vbCrLf & "Error description: " & Err.Description & vbCrLf
        If strUserAdvice <> "" Then
            strTemp &= "Suggested action: " & strUserAdvice & vbCrLf
        Else

            strTemp &= "If error persists, please post to a.b.f., ATTN: fontdev." & vbCrLf
        End If
        strTemp &= "Additional help: Check the Troubleshooting and Error Handling sections"
        strTemp &= " of the Help file for possible additional help."

        MsgBox(strTemp, MsgBoxStyle.Exclamation, Application.ProductName & " Warning")

    End Sub
    ''' <summary>
    ''' Shows an information notice for a path that no longer exists. Unlike the warning, it leaves
    ''' mblnBatchError unchanged; it is Shared because it uses no form state.
    ''' </summary>
    Private Shared Sub DisplayFileMissing(ByRef strPath As String)
        Dim strTemp As String
        strTemp = strPath & " not found." & vbCrLf _
            & " It may already have been deleted, perhaps in another process."
        MsgBox(strTemp, MsgBoxStyle.Information, Application.ProductName & " Warning")

    End Sub
    ''' <summary>
    ''' Maps the platform and version numbers from Environment.OSVersion to a readable Windows name
    ''' for the error log. Any combination not listed falls through to "Unknown", including
    ''' Win32Windows minors other than 0, 10 and 90 and NT 6.x minors above 3.
    ''' </summary>
    Private Shared Function GetWinVersion() As String
        'return the Windows version string
        Dim intMajor As Integer
        Dim intMinor As Integer
        Dim temp As String

        '8.1[+] is not supported-there is now a manifest for that,
        'it's pointless to include a client-side version check

        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32Windows
                '95/98/ME
                intMinor = Environment.OSVersion.Version.Minor
                Select Case intMinor
                    Case 0
                        Return "Windows 95"

                    Case 10
                        ' The build number is compared as invariant-culture text.
                        temp = Environment.OSVersion.Version.Build.ToString(Globalization.CultureInfo.InvariantCulture)
                        If temp = "2222" Then
                            Return "Windows 98 Second Edition"
                        Else
                            Return "Windows 98"
                        End If

                    Case 90
                        Return "Windows Me"

                End Select
            ' NT-family versions are told apart by major number, then minor number.
            Case PlatformID.Win32NT
                'NT/2000/XP/2003/Vista
                intMajor = Environment.OSVersion.Version.Major
                intMinor = Environment.OSVersion.Version.Minor
                Select Case intMajor
                    Case 3
                        Return "Windows NT 3.51"

                    Case 4
                        Return "Windows NT 4.0"

                    Case 5
                        Select Case intMinor
                            Case 0
                                'Win2000
                                Return "Windows 2000"
                            Case 1
                                ' Only this case reports the full version, the revision and the
                                ' service-pack string.
                                Return "Windows XP " & Environment.OSVersion.Version.Major.ToString(Globalization.CultureInfo.InvariantCulture) _
                                & "." & Environment.OSVersion.Version.Minor.ToString(Globalization.CultureInfo.InvariantCulture) _
                                & "." & CStr(Environment.OSVersion.Version.Build) _
                                & "." & CStr(Environment.OSVersion.Version.Revision) & " (" & Environment.OSVersion.ServicePack & ")"
                            Case 2
                                Return "Wndows XP (64-bit)"
                        End Select

                    Case 6
                        Select Case intMinor
                            Case 0
                                'Vista
                                Return "Windows Vista"

                            Case 1
                                'Win7
                                Return "Windows 7"

                            Case 2
                                'Win8.0
                                Return "Windows 8.0"

                            Case 3
                                'Win8.1
                                Return "Windows 8.1"

                        End Select
                    ' Major version 10 returns "Windows 10" without checking the minor or build
                    ' number.
                    Case 10
                        Return "Windows 10"

                End Select
        End Select

        Return "Unknown"

    End Function


End Class

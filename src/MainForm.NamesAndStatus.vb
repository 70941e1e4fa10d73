' Reads names from the font resources in a module, turns font names into usable file names under
' the user's options, converts strings between code pages and Unicode, keeps the main window's
' menus and status bar in step with the current folder and selection, and parses the command line.
' GetFontResource loads the module, and its callback EnumResNameProc fills the shared frd record
' with one entry per font resource, using mbytFontResource for the raw bytes of the resource being
' read. GetFontResource then derives a family name from the face names it collected. strFixUpName
' applies its options in a fixed order through strFixUp, which repeats a replacement until no
' match is left, and it uses a temporary marker character for characters that must be replaced.
' DecodeArgs sets mblnDirPassed and mstrBatchCmd from the arguments and, for a valid folder,
' refreshes the folder tree.
Imports System.Globalization
Imports System.IO
Imports System.Media
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Text
Imports System.Windows.Forms

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Private Methods"

    Private Sub GetFontResource(ByVal strpath As String)

        ' load the specified font file, enumerate the name resources, and load data
        frd.index = 0
        frd.resError = 0
        ' Each array holds indexes 0 to 20, which is 21 entries, matching the cutoff in
        ' EnumResNameProc that stops once index passes 20.
        ReDim frd.resName(20)
        ReDim frd.copyright(20)
        ReDim frd.faceName(20)

        Dim hLibrary As IntPtr = NativeMethods.LoadLibraryEx(strpath, IntPtr.Zero, 2UI)
        If hLibrary.Equals(IntPtr.Zero) Then
            frd.resError = 1
            Exit Sub
        End If

        ' EnumResourceNames calls EnumResNameProc once per font resource while the call runs,
        ' until the callback returns False. When it returns, frd is complete and the library can
        ' be freed.
        NativeMethods.EnumResourceNames(hLibrary, _
                        New IntPtr(8), _
                        New NativeMethods.EnumResNameProcDelegate(AddressOf Me.EnumResNameProc), _
                        IntPtr.Zero)
        NativeMethods.FreeLibrary(hLibrary)

        ' The index check comes first, so a failure on the very first resource leaves index at 0
        ' and is reported as code 6. A later failure keeps its own code, and the method returns
        ' before any family name is set.
        If frd.index = 0 Then
            frd.resError = 6
            Exit Sub
        ElseIf frd.resError > 0 Then
            Exit Sub
        End If

        ' determine the font family name
        If frd.index = 1 Then
            ' With a single font, its face name serves as the family name unchanged.
            frd.familyName = frd.faceName(0)
        Else
            ' With several fonts, the family name is the common leading text of faceName(0) and
            ' faceName(1) only. TrimEnd with an empty array trims white space, so "Courier Bold"
            ' and "Courier Italic" share "Courier " and give "Courier".
            frd.familyName = ""
            For Offset As Integer = 0 To Math.Min(frd.faceName(0).Length, frd.faceName(1).Length) - 1
                If frd.faceName(0).Substring(Offset, 1) <> frd.faceName(1).Substring(Offset, 1) Then
                    Exit For
                Else
                    frd.familyName &= frd.faceName(0).Substring(Offset, 1)
                End If
            Next Offset
            frd.familyName = frd.familyName.TrimEnd(New Char() {})
        End If

    End Sub

    Private Function EnumResNameProc( _
                    ByVal hModule As IntPtr, _
                    ByVal lpszType As IntPtr, _
                    ByVal lpszName As IntPtr, _
                    ByVal lParam As IntPtr) As Boolean

        ' extract font information from each of the font resources
        Try
            Dim intByte, intFaceNameOffset As Integer
            Dim strResName, strCopyright, strFaceName As String
            ' Values above &H7FFF are taken as a pointer to a Unicode resource name. Smaller
            ' values are numeric IDs, and the number itself becomes the name text, so ID 3 gives
            ' "3".
            If lpszName.ToInt32() > &H7FFFS Then
                strResName = Marshal.PtrToStringUni(lpszName)
            Else
                strResName = lpszName.ToString
            End If
            frd.resName(frd.index) = strResName
            Dim resInfo As IntPtr = NativeMethods.FindResource(hModule, lpszName, _
                                    New IntPtr(8))
            If resInfo.Equals(IntPtr.Zero) Then
                frd.resError = 2
                Return False
            End If
            Dim resSize As UInt32 = NativeMethods.SizeofResource(hModule, resInfo)
            If resSize = 0 Then
                frd.resError = 3
                Return False
            End If
            ' ReDim with upper bound resSize gives resSize + 1 bytes, and the copy below fills
            ' only the first resSize of them.
            ReDim mbytFontResource(CType(resSize, Integer))
            Dim resData As IntPtr = NativeMethods.LoadResource(hModule, resInfo)
            If resData.Equals(IntPtr.Zero) Then
                frd.resError = 4
                Return False
            End If
            Dim lpFontName As IntPtr = NativeMethods.LockResource(resData)
            If lpFontName.Equals(IntPtr.Zero) Then
                frd.resError = 5
                Return False
            End If
            ' The locked resource memory is copied into the managed array so the parsing below can
            ' read bytes by index. Reading past the end of the array throws, and the handler at
            ' the end then returns False without setting a resError code.
            Marshal.Copy(lpFontName, mbytFontResource, 0, CType(resSize, Integer))
            strCopyright = ""
            For intByte = 6 To 65
                If mbytFontResource(intByte) = &H0S Then Exit For
                strCopyright = strCopyright & ChrW(mbytFontResource(intByte))
            Next intByte
            frd.copyright(frd.index) = strCopyright
            strFaceName = ""
            ' The face name's position is a little-endian value built from bytes 105 to 107. For
            ' example, bytes &H20, &H01, &H00 give 32 + 256 = 288, and the name is then read from
            ' byte 288 up to the first zero byte or the end of the resource.
            intFaceNameOffset = 65536 * mbytFontResource(107) + 256 * mbytFontResource(106) + mbytFontResource(105)
            For intByte = intFaceNameOffset To CType(resSize, Integer) - 1
                If mbytFontResource(intByte) = 0S Then Exit For
                strFaceName = strFaceName & ChrW(mbytFontResource(intByte))
            Next intByte
            frd.faceName(frd.index) = strFaceName
            frd.index += 1
            ' After the 21st font, index is 21, beyond the arrays' upper bound of 20, so the
            ' enumeration stops before writing past them.
            If frd.index > 20 Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces oldexp with newexp repeatedly until none is left, so matches formed by a previous
    ''' pass also go. For example, collapsing "  " to " " turns three spaces into two on the first
    ''' pass and into one on the second.
    ''' </summary>
    Private Sub strFixUp(ByRef strvar As String, ByVal oldexp As String, ByVal newexp As String)

        ' If newexp contains oldexp the loop could never end, so the call does nothing. This also
        ' covers an empty oldexp, because every string contains it.
        If newexp.Contains(oldexp) = True Then Exit Sub
        If strvar = "" Then Exit Sub

        ' replace old with new in strvar
        Try
            Do
                If strvar.Contains(oldexp) Then
                    strvar = strvar.Replace(oldexp, newexp)
                Else
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                MethodBase.GetCurrentMethod.Name & ".", ex, 1, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds a file or folder name from strFile under the OptionsForm settings, in this order:
    ''' collapse periods, substitute spaces, strip end periods, replace or validate bad characters,
    ''' collapse and trim spaces, and strip end periods again. When gshrOtherOpt is 0 it validates
    ''' instead, and on failure it returns a message and sets intNameStatus. An exception shows an
    ''' error and returns the name as processed so far.
    ''' </summary>
    Private Function strFixUpName(ByVal strFile As String) As String

        ' replace separator_characters and/or substitute_characters in a file/folder name
        ' strips bad characters and retains basic character conversion
        If strFile = "" Then Return ""
        Dim strChar As String, strSubChar As String

        Try
            ' remove consecutive periods
            If OptionsForm.gchkExPeriodsOpt = CheckState.Checked Then
                ' Collapsing ".." first leaves at most one period at each end, which the next two
                ' lines remove. For example, "..Font..fon." becomes ".Font.fon." and then
                ' "Font.fon".
                strFixUp(strFile, "..", ".")
                If strFile.StartsWith(".") Then strFile = strFile.Substring(1, strFile.Length - 1)
                If strFile.EndsWith(".") Then strFile = strFile.Substring(0, strFile.Length - 1)
            End If

            ' determine separator_characters for space substitution
            If OptionsForm.gshrSpaceOpt = 1 Then
                ' Option 1 maps each space to "-", option 2 maps it to "_", any other non-zero
                ' value deletes spaces, and 0 leaves them alone. Each space is replaced
                ' separately, so "My  Font" with option 2 gives "My__Font".
                strSubChar = "-"
            ElseIf OptionsForm.gshrSpaceOpt = 2 Then
                strSubChar = "_"
            Else
                strSubChar = ""
            End If

            ' substitute for consecutive spaces
            If OptionsForm.gshrSpaceOpt <> 0 Then strFixUp(strFile, " ", strSubChar)

            ' remove beginning or ending period
            If OptionsForm.gchkExPeriodsOpt = CheckState.Checked Then
                ' Deleting spaces can leave a period at either end, so the ends are stripped again
                ' here.
                If strFile.StartsWith(".") Then strFile = strFile.Substring(1, strFile.Length - 1)
                If strFile.EndsWith(".") Then strFile = strFile.Substring(0, strFile.Length - 1)
            End If

            ' determine separator_characters for bad characters removal
            If OptionsForm.gshrOtherOpt = 1 Then
                ' Option 3 and any value other than 1 or 2 delete bad characters; only 0 switches
                ' to validation below.
                strSubChar = "-"
            ElseIf OptionsForm.gshrOtherOpt = 2 Then
                strSubChar = "_"
            ElseIf OptionsForm.gshrOtherOpt = 3 Then
                strSubChar = ""
            Else
                strSubChar = ""
            End If

            ' remove bad characters
            If OptionsForm.gshrOtherOpt <> 0 Then
                ' Each bad character is first overwritten with the marker "|", one character for
                ' one, so the string length and the loop's fixed upper bound stay valid. A "|"
                ' already in the name is handled the same way, since the marker becomes strSubChar
                ' after the loop.
                For intChar As Integer = 0 To strFile.Length - 1
                    strChar = strFile.Substring(intChar, 1)
                    Select Case AscW(strChar)
                        ' Control codes 0 to 31 and the other listed codes are marked whatever the
                        ' compatibility setting is.
                        Case 0 To 31, 34, 42, 47, 58, 60, 62, 63, 92, 129, 141, 143, 144, 157, &HFFFFUS
                            strFile = strFile.Substring(0, intChar) & "|" & strFile.Substring(intChar + 1, strFile.Length - intChar - 1)
                        Case Else
                            ' process if only 16-bit code page is allowed
                            If OptionsForm.gshrCompatOpt = 1 Then
                                ' Asc maps the character through the current ANSI code page and
                                ' yields 63 for a wide character it cannot represent, so such
                                ' characters are marked. A real "?" has AscW 63 and is already
                                ' caught by the list above.
                                If AscW(strChar) > 255 AndAlso Asc(strChar) = 63 Then
                                    strFile = strFile.Substring(0, intChar) & "|" & strFile.Substring(intChar + 1, strFile.Length - intChar - 1)
                                    Exit Select
                                ElseIf Asc(strChar) > &H7F Then
                                    ' A character that maps to a byte above &H7F is marked only
                                    ' when that byte is in this list; other high bytes are kept.
                                    Select Case Asc(strChar)
                                        Case 128 To 130, 132 To 160, 164, 166 To 169, 173 To 175, 179, 180, 182, 184, 185, 190, 192 To 195, 200, 202 To 208, 210 To 213, _
                                                215 To 219, 221, 222, 227, 240, 245, 248, 253, 254
                                            strFile = strFile.Substring(0, intChar) & "|" & strFile.Substring(intChar + 1, strFile.Length - intChar - 1)
                                            Exit Select
                                    End Select
                                End If
                            End If
                            ' process if only 8-bit code page is allowed
                            If OptionsForm.gshrCompatOpt = 0 AndAlso AscW(strChar) > &H7FS Then
                                ' With gshrCompatOpt 0, any character above &H7F is marked, so
                                ' "Café" with gshrOtherOpt 2 ends up as "Caf_".
                                strFile = strFile.Substring(0, intChar) & "|" & strFile.Substring(intChar + 1, strFile.Length - intChar - 1)
                            End If
                            Exit Select
                    End Select
                Next intChar
                ' strSubChar may be "", which strFixUp accepts, and then every marker is deleted.
                strFixUp(strFile, "|", strSubChar)
            Else
                ' validate instead
                For intChar As Integer = 0 To strFile.Length - 1
                    strChar = strFile.Substring(intChar, 1)
                    Select Case AscW(strChar)
                        Case 0 To 31, 34, 42, 47, 58, 60, 62, 63, 92, 129, 141, 143, 144, 157, &HFFFFUS
                            ' In validate mode the name is replaced by this message and
                            ' intNameStatus is set to BAD_NAME. Callers must check intNameStatus before
                            ' using the result as a file name. The steps below still run on the
                            ' message text.
                            strFile = "Internal file name contains invalid character(s)." & vbNewLine & _
                                    "Suggested action: Allow Invalid Character Conversion or Rename file manually."
                            intNameStatus = BAD_NAME
                            Exit For
                    End Select
                Next intChar
            End If

            ' remove extra spaces at beginning, middle or end
            If OptionsForm.gchkExSpacesOpt = CheckState.Checked Then
                ' strFixUp repeats until any run of spaces is a single space, and Trim then
                ' removes leading and trailing white space.
                strFixUp(strFile, "  ", " ")
                strFile = strFile.Trim()
            End If

            ' remove beginning or ending period
            If OptionsForm.gchkExPeriodsOpt = CheckState.Checked Then
                ' Trimming can expose an end period, so " .Font " trims to ".Font", which this
                ' step turns into "Font".
                If strFile.StartsWith(".") Then strFile = strFile.Substring(1, strFile.Length - 1)
                If strFile.EndsWith(".") Then strFile = strFile.Substring(0, strFile.Length - 1)
            End If
            Return strFile
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                MethodBase.GetCurrentMethod.Name & ".", ex, 1, "", "")
            ' Returns the name with whatever steps finished before the exception.
            Return strFile
        End Try

    End Function

    ''' <summary>
    ''' Applies one font and one pair of colors to the directory tree, the file list and the
    ''' font-info text box, then to the splitter panels and the tvDirsAlt and lstFilesAlt controls.
    ''' The colors arrive as packed 32-bit ARGB integers for Color.FromArgb, with alpha in the top
    ''' byte. Every other control copies from tvDirs or lstFiles, so those two are set first.
    ''' </summary>
    Private Sub SetTextAndColors( _
                    ByVal fnt As Font, _
                    ByVal intForeColor As Integer, _
                    ByVal intBackColor As Integer)

        ' assign font, foreground color, and background color to the three main controls
        tvDirs.Font = fnt
        lstFiles.Font = tvDirs.Font
        txtFontNameInfo.Font = tvDirs.Font
        tvDirs.ForeColor = Color.FromArgb(intForeColor)
        lstFiles.ForeColor = tvDirs.ForeColor
        txtFontNameInfo.ForeColor = tvDirs.ForeColor
        tvDirs.BackColor = Color.FromArgb(intBackColor)
        lstFiles.BackColor = tvDirs.BackColor
        txtFontNameInfo.BackColor = tvDirs.BackColor
        splH.Panel1.BackColor = tvDirs.BackColor
        splH.Panel2.BackColor = lstFiles.BackColor
        splV.Panel2.BackColor = lstFiles.BackColor
        tvDirsAlt.Font = tvDirs.Font
        tvDirsAlt.ForeColor = tvDirs.ForeColor
        tvDirsAlt.BackColor = tvDirs.BackColor
        lstFilesAlt.Font = lstFiles.Font
        lstFilesAlt.ForeColor = lstFiles.ForeColor
        lstFilesAlt.BackColor = lstFiles.BackColor

    End Sub

    ''' <summary>
    ''' Reads strIn as pairs of characters, high part first, and builds one character from each
    ''' pair, using Asc codes. A pair whose first character has code 0 yields its second character,
    ''' and a pair with codes &amp;H30 and &amp;H42 yields ChrW(&amp;H3042). A final odd character
    ''' is dropped.
    ''' </summary>
    Private Shared Function StringFromUnicode(ByVal strIn As String) As String

        ' convert to string from Unicode
        ' (loss of information is likely)
        Dim intStringLen As Integer
        intStringLen = strIn.Length
        If intStringLen = 0 Then Return ""
        If intStringLen Mod 2 = 1 Then intStringLen -= 1
        Dim stbNewName As New StringBuilder
        For intStrCount As Integer = 0 To intStringLen - 1 Step 2
            If Asc(strIn.Substring(intStrCount, _
                    1)) = 0 Then
                stbNewName.Append(strIn.Substring(intStrCount + 1, 1))
            Else
                stbNewName.Append(ChrW(256 * Asc(strIn.Substring(intStrCount, 1)) + _
                            Asc(strIn.Substring(intStrCount + 1, 1))))
            End If
        Next intStrCount
        Return stbNewName.ToString

    End Function

    ''' <summary>
    ''' Converts a string whose characters stand for single bytes in code page intCP into Unicode
    ''' text. Each character's Asc value becomes one byte, NUL characters are skipped, and
    ''' Encoding.Convert decodes the bytes. Any exception, such as an unsupported intCP or an Asc
    ''' value that does not fit in a byte, falls back to StringFromUnicode.
    ''' </summary>
    Private Shared Function UnicodeFromCP( _
            ByVal strIn As String, _
            ByVal intCP As Integer, _
            ByVal blnMac As Boolean) As String

        ' convert from Code Page (ANSI/OEM) to Unicode
        ' (generally should not result in the loss of information)
        Dim bytOrig(0 To strIn.Length) As Byte
        Dim bytConv() As Byte
        Dim strConv As String
        Dim intStrConCount As Integer

        Try
            ' With blnMac, the characters Chr gives for codes 128, 253, 254 and 255 become
            ' placeholder control characters before conversion. Afterwards the placeholders become
            ' ü, ©, ™ and …, so those four get fixed characters rather than intCP's mapping, as
            ' long as intCP passes the placeholder codes through unchanged.
            If blnMac Then
                strIn = strIn.Replace(Chr(128), ChrW(&H11))      '(u_umlaut)
                strIn = strIn.Replace(Chr(253), ChrW(&H12))      '(copyright)
                strIn = strIn.Replace(Chr(254), ChrW(&H13))      '(trademark)
                strIn = strIn.Replace(Chr(255), ChrW(&H14))      '(ellipsis)
            End If

            ' convert to bytes
            intStrConCount = 0
            ' bytOrig has strIn.Length + 1 slots and NUL characters are skipped, so the unused
            ' tail stays zero. Only the intStrConCount bytes filled are converted.
            For intStrCount As Integer = 0 To strIn.Length - 1
                If AscW(strIn.Substring(intStrCount, 1)) > 0 Then
                    bytOrig(intStrConCount) = CByte(Asc(strIn.Substring(intStrCount, 1)))
                    intStrConCount += 1
                End If
            Next intStrCount

            ' convert bytes to Unicode
            bytConv = System.Text.Encoding.Convert( _
                      System.Text.Encoding.GetEncoding(intCP), _
                      System.Text.Encoding.Unicode, _
                      bytOrig, 0, intStrConCount)
            strConv = System.Text.Encoding.Unicode.GetString(bytConv)

            If blnMac Then
                strConv = strConv.Replace(ChrW(&H11), "ü"c)      '(u_umlaut)
                strConv = strConv.Replace(ChrW(&H12), "©"c)      '(copyright)
                strConv = strConv.Replace(ChrW(&H13), "™"c)      '(trademark)
                strConv = strConv.Replace(ChrW(&H14), "…"c)      '(ellipsis)
            End If
            Return strConv
        Catch
            ' The fallback receives strIn after any Mac placeholder swaps.
            Return StringFromUnicode(strIn)
        End Try

    End Function

    ''' <summary>
    ''' Sets the enabled state of menu and toolbar items and the status-bar text from the file list,
    ''' the selection, the selected folder, the bars' visibility and mblnDrvCDROM. Nothing happens
    ''' while mblnSubFolders is set. Later blocks override earlier ones for the same buttons, so the
    ''' CD-ROM block has to run last.
    ''' </summary>
    Private Sub UpdateStatus()

        ' update program status
        If mblnSubFolders Then Exit Sub
        Dim strPath As String, strNode As String
        Try
            ' set menu options enabled/disabled
            If lstFiles.Items.Count > 0 Then
                ' enable menus
                tbtnFolderRenameAll.Enabled = True
                tbtnFolderMoveAll.Enabled = True
                tbtnFolderCopyAll.Enabled = True
                tbFolderListAll.Enabled = True
                tbFolderValidateAll.Enabled = True
            Else
                ' disable menus
                tbtnFolderRenameAll.Enabled = False
                tbtnFolderMoveAll.Enabled = False
                tbtnFolderCopyAll.Enabled = False
                tbFolderListAll.Enabled = False
                tbFolderValidateAll.Enabled = False
            End If
            ' The folder-wide buttons above depend on the list having any item, while the per-file
            ' buttons need at least one selected item.
            If lstFiles.SelectedItems.Count >= 1 Then
                ' enable menus
                tbtnFileDelete.Enabled = True
                tbtnFileRename.Enabled = True
                tbtnFileProperties.Enabled = True
                tbtnFileInfo.Enabled = True
                tbtnFileSample.Enabled = True
            Else
                ' disable menus
                tbtnFileDelete.Enabled = False
                tbtnFileRename.Enabled = False
                tbtnFileProperties.Enabled = False
                tbtnFileInfo.Enabled = False
                tbtnFileSample.Enabled = False
            End If

            ' update subfolder and file count
            If Me.Width < DEFAULT_WIDTH Then
                ' A form narrower than DEFAULT_WIDTH shows the bare path with no label; otherwise
                ' the label follows mblnRelPath.
                stsSub.Text = OptionsForm.gstrCopyPath
            ElseIf mblnRelPath Then
                stsSub.Text = "Subfolder: " & OptionsForm.gstrCopyPath
            Else
                stsSub.Text = "Path: " & OptionsForm.gstrCopyPath
            End If
            ' The format "###,##0" groups thousands and always shows at least one digit, so 0
            ' gives "0" and 12345 gives "12,345".
            stsFiles.Text = "Files: " & Format(lstFiles.Items.Count, "###,##0")

            ' enable log file show menu
            If Not tvDirs.SelectedNode Is Nothing Then
                ' The view and delete buttons for the log and xref files are enabled only when
                ' that file exists at the path MakePath builds from the selected node. With no
                ' selected node, they keep their earlier state.
                strNode = tvDirs.SelectedNode.FullPath
                strPath = MakePath(strNode, LOG_FILE)
                If My.Computer.FileSystem.FileExists(strPath) Then
                    tbtnFileViewLog.Enabled = True
                    tbtnFileDeleteLog.Enabled = True
                Else
                    tbtnFileViewLog.Enabled = False
                    tbtnFileDeleteLog.Enabled = False
                End If

                ' enable xref file show menu
                strNode = tvDirs.SelectedNode.FullPath
                strPath = MakePath(strNode, XREF_FILE)
                If My.Computer.FileSystem.FileExists(strPath) Then
                    tbtnFileViewXref.Enabled = True
                    tbtnFileDeleteXref.Enabled = True
                Else
                    tbtnFileViewXref.Enabled = False
                    tbtnFileDeleteXref.Enabled = False
                End If
            End If

            ' enable toolbar menu hide
            If mnuMain.Visible Then
                ' The toolbar-hide items follow the menu strip's visibility, and the menu-hide
                ' items below follow the toolbar's.
                mnuViewTBHide.Enabled = True
                cmnuTBHide.Enabled = True
            Else
                mnuViewTBHide.Enabled = False
                cmnuTBHide.Enabled = False
            End If

            ' enable toolbar rebar hide
            If tbaToolbar.Visible Then
                mnuViewMenuHide.Enabled = True
                cmnuMenuHide.Enabled = True
            Else
                mnuViewMenuHide.Enabled = False
                cmnuMenuHide.Enabled = False
            End If

            ' disable read only menus
            If mblnDrvCDROM Then
                ' folder menus
                mnuFolderRenameAll.Enabled = False
                mnuFolderMoveAll.Enabled = False
                mnuFolderListAll.Enabled = False
                mnuSubRenameAll.Enabled = False
                mnuSubMoveAll.Enabled = False
                mnuSubListAll.Enabled = False
                mnuSelRename.Enabled = False
                mnuSelMove.Enabled = False
                mnuSelList.Enabled = False

                ' folder toolbar
                tbtnFolderRenameAll.Enabled = False
                tbtnFolderMoveAll.Enabled = False
                tbFolderListAll.Enabled = False

                ' file menus
                mnuFileDelete.Enabled = False
                mnuFileRename.Enabled = False
                mnuFileDeleteLog.Enabled = False
                mnuFileDeleteXref.Enabled = False

                ' file toolbar
                tbtnFileDelete.Enabled = False
                tbtnFileRename.Enabled = False
                tbtnFileDeleteLog.Enabled = False
                tbtnFileDeleteXref.Enabled = False
            Else
                ' folder menus
                mnuFolderRenameAll.Enabled = True
                ' This branch re-enables only the menu-bar folder items; the toolbar buttons keep
                ' the state the list checks gave them.
                mnuFolderMoveAll.Enabled = True
                mnuFolderListAll.Enabled = True
                mnuSubRenameAll.Enabled = True
                mnuSubMoveAll.Enabled = True
                mnuSubListAll.Enabled = True
                mnuSelRename.Enabled = True
                mnuSelMove.Enabled = True
                mnuSelList.Enabled = True
            End If
        Catch ex As Exception
            DisplayErrorMsg("Error in procedure " & _
                MethodBase.GetCurrentMethod.Name & ".", ex, 1, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Reads the command line. "/" switches set flags or store a single batch command in
    ''' mstrBatchCmd, and the first plain argument names a folder, or a file whose folder is then
    ''' used. A valid folder leaves mblnDirPassed True and opens the folder in the tree. An unknown
    ''' switch, a missing or nonexistent folder, or an exception clears mblnDirPassed, and a
    ''' switch-only command line ends without a message.
    ''' </summary>
    Private Sub DecodeArgs()

        ' process command line arguments
        Dim intArgCount As Integer, arrArgs() As String
        arrArgs = Environment.GetCommandLineArgs()
        ' Index 0 of the array is the program path, so a count of 1 means there are no arguments.
        For Each strCmdLine As String In arrArgs : intArgCount += 1 : Next strCmdLine
        If intArgCount <= 1 Then Exit Sub
        Dim strCmd As String = "", _
            strDir As String = ""
        Dim blnSwitchGiven As Boolean
        Try
            blnSwitchGiven = False
            mblnDirPassed = True
            mstrBatchCmd = ""
            For intArg As Integer = 1 To intArgCount - 1
                ' parse command line skipping program name
                If arrArgs(intArg) = "" Then
                    ' An empty argument ends parsing, and any later arguments are ignored.
                    Exit For
                Else
                    If arrArgs(intArg).StartsWith("/") Then
                        ' parse commands
                        Dim strVal As String = arrArgs(intArg).Substring(1, 1).ToLower(CultureInfo.InvariantCulture)
                        Select Case strVal
                            Case "d"
                                ' reset to default
                                DeleteSetting(My.Application.Info.Title, "Settings")
                                blnSwitchGiven = True
                            Case "b"
                                ' leave out texture files (barred)
                                mblnNoTexture = True
                                blnSwitchGiven = True
                            Case "h"
                                ' show hex-dump only
                                mblnHexDump = True
                                blnSwitchGiven = True
                            Case "r", "y", "c", "m", "x", "v"
                                ' batch mode instruction
                                If mstrBatchCmd <> "" Then
                                    ' A second batch switch cancels batch mode and stops parsing,
                                    ' but a folder already read is still opened.
                                    MsgBox("Font Renamer was called with too many command line arguments.", MsgBoxStyle.Exclamation, Application.ProductName & " Command Line Error")
                                    mstrBatchCmd = ""
                                    Exit For
                                Else
                                    mstrBatchCmd = arrArgs(intArg).Substring(1, 1).ToLower(CultureInfo.InvariantCulture)
                                    blnSwitchGiven = True
                                End If
                            Case Else
                                ' invalid argument
                                MsgBox("The switch ""/" & strVal & """ specified on the Font Renamer command line is invalid.", MsgBoxStyle.Exclamation, Application.ProductName & " Command Line Error")
                                ' An unknown switch returns at once, so no folder is opened.
                                mblnDirPassed = False
                                Exit Sub
                        End Select
                    Else
                        ' parse path to open
                        If strCmd = "" Then
                            ' strDir keeps the argument as typed for the error messages, while
                            ' strCmd is made absolute below.
                            strCmd = arrArgs(intArg)
                            strDir = arrArgs(intArg)
                        Else
                            ' A second path stops parsing, but the first path is still used.
                            MsgBox("Font Renamer was called with too many command line arguments.", MsgBoxStyle.Exclamation, Application.ProductName & " Command Line Error")
                            Exit For
                        End If
                    End If
                End If
            Next intArg

            ' take action
            strCmd = strCmd.Trim()
            If strCmd <> "" Then
                ' GetFullPath resolves a relative path against the current directory. If the
                ' result names an existing file, only the part before the last slash is kept, so
                ' "C:\Fonts\a.fon" gives "C:\Fonts".
                strCmd = Path.GetFullPath(strCmd)
                If My.Computer.FileSystem.FileExists(strCmd) Then
                    ' strCmd = filespec.ext
                    Dim intSlashLoc As Integer
                    intSlashLoc = strCmd.LastIndexOfAny(New Char() {"\"c, "/"c})
                    If intSlashLoc > -1 Then
                        ' strCmd = only path
                        strCmd = strCmd.Substring(0, intSlashLoc)
                    End If
                End If
            End If
            If strCmd = "" Then
                ' display error message
                mblnDirPassed = False
                ' With a switch such as "/d" given alone, no folder is expected, so no message is
                ' shown.
                If Not blnSwitchGiven Then
                    MsgBox("There is no folder specified on the Font Renamer command line.", MsgBoxStyle.Critical, Application.ProductName & " Command Line Error")
                End If
            ElseIf Not My.Computer.FileSystem.DirectoryExists(strCmd) Then
                ' folder does not exist
                mblnDirPassed = False
                mstrBatchCmd = ""
                MsgBox("The folder """ & strDir & """ specified on the Font Renamer command line is invalid.", MsgBoxStyle.Critical, Application.ProductName & " Command Line Error")
            Else
                ' pass folder
                GetPatternBooleans()
                ' mblnDirPassed is still True from the start of parsing. GetPatternBooleans runs
                ' before the tree is refreshed.
                RefreshFolderTree(strCmd)
            End If
        Catch
            ' Err.Number 52, the bad name or number case, gets the folder-specific messages; any
            ' other error gets the general message.
            If Err.Number = 52 Then
                ' bad name or number
                If strCmd = "" Then
                    MsgBox("There is no folder specified on the Font Renamer command line.", MsgBoxStyle.Critical, Application.ProductName & " Command Line Error")
                Else
                    MsgBox("The folder """ & strDir & """ specified on the Font Renamer command line is invalid.", MsgBoxStyle.Critical, Application.ProductName & " Command Line Error")
                End If
            Else
                ' some other error
                MsgBox("The arguments specified on the Font Renamer command line are invalid.", MsgBoxStyle.Critical, Application.ProductName & " Command Line Error")
            End If
            ' Any exception while parsing clears mblnDirPassed and mstrBatchCmd, so no folder counts
            ' as passed and no batch runs.
            mblnDirPassed = False
            mstrBatchCmd = ""
        End Try

    End Sub

#End Region

End Class

' Works out what kind of file strPath is from its leading bytes, falling back to its extension,
' and extracts the internal name the file should be renamed to. When info is True it also builds a
' readable name-information report. A chain of signature tests sets intTypeface and jumps to
' CheckExtension, where a Select runs the matching parser; files that match no test fall through
' to CheckFileSize, which reports them as invalid. Results go to the form fields mstrNewBase,
' mstrNewExt, mstrFontInfo and intNameStatus. When the status is not VALID_NAME, mstrNewBase holds
' message text instead of a name. The file stays open from the first read until the Finally block,
' which runs on every early Exit Sub as well.
Option Explicit On

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region "GetNameInfo"

    '************************************************************************
    '*  FUNCTION:   GetNameInfo
    '*  PURPOSE:    Retrieves internal font names from font files
    '************************************************************************

    Private Sub GetNameInfo(ByVal strPath As String, ByVal info As Boolean)
        ' strPath = full path of file to be renamed.
        ' info = if True, collect font information from each file.

        Dim intFnum As Integer
        ' Rank of the current name record. A lower number is a better source for the new file
        ' name, and every platform branch below assigns it before it is compared.
        Dim uPriority As Short
        Dim lngOTFNameTableLen, lngOTFNameTable As Integer
        Dim uAlign As Short
        Dim arrExtentTableEntry As ExtentTableEntry
        Dim arrKerningPairsEntry As KerningPairsEntry
        Dim blnIsFileOpen, blnMacSpecific As Boolean
        Dim strDateInfo, strUni, strFileInfo, strFontInfo As String
        Dim i, ii, intNewBasePriority As Integer
        Dim lngFileSize As Long
        Dim intStart, intEnd As Integer
        Dim strMsg, strAction As String
        Dim strTemp, strTypeface, strExtension, strNewBaseSource, strNewBase As String
        Dim intTempLenGet, intTempLen, intTempEnd As Integer
        Dim lngTTCDirLoc As Integer
        Dim strTempName As String = ""
        Dim strNameLabel, strTempName2 As String
        Dim intTypeface As Integer
        Dim strTestName, strTestPath, strHexSig As String
        Dim uPID, uPSID, uLID, uNID As Integer
        Dim lngTempLen, lngTempLoc As Integer
        Dim uNameCount, uStoragePointer As Integer
        Dim lngOTFHeadTable As Integer
        Dim intNumberOfTables As Integer
        Dim dtmFontDate As DateTime
        Dim lngFileTime As Long
        Dim strTempID As String
        Dim intNullPos As Integer
        Dim lngNEHeader, lngResOffset As Integer
        Dim strTempField, strTempType As String
        Dim uTempID As Short
        Dim strCopyright, strDeviceType, strPSName, strWinName As String
        Dim strOldExtLower As String

        ' Clear header vals.
        Dim arrOTFOffsetTable As ValueType = New OTFOffsetTable
        ' Each header is kept as a ValueType so FileGet can fill it in place. Its fields are read
        ' back through CType wherever they are needed.
        Dim arrSegmentHeader As ValueType = New SegmentHeader
        Dim arrSegmentHeaderA As ValueType = New SegmentHeaderA
        Dim arrTTCHeader As ValueType = New TTCHeader
        Dim arrDOSHeader As ValueType = New DOSHeader

        ' Exit if no file has been selected.
        If strPath = "" Then Exit Sub

        ' Initialize vars.
        strUni = ""
        strFileInfo = ""
        strNewBase = ""
        strNewBaseSource = ""
        ' Form-level results are cleared first so that an early exit never leaves values from the
        ' previous file. mstrNewExt is only set on the success path, so it stays empty after every
        ' BAD_NAME or ERROR_NAME exit.
        mstrNewBase = ""
        mstrNewExt = ""
        strExtension = ""
        ' Starts above every rank the code assigns, so the first usable full-name record with a
        ' rank of 99 or lower always becomes the candidate.
        intNewBasePriority = 99
        lngTTCDirLoc = 0
        ' Lets the Finally block close the file only when FileOpen actually succeeded, for example
        ' not when the existence check raises first.
        blnIsFileOpen = False
        ' On return, VALID_NAME means mstrNewBase holds a name. BAD_NAME means it holds an
        ' error message, ERROR_NAME means it holds a warning action after an I/O error, and
        ' INVALID_FONT means the font failed the install test.
        intNameStatus = VALID_NAME
        blnMacSpecific = False
        strTypeface = ""
        strDateInfo = ""

        ' This resource clean-up "finally" block is used instead of having
        ' several return statements with copied resource release statements.
        Try
            ' Ensure file exists.
            If Not My.Computer.FileSystem.FileExists(strPath) Then
                ' Raising error 53 sends a missing file down the Catch path that shows a warning
                ' and sets ERROR_NAME, rather than the unexpected-error path.
                Err.Raise(53, , "File cannot be found")
            End If

            intFnum = FreeFile()
            ' In Binary mode, FileGet positions are 1-based byte numbers, which is why every file
            ' offset below has 1 added. LockWrite lets other processes read the file but not write
            ' it while it is being parsed.
            FileOpen(intFnum, strPath, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            blnIsFileOpen = True

            ' Collect file information and read file.
            lngFileSize = LOF(intFnum)
            ' The offset table is read only if the file is at least as long as the table.
            ' Otherwise sfntVersion keeps its default of 0, which later selects the "bad length"
            ' message over the "signature not recognized" one.
            If lngFileSize >= Len(arrOTFOffsetTable) Then
                FileGet(intFnum, arrOTFOffsetTable, 1)

                '****************************************
                '* Check for sfnt file signature fields
                '* (values read in little-endian order).
                '****************************************
                If CType(arrOTFOffsetTable, OTFOffsetTable).sfntVersion = &H100 Then
                    ' TrueType.
                    strExtension = ".ttf"
                    ' The tag is stored big-endian, so 0x00010000 read little-endian gives the
                    ' &H100 tested above. The other tags are compared in the same byte-reversed
                    ' form shown in strTypeface. intTypeface 0 routes all sfnt variants to the
                    ' same parser.
                    intTypeface = 0
                    strTypeface = "0x00010000 [= TrueType Version 1.0]"
                    GoTo CheckExtension
                ElseIf CType(arrOTFOffsetTable, OTFOffsetTable).sfntVersion = &H4F54544F Then
                    ' OpenType.
                    strExtension = ".otf"
                    intTypeface = 0
                    strTypeface = "0x4F54544F (""OTTO"") [= OpenType]"
                    GoTo CheckExtension
                ElseIf CType(arrOTFOffsetTable, OTFOffsetTable).sfntVersion = &H65757274 Then
                    ' Mac-specific TrueType.
                    strExtension = ".ttf"
                    intTypeface = 0
                    blnMacSpecific = True
                    ' The Mac-specific flag only changes the wording of the report when the
                    ' install test fails.
                    strTypeface = "0x74727565 (""true"") [= Mac-specific TrueType]"
                    GoTo CheckExtension
                ElseIf CType(arrOTFOffsetTable, OTFOffsetTable).sfntVersion = &H31707974 Then
                    ' Mac-specific TrueType.
                    strExtension = ".ttf"
                    intTypeface = 0
                    blnMacSpecific = True
                    strTypeface = "0x74797031 (""typ1"") [= Mac-specific TrueType]"
                    GoTo CheckExtension
                End If
            End If

            '****************************************
            '* Check for Windows-style Type 1 font
            '* indicator field.
            '****************************************
            If lngFileSize > Len(arrSegmentHeader) Then
                ' Every signature test rereads from byte 1 into its own structure, so the order of
                ' the tests decides which format wins when more than one would match.
                FileGet(intFnum, arrSegmentHeader, 1)

                ' Look for PostScript Segment ID bytes (&H80 = first byte, &H1 = second byte).
                If CType(arrSegmentHeader, SegmentHeader).PSID1 = 128 Then
                    If CType(arrSegmentHeader, SegmentHeader).PSID2 = 1 Then
                        strExtension = ".pfb"
                        intTypeface = 1
                        GoTo CheckExtension
                    End If
                End If
            End If

            '****************************************
            '* Check for Mac-style Type 1 font
            '* indicator field.
            '****************************************
            If lngFileSize >= Len(arrSegmentHeaderA) Then
                ' A file named .pfb that gets here has already failed the segment-header test, so
                ' it is reported as invalid rather than being probed as a text font.
                strTempName = strPath.Substring(strPath.Length - 3, 3).ToLower(System.Globalization.CultureInfo.InvariantCulture)
                If strTempName = "pfb" Then GoTo CheckFileSize

                FileGet(intFnum, arrSegmentHeaderA, 1)

                ' Look for "%!" followed by "PS-AdobeFont" at beginning of file.
                If CType(arrSegmentHeaderA, SegmentHeaderA).PSID1 = 37 Then
                    If CType(arrSegmentHeaderA, SegmentHeaderA).PSID2 = 33 Then
                        strTestName = New String(" "c, 12)
                        ' Reads the 12 characters just past the two ID fields, that is, right
                        ' after "%!", and compares them with the text marker.
                        FileGet(intFnum, strTestName, Len(CType(arrSegmentHeaderA, SegmentHeaderA).PSID1) + Len(CType(arrSegmentHeaderA, SegmentHeaderA).PSID2) + 1, False)

                        If strTestName = "PS-AdobeFont" Then
                            strExtension = ".pfa"
                            intTypeface = 3
                            GoTo CheckExtension
                        End If
                    End If
                End If
            End If

            ' Look for a TrueType Collection header.
            If lngFileSize > Len(arrTTCHeader) Then
                ' Collections are tested after the sfnt and Type 1 checks, but before the
                ' executable header.
                FileGet(intFnum, arrTTCHeader, 1)

                ' tag = 'ttcf'
                If CType(arrTTCHeader, TTCHeader).tag = &H66637474 Then
                    strExtension = ".ttc"

                    ' Collect the offset of the first font's table directory.
                    lngTTCDirLoc = intConvertMacU32(CType(arrTTCHeader, TTCHeader).offTable)

                    ' Read the sfnt header of the first font.
                    FileGet(intFnum, arrOTFOffsetTable, lngTTCDirLoc + 1)

                    ' Rereading the offset table at the first font's directory lets the sfnt
                    ' parser serve both cases: it adds lngTTCDirLoc to every directory read, and
                    ' that value is 0 for a single font. Only the first font of a collection
                    ' supplies names.
                    intTypeface = 0
                    strTypeface = "0x74746366 (""ttcf"") [= TrueType Collection Version " & intConvertMacU32(CType(arrTTCHeader, TTCHeader).version) & "]"
                    GoTo CheckExtension
                End If
            End If

            ' Look for a DOS file header.
            If lngFileSize > Len(arrDOSHeader) Then
                ' A match only shows a DOS-style executable. Case 4 later decides between an NE
                ' and a PE layout from the header that this one points to.
                FileGet(intFnum, arrDOSHeader, 1)

                ' Look for the "MZ".
                If CType(arrDOSHeader, DOSHeader).ID1 = 77 Then
                    If CType(arrDOSHeader, DOSHeader).ID2 = 90 Then
                        strExtension = ".fon"
                        intTypeface = 4
                        GoTo CheckExtension
                    End If
                End If
            End If

            '****************************************
            '* Check for PS header comment in
            '* .eps/.ai/.epsf/.epsi file
            '****************************************
            strTempName = Space(3001)
            For i = 0 To 100
                ' Read the next 3000 characters of the file.
                FileGet(intFnum, strTempName, i * 3000 + 1, False)
                ' IndexOf is 0-based while FileGet positions are 1-based, so the header starts at
                ' window start plus intTempLenGet plus 1.
                intTempLenGet = strTempName.IndexOf("%!")
                If intTempLenGet >= 0 Then
                    ' Collect the header.
                    FileGet(intFnum, strTempName, i * 3000 + intTempLenGet + 1, False)
                    ' After the reread the buffer starts with "%!", so characters 2 to 10 must be
                    ' "ps-adobe-". The first "%!" without it ends the whole scan, and later
                    ' windows are not searched.
                    If strTempName.Substring(2, 9).ToLower(System.Globalization.CultureInfo.InvariantCulture) <> "ps-adobe-" Then
                        Exit For
                    End If

                    strTestPath = strPath.ToLower(System.Globalization.CultureInfo.InvariantCulture)
                    If strTestPath.EndsWith(".ai") Then
                        strExtension = ".ai"
                    ElseIf strTestPath.EndsWith(".eps") Then
                        strExtension = ".eps"
                    ElseIf strTestPath.EndsWith(".epsf") Then
                        strExtension = ".epsf"
                    ElseIf strTestPath.EndsWith(".epsi") Then
                        strExtension = ".epsi"
                    Else
                        ' Only these four extensions count as PostScript graphics. Any other name
                        ' goes to CheckFileSize and gets the invalid-signature message.
                        GoTo CheckFileSize
                    End If

                    intTypeface = 5
                    GoTo CheckExtension
                End If
                ' If end of file reached, exit.
                If (i + 1) * 3000 + 1 > CInt(lngFileSize) Then
                    Exit For
                End If
            Next i

            '****************************************
            '* Check for certain extensions
            '* to catch afm/inf/pfm files
            '* and unsupported file types.
            '****************************************
            If lngFileSize > 0 Then
                ' Only the last three characters are compared, so the match does not depend on a
                ' dot being present. Files over zero bytes that match none of these names fall
                ' through to CheckFileSize.
                strTempName = strPath.Substring(strPath.Length - 3, 3).ToLower(System.Globalization.CultureInfo.InvariantCulture)
                Select Case strTempName
                    Case "afm", "inf"
                        strExtension = "." & strTempName
                        intTypeface = 6
                        GoTo CheckExtension

                    Case "pfm"
                        strExtension = ".pfm"
                        intTypeface = 2
                        GoTo CheckExtension

                    Case "doc", "pdf", "wri", "rtf", "bmp", "gif", "jpg", "png", "txt", "htm"
                        strExtension = "." & strTempName
                        ' Common document and image types get a clear message instead of the
                        ' generic invalid-signature text.
                        mstrNewBase = "Renaming not supported for this file type."
                        intNameStatus = BAD_NAME
                        Exit Sub
                End Select
            End If

CheckFileSize:
            '****************************************
            '* Check for zero length file (0 bytes).
            '****************************************
            If lngFileSize = 0 Then
                ' An empty file can pass none of the size-guarded reads above, so it always ends
                ' up here.
                mstrNewBase = "Zero length file." & vbCrLf & "Suggested action: Delete empty file."
                intNameStatus = BAD_NAME
                Exit Sub
            End If

            '****************************************
            '* Check for Mac resource fork file.
            '****************************************
            If (mstrOldBase.Length >= 2 AndAlso mstrOldBase.StartsWith("._")) OrElse _
                (mstrOldBase.Length >= 7 AndAlso mstrOldBase.StartsWith("(BAD)._")) Then
                ' Checked against the file's old base name, and only after the content checks have
                ' failed. A file with this name prefix but a valid font signature is still parsed
                ' normally.
                mstrNewBase = "Unsupported file type: Mac resource fork file." & vbCrLf
                intNameStatus = BAD_NAME
                Exit Sub
            End If

            '****************************************
            '* Report bad file signature.
            '****************************************
            If CType(arrOTFOffsetTable, OTFOffsetTable).sfntVersion <> 0 Then
                ' A nonzero sfntVersion means the offset table was read but held an unknown tag,
                ' so its value is shown in hex. Zero usually means the file was shorter than the
                ' table and the read never happened.
                strHexSig = "0x" & iHex(intConvertMacU32(CType(arrOTFOffsetTable, OTFOffsetTable).sfntVersion))
                mstrNewBase = "Invalid file: File signature not recognized (" & strHexSig & ")." & _
                    vbCrLf & "Suggested action: Check whether file is actually a font file."
            Else
                mstrNewBase = "Invalid file: Bad length or file signature. " & _
                    "File length is " & lngFileSize.ToString("###,###,##0") & " byte(s)." & _
                    vbCrLf & "Suggested action: Check whether file is actually a font file."
            End If
            intNameStatus = BAD_NAME
            Exit Sub

            '****************************************
            '* Extract internal font names.
            '****************************************
CheckExtension:
            ' Each case must either leave a non-empty strNewBase and strNewBaseSource or exit with
            ' BAD_NAME. The shared name checks after End Select rely on this.
            Select Case intTypeface
                Case 0
                    ' TrueType / OpenType / TrueType Collection.
                    Dim arrOTFTableDirEntry As ValueType = New OTFTableDirEntry
                    Dim arrOTFNameTableHeader As ValueType = New OTFNameTableHeader
                    Dim arrOTFNameRecordsEntry As ValueType = New OTFNameRecordsEntry
                    Dim arrOTFFontHeader As ValueType = New OTFFontHeader

                    ' This text is only built in hex-dump info mode; it is appended at the end of
                    ' the report.
                    If info And mblnHexDump Then
                        strFileInfo = "File signature (sfnt version)" & vbTab & strTypeface & vbCrLf
                    End If

                    '****************************************
                    '* Get number of directory table entries
                    '* and check for numTables = 0 and
                    '* file too small.
                    '****************************************
                    intNumberOfTables = intConvertMacU16(CType(arrOTFOffsetTable, OTFOffsetTable).numTables)
                    ' Rejects a zero table count, and also any count whose directory alone would
                    ' be larger than the file, before the directory loop uses it.
                    If intNumberOfTables = 0 OrElse intNumberOfTables * Len(arrOTFTableDirEntry) > lngFileSize Then
                        mstrNewBase = "Invalid file: Bad number of table directory entries " & _
                            "(" & intNumberOfTables.ToString("###,##0") & ")." & _
                            vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    '****************************************
                    '* Search offset table directory for
                    '* 'head' and 'name' tags.
                    '****************************************
                    For i = 1 To intNumberOfTables
                        ' Read directory table entry.
                        FileGet(intFnum, arrOTFTableDirEntry, lngTTCDirLoc + 1 _
                            + Len(arrOTFOffsetTable) _
                            + (i - 1) * Len(arrOTFTableDirEntry))

                        ' The directory is scanned in order, and the loop ends at the 'name'
                        ' entry. A 'head' entry listed after 'name' is never reached, and its
                        ' dates are then missing from the dump.
                        If CType(arrOTFTableDirEntry, OTFTableDirEntry).tag = "name" Then
                            ' Collect offset and length of name table.
                            lngOTFNameTable = intConvertMacU32(CType(arrOTFTableDirEntry, OTFTableDirEntry).offset)
                            If lngOTFNameTable <> 0 Then
                                lngOTFNameTableLen = intConvertMacU32(CType(arrOTFTableDirEntry, OTFTableDirEntry).length)
                                ' A name table claimed to be as long as the whole file is treated
                                ' as having zero length. This leads to the zero-length rejection
                                ' below.
                                If lngOTFNameTableLen >= lngFileSize Then
                                    lngOTFNameTableLen = 0
                                End If
                            Else
                                lngOTFNameTableLen = 0
                            End If
                            Exit For
                        End If

                        If CType(arrOTFTableDirEntry, OTFTableDirEntry).tag = "head" Then
                            If info AndAlso mblnHexDump Then
                                ' Collect file dates.
                                lngOTFHeadTable = intConvertMacU32(CType(arrOTFTableDirEntry, OTFTableDirEntry).offset)
                                If lngOTFHeadTable <> 0 Then
                                    ' Dates are decoded only for the hex dump. Renaming never
                                    ' reads the 'head' table.
                                    FileGet(intFnum, arrOTFFontHeader, 1 + lngOTFHeadTable)

                                    ' Mac dates count seconds from 1/1/1904; convert to a Windows file time.
                                    lngFileTime = (lngConvertMacU64(CType(arrOTFFontHeader, OTFFontHeader).created) - 2082844800L) * 10000000L _
                                           + 116444736000000000L
                                    ' Subtracting 2082844800 seconds and scaling to 100-ns ticks
                                    ' puts the 1904-based count onto the file-time scale. A
                                    ' created value of exactly 2082844800 gives
                                    ' 116444736000000000. Results outside the accepted range are
                                    ' shown as raw hex instead of being passed to FromFileTime.
                                    If lngFileTime > 0 AndAlso lngFileTime < 216172782113783808L Then
                                        dtmFontDate = DateTime.FromFileTime(lngFileTime)
                                        strDateInfo = strDateInfo & "Font created" & vbTab & dtmFontDate.Date & ", " & dtmFontDate.ToShortTimeString() & vbCrLf
                                    Else
                                        strDateInfo = strDateInfo & "Font created date invalid" & vbTab & "0x" & Hex(lngConvertMacU64(CType(arrOTFFontHeader, OTFFontHeader).created)) & vbCrLf
                                    End If

                                    ' File modified date
                                    lngFileTime = (lngConvertMacU64(CType(arrOTFFontHeader, OTFFontHeader).modified) - 2082844800L) * 10000000L _
                                           + 116444736000000000L
                                    If lngFileTime > 0 AndAlso lngFileTime < 216172782113783808L Then
                                        dtmFontDate = DateTime.FromFileTime(lngFileTime)
                                        strDateInfo = strDateInfo & "Font modified" & vbTab & dtmFontDate.Date & ", " & dtmFontDate.ToShortTimeString() & vbCrLf
                                    Else
                                        strDateInfo = strDateInfo & "Font modified date invalid" & vbTab & "0x" & Hex(lngConvertMacU64(CType(arrOTFFontHeader, OTFFontHeader).modified)) & vbCrLf
                                    End If
                                End If
                            End If
                        End If
                    Next i

                    '****************************************
                    '* Check for missing or invalid
                    '* 'name' tag in file.
                    '****************************************
                    If lngOTFNameTableLen = 0 Then
                        ' Covers a missing 'name' entry, a zero offset and an oversized length,
                        ' since all three leave the length at 0.
                        mstrNewBase = "Invalid file: Zero name table length." & _
                            vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    ' The name table header must end inside the file before it is read.
                    If lngOTFNameTable = 0 OrElse Len(arrOTFNameTableHeader) + lngOTFNameTable > lngFileSize Then
                        mstrNewBase = "Invalid file: Bad name table offset (" & lngOTFNameTable.ToString("##,###,##0") & ")." & _
                            vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    '****************************************
                    '* Load name table.
                    '****************************************
                    FileGet(intFnum, arrOTFNameTableHeader, 1 + lngOTFNameTable)

                    ' count bounds the record loop. The storage offset is relative to the start of
                    ' the name table and is added to every string offset.
                    uNameCount = intConvertMacU16(CType(arrOTFNameTableHeader, OTFNameTableHeader).count)
                    uStoragePointer = intConvertMacU16(CType(arrOTFNameTableHeader, OTFNameTableHeader).offset)

                    ' Don't attempt to read more than 2,500 names.
                    If uNameCount = 0 OrElse uNameCount > 2500 OrElse _
                        lngOTFNameTable + uNameCount * Len(arrOTFNameRecordsEntry) > lngFileSize Then
                        ' For example, a count of 3,000 is rejected here even if the file is large
                        ' enough, and so is a count of 0.
                        mstrNewBase = "Invalid file: Bad number of name records " & _
                            "(" & uNameCount.ToString("###,##0") & ")." & _
                            vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    If info And mblnHexDump Then
                        ' The summary is written before the record loop so that the per-record hex
                        ' lines appended during the loop follow it.
                        strFileInfo = strFileInfo & _
                        "Length of file" & vbTab & "0x" & iHex(CInt(lngFileSize)) & " (" & lngFileSize.ToString("###,###,###") & ")" & vbCrLf & _
                        "Number of tables" & vbTab & "0x" & sHex(CShort(intNumberOfTables)) & " (" & intNumberOfTables.ToString("###") & ")" & vbCrLf & _
                        "Offset to name table" & vbTab & "0x" & iHex(lngOTFNameTable) & " (" & lngOTFNameTable.ToString("###,###,###") & ")" & vbCrLf & _
                        "Length of name table" & vbTab & "0x" & iHex(lngOTFNameTableLen) & " (" & lngOTFNameTableLen.ToString("###,###,###") & ")" & vbCrLf & _
                        "Number of name records" & vbTab & "0x" & sHex(CShort(uNameCount)) & " (" & uNameCount.ToString("###") & ")" & vbCrLf & _
                        "Additional offset to string storage" & vbTab & "0x" & iHex(uStoragePointer) & " (" & uStoragePointer.ToString("###,###,###") & ")" & vbCrLf & _
                        strDateInfo & _
                        vbCrLf & "Raw name table strings (hex bytes):" & vbCrLf
                    End If

                    ' Read name table records.
                    For i = 1 To uNameCount
                        ' The label is rebuilt for each record from platform, encoding, language
                        ' and name ID. It is shown only in info mode, but its text before any
                        ' colon also becomes the source of the chosen name.
                        strNameLabel = ""

                        ' Read name record.
                        FileGet(intFnum, arrOTFNameRecordsEntry, 1 + lngOTFNameTable _
                                + Len(arrOTFNameTableHeader) _
                                + (i - 1) * Len(arrOTFNameRecordsEntry))

                        ' Get values.
                        uPID = intConvertMacU16(CType(arrOTFNameRecordsEntry, OTFNameRecordsEntry).platformID)
                        uPSID = intConvertMacU16(CType(arrOTFNameRecordsEntry, OTFNameRecordsEntry).encodingID)
                        uLID = intConvertMacU16(CType(arrOTFNameRecordsEntry, OTFNameRecordsEntry).languageID)
                        uNID = intConvertMacU16(CType(arrOTFNameRecordsEntry, OTFNameRecordsEntry).nameID)
                        lngTempLen = intConvertMacU16(CType(arrOTFNameRecordsEntry, OTFNameRecordsEntry).length)
                        lngTempLoc = intConvertMacU16(CType(arrOTFNameRecordsEntry, OTFNameRecordsEntry).offset)

                        ' Go to next record if no string found.
                        If lngTempLen = 0 Then Continue For

                        ' Go to next record if not the full font name and no info collection.
                        If uNID <> 4 AndAlso Not info Then Continue For

                        '****************************************
                        '* Rank each record by platform and language.
                        '****************************************
                        If uPID = 1 Then
                            ' Macintosh platform.
                            If info Then
                                If uPSID = 0 Then
                                    strNameLabel &= "Mac Roman "
                                Else
                                    strNameLabel &= "Mac Non-Rom "
                                End If
                            End If

                            ' Mac records take their rank and language label from mlid, indexed
                            ' directly by language ID. A non-Roman encoding is ranked one step
                            ' worse. For example, a table priority of 3 becomes 4 when encodingID
                            ' is not 0.
                            If uLID >= 0 AndAlso uLID <= UB_MLID Then
                                uPriority = mlid(uLID).priority

                                ' Adjust priority by one notch
                                ' if Mac-style non-Roman script.
                                If uPSID > 0 Then uPriority += 1

                                If info Then strNameLabel &= mlid(uLID).language
                            Else
                                ' Mac language IDs outside mlid get the worst rank of 14.
                                uPriority = 14
                                If info Then strNameLabel &= "Oth Lang "
                            End If
                        ElseIf uPID = 3 Then
                            ' Microsoft platform.
                            If info Then
                                ' In info mode, records with unlisted Windows encodings are
                                ' skipped. When info is False, this Select is not run, so every
                                ' encoding stays a candidate for the name.
                                Select Case uPSID
                                    Case 0
                                        strNameLabel &= "MS Symbol "
                                    Case 1
                                        strNameLabel &= "MS Unicode "
                                    Case 2
                                        strNameLabel &= "MS Sh-JIS "
                                    Case 3
                                        strNameLabel &= "MS PRC "
                                    Case 4
                                        strNameLabel &= "MS Big5 "
                                    Case 5
                                        strNameLabel &= "MS Wansung "
                                    Case 6
                                        strNameLabel &= "MS Johab "
                                    Case 10
                                        strNameLabel &= "MS Uni Full "
                                    Case 7, 8, 9
                                        Continue For
                                    Case Else
                                        Continue For
                                End Select
                            End If

                            ' Windows language IDs are looked up by linear search in wlid. The
                            ' first entry that matches supplies both the rank and the label.
                            For ii = 0 To UB_WLID
                                If uLID = wlid(ii).languageID Then
                                    uPriority = wlid(ii).priority
                                    If info Then strNameLabel &= wlid(ii).language
                                    Exit For
                                End If
                            Next ii

                            ' A search that found no match leaves ii one past UB_WLID; such
                            ' records are ranked 13.
                            If ii > UB_WLID Then
                                uPriority = 13
                                If info Then strNameLabel &= "Unknown "
                            End If
                        ElseIf uPID = 2 Then
                            ' ISO platform.
                            uPriority = 2
                            If info Then
                                If uPSID = 0 Then
                                    strNameLabel &= "ISO 7-bit English "
                                ElseIf uPSID = 1 Then
                                    strNameLabel &= "ISO 10646 English "
                                ElseIf uPSID = 2 Then
                                    strNameLabel &= "ISO 8859-1 English "
                                Else
                                    Continue For
                                End If
                            End If
                        ElseIf uPID = 0 Then
                            ' Unicode platform.
                            uPriority = 14
                            If info Then
                                If uPSID = 0 Then
                                    strNameLabel &= "Unicode 1.0 "
                                ElseIf uPSID = 1 Then
                                    strNameLabel &= "Unicode 1.1 "
                                ElseIf uPSID = 2 Then
                                    strNameLabel &= "ISO 10646 "
                                ElseIf uPSID = 3 Then
                                    strNameLabel &= "Unicode 2.0 "
                                ElseIf uPSID = 4 Then
                                    strNameLabel &= "Unicode 2.0 Full "
                                Else
                                    Continue For
                                End If
                            End If
                        ElseIf uPID = 4 Then
                            ' Platform 4 records are always kept and ranked 14, the same rank as
                            ' Unicode-platform records.
                            uPriority = 14
                            If info Then
                                strNameLabel &= "OTF Win NT Compat "
                            End If
                        Else
                            ' Any other platform ID is skipped in both modes.
                            Continue For
                        End If

                        ' Add nameID label for information collection.
                        If info Then
                            ' Name IDs covered by strNameID get its label. IDs above 255 are
                            ' reported as font-specific, and the remaining IDs as unknown.
                            If uNID >= 0 AndAlso uNID <= UB_NAMEID Then
                                strNameLabel = strNameLabel & strNameID(uNID) & vbTab
                            ElseIf uNID > 255 Then
                                strNameLabel &= "font-specific field:" & vbTab
                            Else
                                strNameLabel &= "unknown field:" & vbTab
                            End If

                            ' Optionally hex dump current name table entry.
                            If mblnHexDump Then
                                strFileInfo = strFileInfo & "PID=" & uPID & ", PSID=" & uPSID & _
                                    ", LID=" & uLID & ", Name=" & uNID & vbTab
                            End If
                        End If

                        ' Read string.
                        strTempName = Space(lngTempLen)
                        ' Only the start of the string is checked against the file size; records
                        ' that start past the end are skipped without output.
                        If 1 + lngOTFNameTable + uStoragePointer + lngTempLoc <= lngFileSize Then
                            FileGet(intFnum, strTempName, 1 + lngOTFNameTable + uStoragePointer + lngTempLoc, False)

                            '****************************************
                            '* Decode strings.
                            '****************************************
                            If uPID = 0 Then
                                ' Unicode strings.
                                strTempName2 = strTempName.Substring(0, lngTempLen)
                                ' Unicode-platform strings are decoded as two-byte text only when
                                ' a null byte shows up among the raw bytes. Otherwise the bytes
                                ' are kept as they are.
                                If strTempName2.IndexOf(vbNullChar) >= 0 Then strTempName2 = StringFromUnicode(strTempName.Substring(0, lngTempLen))
                            ElseIf uPID = 1 Then
                                ' Mac strings.
                                If uPSID = 1 Then
                                    ' Mac CJK encodings are converted through UnicodeFromCP with
                                    ' their Mac code pages. Other Mac encodings are kept byte for
                                    ' byte.
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), JAPANESE_MAC, True)
                                ElseIf uPSID = 2 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), TRADITIONAL_CHINESE_MAC, True)
                                ElseIf uPSID = 3 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), KOREAN_MAC, True)
                                ElseIf uPSID = 25 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), SIMPLIFIED_CHINESE_MAC, True)
                                Else
                                    strTempName2 = strTempName.Substring(0, lngTempLen)
                                End If
                            ElseIf uPID = 3 Then
                                ' Microsoft strings.
                                If uPSID = 2 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), SHIFT_JIS, False)
                                ElseIf uPSID = 3 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), SIMPLIFIED_CHINESE, False)
                                ElseIf uPSID = 4 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), TRADITIONAL_CHINESE, False)
                                ElseIf uPSID = 5 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), KOREAN_WANSUNG, False)
                                ElseIf uPSID = 6 Then
                                    strTempName2 = UnicodeFromCP(strTempName.Substring(0, lngTempLen), KOREAN_JOHAB, False)
                                Else
                                    ' Windows encodings other than the CJK ones listed above are
                                    ' decoded through StringFromUnicode.
                                    strTempName2 = StringFromUnicode(strTempName.Substring(0, lngTempLen))
                                End If
                            Else
                                ' ISO and other strings.
                                strTempName2 = strTempName.Substring(0, lngTempLen)
                            End If

                            ' Optionally hex dump current name table entry.
                            If info AndAlso mblnHexDump Then
                                strTempID = ""
                                ' Dumps at most the first 64 bytes of each string as two-digit
                                ' hex, padding single digits with a zero, for example "4E 61 6D
                                ' 65".
                                For ii = 0 To Math.Min(lngTempLen - 1, 63)
                                    strTemp = Hex(Asc(strTempName.Substring(ii, 1)))
                                    If strTemp.Length = 1 Then strTemp = "0" & strTemp
                                    strTempID = strTempID & strTemp & " "
                                Next ii
                                If ii > 63 Then strTempID &= "..."
                                strFileInfo = strFileInfo & strTempID & vbCrLf
                            End If

                            ' Lower the rank of full names containing U+FFFF.
                            If uNID = 4 Then
                                ' Any U+FFFF in a full name sets its rank to 6, whatever rank it
                                ' had before.
                                For ii = 0 To strTempName2.Length - 1
                                    If AscW(strTempName2.Substring(ii, 1)) = 65535 Then
                                        uPriority = 6
                                    End If
                                Next ii
                            End If

                            '****************************************
                            '* Replace null bytes and normalize
                            '* line breaks.
                            '****************************************
                            If uNID = 4 OrElse info Then
                                ' The order matters: nulls become spaces, double breaks are
                                ' collapsed before single ones so that a blank line becomes one
                                ' break, and finally each break becomes CrLf plus a tab so that
                                ' continuation lines are indented in the report.
                                strFixUp(strTempName2, vbNullChar, " ")
                                strFixUp(strTempName2, vbCrLf & vbCrLf, vbFormFeed)
                                strFixUp(strTempName2, vbCrLf, vbFormFeed)
                                strFixUp(strTempName2, vbFormFeed, vbCrLf & vbTab)
                            End If

                            ' Remove leading white space from other info strings.
                            If uNID <> 4 Then
                                If info Then
                                    ' Only non-full-name strings are trimmed, and only for the
                                    ' report. A full name keeps its leading white space here.
                                    strTempName2 = strTempName2.TrimStart()
                                End If
                            End If

                            '****************************************
                            '* Save presumably-best name for new file.
                            '****************************************
                            If uNID = 4 AndAlso uPriority <= intNewBasePriority Then
                                ' Uses less-than-or-equal, so among records of equal rank the last
                                ' one read wins. The source label is cut before its first colon.
                                strNewBaseSource = strNameLabel
                                ii = strNewBaseSource.IndexOf(":")
                                If ii >= 0 Then strNewBaseSource = strNewBaseSource.Substring(0, ii)
                                strNewBase = strTempName2
                                intNewBasePriority = uPriority
                            End If

                            '****************************************
                            '* Get font info.
                            '****************************************
                            If info AndAlso strTempName2.Length <> 0 Then
                                ' Empty strings are left out of the report.
                                strUni = strUni & strNameLabel & strTempName2 & vbCrLf
                            End If
                        End If
                    Next i

                    '****************************************
                    '* Reject control, bidirectional-format
                    '* and unmappable characters in new name.
                    '****************************************
                    For ii = 0 To strNewBase.Length - 1
                        ' A character is rejected if it is below 32, falls in the 8293 to 8297
                        ' range, or (unless gshrCompatOpt is 2) is above 256 but converts to "?"
                        ' through Asc, meaning the ANSI code page cannot represent it.
                        If AscW(strNewBase.Substring(ii, 1)) < 32 OrElse _
                            (AscW(strNewBase.Substring(ii, 1)) >= 8293 AndAlso AscW(strNewBase.Substring(ii, 1)) <= 8297 OrElse _
                            My.Forms.OptionsForm.gshrCompatOpt <> 2 AndAlso AscW(strNewBase.Substring(ii, 1)) > 256 AndAlso Asc(strNewBase.Substring(ii, 1)) = 63) Then
                            If info Then
                                ' In info mode the report still shows, so the bad name becomes a
                                ' placeholder instead of aborting.
                                strNewBase = "[INVALID]"
                                Exit For
                            End If
                            mstrNewBase = "Missing, corrupt or invalid internal font name. (A PostScript name may be valid.)" & vbCrLf & _
                                "Suggested action: View Font Name Info and/or confirm that file is too corrupt to display by the Windows font viewer."
                            intNameStatus = BAD_NAME
                            Exit Sub
                        End If
                    Next ii

                Case 1
                    ' Windows-style Type 1 (.pfb).
                    ' Copy header into string buffer.
                    If CType(arrSegmentHeader, SegmentHeader).PSLen >= 2 AndAlso CType(arrSegmentHeader, SegmentHeader).PSLen <= lngFileSize - 6 Then
                        ' The length must be at least 2 and fit within the file after the 6-byte
                        ' segment header; for example, 1,000 in a 900-byte file is rejected.
                        strTempName = Space(CType(arrSegmentHeader, SegmentHeader).PSLen - 2)
                    Else
                        mstrNewBase = "Invalid file: Bad text segment length (" & CType(arrSegmentHeader, SegmentHeader).PSLen.ToString("###,###,##0") & ")." & _
                            vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    ' Reading from byte 9 skips the 6-byte segment header and the two leading "%!"
                    ' characters, which is why the buffer is PSLen - 2 long.
                    FileGet(intFnum, strTempName, 9, False)

                    ' Normalize line breaks in the header for display.
                    If info Then
                        intTempLenGet = 0
                        ' This is the last index of the buffer. It is raised by 1 for each
                        ' inserted character, so the end bound keeps pace with the growing string.
                        intTempLen = CType(arrSegmentHeader, SegmentHeader).PSLen - 3
                        strTempName = strTempName.Replace(vbNullChar, " ")

                        Do
                            ' Lone CR and lone LF become CrLf, and LfCr becomes CrLf; each pair is
                            ' stepped over as a unit. For example, "A" CR "B" becomes "A" CrLf
                            ' "B".
                            If strTempName.Substring(intTempLenGet, 1) = vbCr Then
                                If strTempName.Substring(intTempLenGet + 1, 1) <> vbLf Then
                                    strTempName = strTempName.Substring(0, intTempLenGet + 1) & vbLf & strTempName.Substring(intTempLenGet + 1)
                                    intTempLen = intTempLen + 1
                                End If
                                intTempLenGet = intTempLenGet + 2
                            ElseIf strTempName.Substring(intTempLenGet, 1) = vbLf Then
                                If strTempName.Substring(intTempLenGet + 1, 1) = vbCr Then
                                    strTempName = strTempName.Substring(0, intTempLenGet) & vbCrLf & strTempName.Substring(intTempLenGet + 2)
                                Else
                                    strTempName = strTempName.Substring(0, intTempLenGet) & vbCr & strTempName.Substring(intTempLenGet)
                                    intTempLen = intTempLen + 1
                                End If
                                intTempLenGet = intTempLenGet + 2
                            Else
                                intTempLenGet = intTempLenGet + 1
                            End If
                            If intTempLenGet >= intTempLen Then
                                ' Remove any trailing Lf or Cr character.
                                If strTempName.Substring(strTempName.Length - 1, 1) = vbLf Then
                                    strTempName = strTempName.Substring(0, strTempName.Length - 1)
                                End If
                                If strTempName.Substring(strTempName.Length - 1, 1) = vbCr Then
                                    strTempName = strTempName.Substring(0, strTempName.Length - 1)
                                End If
                                Exit Do
                            End If
                        Loop
                    End If

                    ' Extract font name information.
                    If My.Forms.OptionsForm.gblnFontNameOpt Then
                        ' Search for /FontName.
                        intEnd = -1
                        ' The 11 added is the length of "/FontName /", so a missing match gives 10
                        ' and the test below fails. For example, "/FontName /Foo-Bold def" gives
                        ' "Foo-Bold".
                        intStart = strTempName.IndexOf("/FontName /") + 11
                        If intStart > 10 Then intEnd = strTempName.IndexOf(" def", intStart)
                        If intEnd > -1 Then
                            strNewBase = strTempName.Substring(intStart, intEnd - intStart)
                            strNewBaseSource = "/FontName"
                        End If
                    Else
                        ' Search for /FullName, allowing nested parentheses.
                        intTempLenGet = strTempName.IndexOf("FullName")
                        ' The opening parenthesis must follow "FullName", which is 8 characters
                        ' long.
                        If intTempLenGet >= 0 Then
                            intTempLenGet = strTempName.IndexOf("(", intTempLenGet + 8)
                        End If

                        If intTempLenGet >= 0 Then
                            intStart = intTempLenGet
                            intEnd = intTempLenGet
                            Do
                                ' Finds the ")" that closes the first "(" by stepping the two
                                ' searches together. In "(Foo (Bar) Baz)", the first ")" has
                                ' another "(" before it, so the loop continues; the second ")" has
                                ' none after the last "(", which gives "Foo (Bar) Baz".
                                intEnd = strTempName.IndexOf(")", intEnd + 1)
                                If intEnd < 0 Then Exit Do
                                intStart = strTempName.IndexOf("(", intStart + 1)
                                If intStart > intEnd OrElse intStart = -1 Then
                                    strNewBase = strTempName.Substring(intTempLenGet + 1, intEnd - intTempLenGet - 1)
                                    strNewBaseSource = "/FullName"
                                    Exit Do
                                End If
                            Loop
                        End If
                    End If

                    ' Both name options end here if their marker is missing or unterminated.
                    If strNewBase = "" Then
                        mstrNewBase = "Invalid file: Missing internal font name." & _
                            vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    ' The report for a .pfb file is its normalized clear-text header.
                    If info Then strUni = strTempName

                Case 3
                    ' Mac-style Type 1 (.pfa).
                    strTempName = Space(30000)
                    ' Reading from byte 3 skips "%!". The 30,000-character window limits how much
                    ' of the file is searched for the name.
                    FileGet(intFnum, strTempName, 3, False)

                    ' Discard the encrypted portion.
                    intTempLenGet = strTempName.IndexOf("currentfile eexec")
                    If intTempLenGet >= 0 Then
                        ' The 17 added keeps "currentfile eexec" itself, so the report shows where
                        ' the clear text ends.
                        strTempName = strTempName.Substring(0, intTempLenGet + 17)
                    End If

                    ' CR-based breaks are mapped through a temporary form feed, a space after a
                    ' break is dropped, and form feeds then become CrLf, in that order.
                    strFixUp(strTempName, vbCr & vbCrLf, vbFormFeed)
                    strFixUp(strTempName, vbCr, vbFormFeed)
                    strFixUp(strTempName, vbFormFeed & " ", vbFormFeed)
                    strFixUp(strTempName, vbFormFeed, vbCrLf)
                    ' Cleared so that only a /FullName found below can supply the name.
                    strNewBase = ""

                    ' Search for /FullName, allowing nested parentheses.
                    intTempLenGet = strTempName.IndexOf("FullName")
                    If intTempLenGet >= 0 Then
                        intTempLenGet = strTempName.IndexOf("(", intTempLenGet + 8)
                    End If

                    If intTempLenGet >= 0 Then
                        intStart = intTempLenGet
                        intEnd = intTempLenGet
                        Do
                            intEnd = strTempName.IndexOf(")", intEnd + 1)
                            If intEnd < 0 Then Exit Do
                            intStart = strTempName.IndexOf("(", intStart + 1)
                            If intStart > intEnd OrElse intStart = -1 Then
                                strNewBase = strTempName.Substring(intTempLenGet + 1, intEnd - intTempLenGet - 1)
                                strNewBaseSource = "/FullName"
                                Exit Do
                            End If
                        Loop
                    End If

                    ' Unlike the other missing-name messages, this one carries no suggested
                    ' action.
                    If strNewBase = "" Then
                        mstrNewBase = "Invalid file: missing internal font name."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    If info Then strUni = strTempName

                Case 4
                    ' Windows .fon.
                    Dim arrNEHeader As ValueType = New NEHeader
                    Dim arrResTypeInfo As ValueType = New ResTypeInfo
                    Dim arrResNameInfo As ValueType = New ResNameInfo
                    Dim arrFNTHeader As ValueType = New FNTFileHeader

                    '****************************************
                    '* Check for correct header pointer.
                    '****************************************
                    If Not (CType(arrDOSHeader, DOSHeader).offRelocTbl >= 40 AndAlso CType(arrDOSHeader, DOSHeader).offset <> 0) Then
                        ' The relocation table offset must be at least 40, and the pointer to the
                        ' new header must be nonzero, before that pointer is followed.
                        mstrNewBase = "Invalid file: Bad pointer to NE header." & vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    '****************************************
                    '* Read the NE header.
                    '****************************************
                    lngNEHeader = CType(arrDOSHeader, DOSHeader).offset + 1
                    ' The header pointer is 0-based, hence the added 1.
                    FileGet(intFnum, arrNEHeader, lngNEHeader)

                    If CType(arrNEHeader, NEHeader).ID1 = 78 AndAlso CType(arrNEHeader, NEHeader).ID2 = 69 Then
                        '****************************************
                        '* NE file: process resource table.
                        '****************************************
                        lngNEHeader = lngNEHeader + CType(arrNEHeader, NEHeader).offsetResourceTbl
                        ' The first word of the resource table is a shift count. Values of 10 or
                        ' more are rejected before being used as a power of two.
                        FileGet(intFnum, uAlign, lngNEHeader)
                        If uAlign < 10 Then
                            ' For example, a shift of 4 gives 16, so a resource offset of 32 later
                            ' points at byte 512 of the file.
                            uAlign = CShort(2 ^ uAlign)
                        Else
                            mstrNewBase = "Invalid file format: Bad alignment shift (" & uAlign.ToString() & ")." & vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                            intNameStatus = BAD_NAME
                            Exit Sub
                        End If

                        ' Skip to first entry in resource type table.
                        lngNEHeader = lngNEHeader + Len(uAlign)

                        strTempType = ""
                        strTempField = ""

                        ' Read the first entry of the non-resident name table (module description).
                        strTempName2 = New String(ChrW(32), CType(arrNEHeader, NEHeader).lenNonRes)
                        ' The first byte of the non-resident name table is the length of its first
                        ' string.
                        FileGet(intFnum, strTempName2, CType(arrNEHeader, NEHeader).offsetNonResNameTbl + 1, False)
                        ii = Asc(strTempName2.Substring(0, 1))
                        intNullPos = strTempName2.IndexOf(ControlChars.NullChar) - 1

                        ' A null byte before the stated length shortens the string. Subtracting 1
                        ' from its index offsets the length byte at position 0.
                        If intNullPos < ii AndAlso intNullPos > 0 Then
                            ii = intNullPos
                        End If

                        If ii > 0 Then
                            ' Skips the length byte. For example, "FONTRES 100,96,96 : Family
                            ' Name" gives the type "100,96,96" and the field "Family Name".
                            strTempName2 = strTempName2.Substring(1, ii)
                            ii = strTempName2.IndexOf(":")

                            If ii >= 0 Then
                                ' e.g. "FONTRES 100,96,96 : Family Name"
                                strTempType = strTempName2.Substring(0, ii).Trim()
                                strTempType = strTempType.ToLower(System.Globalization.CultureInfo.InvariantCulture).Replace("fontres", " ")
                                strTempType = strTempType.TrimStart()
                                strTempField = strTempName2.Substring(ii + 1).Trim()
                                ii = strTempField.IndexOf(ControlChars.NullChar)
                                If ii >= 0 Then strTempField = strTempField.Substring(0, ii)

                                ' With the family-name option set, the name from this description
                                ' wins; otherwise the first face name found below is used.
                                If My.Forms.OptionsForm.gblnFamilyNameOpt Then
                                    strNewBase = strTempField
                                    strNewBaseSource = "Font family name"
                                End If

                                If info Then strUni = "Resolution:" & vbTab & strTempType & vbCrLf
                                If info Then strUni = strUni & "Family name:" & vbTab & strTempField & vbCrLf
                            End If
                        End If

                        ' Walk the resource type table looking for font resources.
                        Do
                            ' Each type entry is read at the running position, and the position
                            ' then moves past it. The entries for that type follow directly after
                            ' it.
                            FileGet(intFnum, arrResTypeInfo, lngNEHeader)
                            lngNEHeader = lngNEHeader + Len(arrResTypeInfo)

                            ' Stop search when termination entry is detected.
                            If CType(arrResTypeInfo, ResTypeInfo).typeID = 0 Then Exit Do

                            ' Stop search when the type packages no resources.
                            If CType(arrResTypeInfo, ResTypeInfo).resourceCount = 0 Then Exit Do

                            ' Integer type IDs have the high bit set.
                            If (CType(arrResTypeInfo, ResTypeInfo).typeID And -32768) = 0 Then
                                ' IDs without the high bit set are not integer IDs and are given
                                ' 0, so they never match the font type.
                                uTempID = 0
                            Else
                                uTempID = CType(arrResTypeInfo, ResTypeInfo).typeID And 32767
                            End If

                            ' RT_FONT = 8.
                            If uTempID = 8 Then
                                ' The entries are consumed in order, so after this loop the
                                ' position points at the next type entry, just as the skip in the
                                ' other branch does.
                                For i = 1 To CType(arrResTypeInfo, ResTypeInfo).resourceCount
                                    FileGet(intFnum, arrResNameInfo, lngNEHeader)
                                    lngNEHeader = lngNEHeader + Len(arrResNameInfo)

                                    ' Multiply offset by shift size to obtain address.
                                    lngResOffset = CType(arrResNameInfo, ResNameInfo).offset
                                    ' The stored offset is in alignment units. For example, an
                                    ' offset of 32 with an alignment of 16 reads from byte 513.
                                    lngResOffset = lngResOffset * uAlign + 1

                                    ' Read face name of font resource.
                                    FileGet(intFnum, arrFNTHeader, lngResOffset)
                                    strTempName2 = New String(" "c, 260)
                                    ' The face-name offset is relative to the font resource. Up to
                                    ' 260 characters are read and cut at the first null.
                                    FileGet(intFnum, strTempName2, lngResOffset + CType(arrFNTHeader, FNTFileHeader).offsetFaceName, False)
                                    ii = strTempName2.IndexOf(ControlChars.NullChar)
                                    If ii >= 0 Then
                                        strTempName2 = strTempName2.Substring(0, ii)
                                    End If

                                    ' Only the first face name can become the new name, and only
                                    ' when the family-name option is off.
                                    If Not My.Forms.OptionsForm.gblnFamilyNameOpt AndAlso i = 1 Then
                                        strNewBase = strTempName2
                                        strNewBaseSource = "Face name " & i
                                    End If

                                    If info Then
                                        strUni = strUni & "Face name " & i & ":" & vbTab & strTempName2 & vbCrLf
                                        strTempName2 = CType(arrFNTHeader, FNTFileHeader).copyright.Trim()
                                        ii = strTempName2.IndexOf(ControlChars.NullChar)
                                        If ii >= 0 Then strTempName2 = strTempName2.Substring(0, ii)
                                        strUni = strUni & "Copyright " & i & ":" & vbTab & strTempName2 & vbCrLf
                                    End If
                                Next i
                            Else
                                ' Skip the resources of this type.
                                lngNEHeader = lngNEHeader + CType(arrResTypeInfo, ResTypeInfo).resourceCount * Len(arrResNameInfo)
                            End If
                        Loop
                    ElseIf CType(arrNEHeader, NEHeader).ID1 = 80 Then
                        ' PE file: read font names using the Win32 API.
                        GetFontResource(strPath)

                        ' If font resource couldn't be read or no names were found...
                        If frd.resError > 0 OrElse frd.index = 0 Then
                            ' GetFontResource is expected to fill frd. An error code above 0, or
                            ' no face names at all, rejects the file.
                            mstrNewBase = "Unable to extract resource from Portable Executable (PE) file." & vbCrLf & "Error code:" & frd.resError & vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                            intNameStatus = BAD_NAME
                            Exit Sub
                        End If

                        strTempType = ""
                        strTempField = frd.familyName
                        If My.Forms.OptionsForm.gblnFamilyNameOpt Then
                            strNewBase = strTempField
                            strNewBaseSource = "Font family name"
                        Else
                            ' As in the NE branch, the family name is used when that option is
                            ' set; otherwise the first face name is used.
                            strNewBase = frd.faceName(0)
                            strNewBaseSource = "Face name 1"
                        End If

                        If info Then
                            strUni = strUni & "Family name:" & vbTab & strTempField & vbCrLf

                            ' frd.index is the number of face names read, so the loop stops at the
                            ' last filled entry.
                            For i = 0 To frd.index - 1
                                strUni = strUni & "Face name " & (i + 1) & ":" & vbTab & frd.faceName(i) & vbCrLf
                                strUni = strUni & "Copyright " & (i + 1) & ":" & vbTab & frd.copyright(i) & vbCrLf
                            Next i
                        End If
                    Else
                        ' Reached when the header is neither the NE signature nor a first byte of
                        ' 80.
                        mstrNewBase = "Invalid file format: Missing or unsupported NE header." & vbCrLf & "Suggested action: Confirm that file is too corrupt to display by the Windows font viewer."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                Case 6
                    ' .afm/.inf: plain text, dump up to 100,000 characters.
                    intTempLenGet = CInt(lngFileSize)

                    ' At most 100,000 characters are read; longer files are marked as truncated in
                    ' the report.
                    If intTempLenGet > 100000 Then intTempLenGet = 100000
                    strTempName = Space(intTempLenGet)
                    FileGet(intFnum, strTempName, 1, False)

                    If info Then
                        strUni = strTempName
                        If lngFileSize > 100000 Then strUni &= vbCrLf & "--Listing truncated--" & vbCrLf
                    End If

                    ' Metric files give no name of their own; the placeholder directs the user to
                    ' the matching .pfb.
                    strNewBase = "See PFB file"
                    strNewBaseSource = "See PFB file"

                Case 2
                    ' .pfm.
                    Dim arrPFMHeader As ValueType = New PFMHeader
                    Dim arrPFMExtension As ValueType = New PFMExtension
                    Dim hdrExtTextMetric As ValueType = New ExtTextMetric
                    Dim hdrKerningTracks As ValueType = New KerningTracksEntry
                    Dim sbTempFont As New System.Text.StringBuilder
                    Dim iTempLen As Integer
                    Dim uKernPairs, uTemp As Short
                    ' The PFM dump can be long, so a wait cursor is shown. The Finally block
                    ' restores the normal cursor on every exit.
                    Me.Cursor = Cursors.WaitCursor

                    iTempLen = 1

                    ' Read PFM header.
                    If lngFileSize < Len(arrPFMHeader) Then
                        mstrNewBase = "Invalid file: truncated PFM header."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    FileGet(intFnum, arrPFMHeader, iTempLen)
                    ii = CType(arrPFMHeader, PFMHeader).dfCopyright.IndexOf(ControlChars.NullChar)
                    If ii >= 0 Then
                        strCopyright = CType(arrPFMHeader, PFMHeader).dfCopyright.Substring(0, ii)
                    Else
                        strCopyright = CType(arrPFMHeader, PFMHeader).dfCopyright
                    End If

                    With CType(arrPFMHeader, PFMHeader)
                        ' Fields marked with an asterisk are explained by the footnote at the end
                        ' of the metrics section.
                        sbTempFont.Append("PFM Header Section" & vbCrLf & _
                            "Header Version* (WORD):" & vbTab & "0x" & sHex(.dfVersion) & vbTab & "(" & CInt(.dfVersion) & ")" & vbCrLf & _
                            "PFM File Size (DWORD):" & vbTab & "0x" & iHex(.dfSize) & vbTab & "(" & .dfSize & ")" & vbCrLf & _
                            "PFM Copyright (STRING*60):" & vbTab & strCopyright & vbCrLf & _
                            "Font Type* (WORD):" & vbTab & "0x" & sHex(.dfType) & vbTab & "(" & CInt(.dfType) & ")" & vbCrLf & _
                            "Optimal Point Size* (WORD):" & vbTab & "0x" & sHex(.dfPoints) & vbTab & "(" & CInt(.dfPoints) & ")" & vbCrLf & _
                            "Vert Resolution* (WORD):" & vbTab & "0x" & sHex(.dfVertRes) & vbTab & "(" & CInt(.dfVertRes) & ")" & vbCrLf & _
                            "Horiz Resolution* (WORD):" & vbTab & "0x" & sHex(.dfHorizRes) & vbTab & "(" & CInt(.dfHorizRes) & ")" & vbCrLf & _
                            "Ascent (WORD):" & vbTab & "0x" & sHex(.dfAscent) & vbTab & "(" & CInt(.dfAscent) & ")" & vbCrLf & _
                            "Internal Leading (WORD):" & vbTab & "0x" & sHex(.dfInternalLeading) & vbTab & "(" & CInt(.dfInternalLeading) & ")" & vbCrLf & _
                            "External Leading (WORD):" & vbTab & "0x" & sHex(.dfExternalLeading) & vbTab & "(" & CInt(.dfExternalLeading) & ")" & vbCrLf & _
                            "Italic Flag (BYTE)" & vbTab & "0x" & bHex(.dfItalic) & vbTab & "(" & .dfItalic & ")" & vbCrLf & _
                            "Underline Flag (BYTE)" & vbTab & "0x" & bHex(.dfUnderline) & vbTab & "(" & .dfUnderline & ")" & vbCrLf & _
                            "Strikeout Flag (BYTE)" & vbTab & "0x" & bHex(.dfStrikeOut) & vbTab & "(" & .dfStrikeOut & ")" & vbCrLf & _
                            "Weight of Chars (WORD):" & vbTab & "0x" & sHex(.dfWeight) & vbTab & "(" & CInt(.dfWeight) & ")" & vbCrLf & _
                            "Character Set (BYTE)" & vbTab & "0x" & bHex(.dfCharSet) & vbTab & "(" & .dfCharSet & ")" & vbCrLf & _
                            "Pixel Width* (WORD):" & vbTab & "0x" & sHex(.dfPixWidth) & vbTab & "(" & CInt(.dfPixWidth) & ")" & vbCrLf & _
                            "Pixel Height* (WORD):" & vbTab & "0x" & sHex(.dfPixHeight) & vbTab & "(" & CInt(.dfPixHeight) & ")" & vbCrLf & _
                            "Pitch And Family (BYTE)" & vbTab & "0x" & bHex(.dfPitchAndFamily) & vbTab & "(" & .dfPitchAndFamily & ")" & vbCrLf & _
                            "Average Width (WORD):" & vbTab & "0x" & sHex(.dfAvgWidth) & vbTab & "(" & CInt(.dfAvgWidth) & ")" & vbCrLf & _
                            "Maximum Width (WORD):" & vbTab & "0x" & sHex(.dfMaxWidth) & vbTab & "(" & CInt(.dfMaxWidth) & ")" & vbCrLf & _
                            "First Character (BYTE)" & vbTab & "0x" & bHex(.dfFirstChar) & vbTab & "(" & .dfFirstChar & ")" & vbCrLf & _
                            "Last Character (BYTE)" & vbTab & "0x" & bHex(.dfLastChar) & vbTab & "(" & .dfLastChar & ")" & vbCrLf & _
                            "Default Character (BYTE)" & vbTab & "0x" & bHex(.dfDefaultChar) & vbTab & "(" & .dfDefaultChar & ")" & vbCrLf & _
                            "Break Character (BYTE)" & vbTab & "0x" & bHex(.dfBreakChar) & vbTab & "(" & .dfBreakChar & ")" & vbCrLf & _
                            "Bitmap Width Bytes*(WORD):" & vbTab & "0x" & sHex(.dfWidthBytes) & vbTab & "(" & CInt(.dfWidthBytes) & ")" & vbCrLf & _
                            "Device Name Offset(DWORD):" & vbTab & "0x" & iHex(.dfDevice) & vbTab & "(" & .dfDevice & ")" & vbCrLf & _
                            "Face Name Offset (DWORD):" & vbTab & "0x" & iHex(.dfFace) & vbTab & "(" & .dfFace & ")" & vbCrLf & _
                            "Bits Pointer* (DWORD):" & vbTab & "0x" & iHex(.dfBitsPointer) & vbTab & "(" & .dfBitsPointer & ")" & vbCrLf & _
                            "Bits Offset* (DWORD):" & vbTab & "0x" & iHex(.dfBitsOffset) & vbTab & "(" & .dfBitsOffset & ")" & vbCrLf)
                    End With

                    ' Gather font extension data.
                    iTempLen = iTempLen + Len(arrPFMHeader)

                    ' The extension block must end inside the file: its last byte is at start +
                    ' length - 1.
                    If lngFileSize < iTempLen + Len(arrPFMExtension) - 1 Then
                        mstrNewBase = "Possibly invalid file: truncated PFM extension."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    FileGet(intFnum, arrPFMExtension, iTempLen)
                    With CType(arrPFMExtension, PFMExtension)
                        sbTempFont.Append(vbCrLf & "PFM Extensions Section" & vbCrLf & "Section Size* (WORD):" & _
                            vbTab & "0x" & sHex(.dfSizeFields) & vbTab & "(" & CInt(.dfSizeFields) & ")" & vbCrLf & "ExtMetrics Offset  (LONG):" & _
                            vbTab & "0x" & iHex(.dfExtMetricsOffset) & vbTab & "(" & .dfExtMetricsOffset & ")" & vbCrLf & "Extent Table Offset(LONG):" & _
                            vbTab & "0x" & iHex(.dfExtentTable) & vbTab & "(" & .dfExtentTable & ")" & vbCrLf & "Origin Table Off*  (LONG):" & _
                            vbTab & "0x" & iHex(.dfOriginTable) & vbTab & "(" & .dfOriginTable & ")" & vbCrLf & "Kerning Pair Offset(LONG):" & _
                            vbTab & "0x" & iHex(.dfPairKernTable) & vbTab & "(" & .dfPairKernTable & ")" & vbCrLf & "Kerning Track Off  (LONG):" & _
                            vbTab & "0x" & iHex(.dfTrackKernTable) & vbTab & "(" & .dfTrackKernTable & ")" & vbCrLf & "Driver Info Offset (LONG):" & _
                            vbTab & "0x" & iHex(.dfDriverInfo) & vbTab & "(" & .dfDriverInfo & ")" & vbCrLf & "Reserved*  (LONG):" & _
                            vbTab & "0x" & iHex(.dfReserved) & vbTab & "(" & .dfReserved & ")" & vbCrLf)
                    End With

                    ' Gather font metrics data.
                    iTempLen = CType(arrPFMExtension, PFMExtension).dfExtMetricsOffset + 1

                    ' The offset is 0-based, so 1 is added before it is bounds-checked and used as
                    ' a read position.
                    If iTempLen < 0 OrElse iTempLen > lngFileSize Then
                        mstrNewBase = "Possibly invalid file: corrupt ExtMetrics offset."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    FileGet(intFnum, hdrExtTextMetric, iTempLen)
                    With CType(hdrExtTextMetric, ExtTextMetric)
                        sbTempFont.Append(vbCrLf & "PFM Extended Text Metrics Section" & vbCrLf & _
                        "Section Size* (WORD):" & vbTab & "0x" & sHex(.etmSize) & vbTab & "(" & CInt(.etmSize) & ")" & vbCrLf & _
                        "Point Size* (WORD):" & vbTab & "0x" & sHex(.etmPointSize) & vbTab & "(" & CInt(.etmPointSize) & ")" & vbCrLf & _
                        "Orientation* (WORD):" & vbTab & "0x" & sHex(.etmOrientation) & vbTab & "(" & CInt(.etmOrientation) & ")" & vbCrLf & _
                        "Master Height* (WORD):" & vbTab & "0x" & sHex(.etmMasterHeight) & vbTab & "(" & CInt(.etmMasterHeight) & ")" & vbCrLf & _
                        "Min Scale* (WORD):" & vbTab & "0x" & sHex(.etmMinScale) & vbTab & "(" & CInt(.etmMinScale) & ")" & vbCrLf & _
                        "Max Scale* (WORD):" & vbTab & "0x" & sHex(.etmMaxScale) & vbTab & "(" & CInt(.etmMaxScale) & ")" & vbCrLf & _
                        "Master Units* (WORD):" & vbTab & "0x" & sHex(.etmMasterUnits) & vbTab & "(" & CInt(.etmMasterUnits) & ")" & vbCrLf & _
                        "Cap Height (WORD):" & vbTab & "0x" & sHex(.etmCapHeight) & vbTab & "(" & CInt(.etmCapHeight) & ")" & vbCrLf & _
                        "X Height (WORD):" & vbTab & "0x" & sHex(.etmXHeight) & vbTab & "(" & CInt(.etmXHeight) & ")" & vbCrLf & _
                        "Lower Case Ascent (WORD):" & vbTab & "0x" & sHex(.etmLowerCaseAscent) & vbTab & "(" & CInt(.etmLowerCaseAscent) & ")" & vbCrLf & _
                        "Lower Case Descent (WORD):" & vbTab & "0x" & sHex(.etmLowerCaseDescent) & vbTab & "(" & CInt(.etmLowerCaseDescent) & ")" & vbCrLf & _
                        "Slant (WORD):" & vbTab & "0x" & sHex(.etmSlant) & vbTab & "(" & CInt(.etmSlant) & ")" & vbCrLf & _
                        "SuperScript (WORD):" & vbTab & "0x" & sHex(.etmSuperScript) & vbTab & "(" & CInt(.etmSuperScript) & ")" & vbCrLf & _
                        "SubScript (WORD):" & vbTab & "0x" & sHex(.etmSubScript) & vbTab & "(" & CInt(.etmSubScript) & ")" & vbCrLf & _
                        "SuperScript Size (WORD):" & vbTab & "0x" & sHex(.etmSuperScriptSize) & vbTab & "(" & CInt(.etmSuperScriptSize) & ")" & vbCrLf & _
                        "SubScript Size (WORD):" & vbTab & "0x" & sHex(.etmSubScriptSize) & vbTab & "(" & CInt(.etmSubScriptSize) & ")" & vbCrLf & _
                        "Underline Offset (WORD):" & vbTab & "0x" & sHex(.etmUnderlineOffset) & vbTab & "(" & CInt(.etmUnderlineOffset) & ")" & vbCrLf & _
                        "Underline Width (WORD):" & vbTab & "0x" & sHex(.etmUnderlineWidth) & vbTab & "(" & CInt(.etmUnderlineWidth) & ")" & vbCrLf & _
                        "Dbl Upper Und Off (WORD):" & vbTab & "0x" & sHex(.etmDUUOffset) & vbTab & "(" & CInt(.etmDUUOffset) & ")" & vbCrLf & _
                        "Dbl Lower Und Off (WORD):" & vbTab & "0x" & sHex(.etmDLUOffset) & vbTab & "(" & CInt(.etmDLUOffset) & ")" & vbCrLf & _
                        "Dbl Upper Und Width(WORD):" & vbTab & "0x" & sHex(.etmDUUWidth) & vbTab & "(" & CInt(.etmDUUWidth) & ")" & vbCrLf & _
                        "Dbl Lower Und Width(WORD):" & vbTab & "0x" & sHex(.etmDLUWidth) & vbTab & "(" & CInt(.etmDLUWidth) & ")" & vbCrLf & _
                        "Strikeout Offset (WORD):" & vbTab & "0x" & sHex(.etmStrikeOutOffset) & vbTab & "(" & CInt(.etmStrikeOutOffset) & ")" & vbCrLf & _
                        "Strikeout Width (WORD):" & vbTab & "0x" & sHex(.etmStrikeOutWidth) & vbTab & "(" & CInt(.etmStrikeOutWidth) & ")" & vbCrLf & _
                        "Kerning Pairs (WORD):" & vbTab & "0x" & sHex(.etmKernPairs) & vbTab & "(" & CInt(.etmKernPairs) & ")" & vbCrLf & _
                        "Kerning Tracks (WORD):" & vbTab & "0x" & sHex(.etmKernTracks) & vbTab & "(" & CInt(.etmKernTracks) & ")" & vbCrLf & vbCrLf & _
                        "* Constant or irrelevent value for Type-1 fonts" & _
                        vbCrLf)
                    End With

                    ' Gather PostScript information.
                    strTempName = New String(" "c, 256)
                    ' The device, face and driver-info strings are each read into the same
                    ' 256-character buffer. If no null is found, the string stays empty.
                    iTempLen = CType(arrPFMHeader, PFMHeader).dfDevice + 1

                    If iTempLen < 0 OrElse iTempLen > lngFileSize Then
                        mstrNewBase = "Possibly invalid file: corrupt Device offset."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    FileGet(intFnum, strTempName, iTempLen, False)
                    strDeviceType = ""
                    ii = strTempName.IndexOf(ControlChars.NullChar)
                    If ii >= 0 Then
                        strDeviceType = strTempName.Substring(0, ii)
                    End If
                    sbTempFont.Append(vbCrLf & "PFM PostScript Information" & vbCrLf)
                    sbTempFont.Append("Device Type (STRING): " & vbTab & strDeviceType & vbCrLf)

                    iTempLen = CType(arrPFMHeader, PFMHeader).dfFace + 1

                    If iTempLen < 0 OrElse iTempLen > lngFileSize Then
                        mstrNewBase = "Possibly invalid file: corrupt Face offset."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    FileGet(intFnum, strTempName, iTempLen, False)
                    strWinName = ""
                    ii = strTempName.IndexOf(ControlChars.NullChar)
                    If ii >= 0 Then
                        strWinName = strTempName.Substring(0, ii)
                    End If

                    sbTempFont.Append("Win (Family) Name(STRING): " & vbTab & strWinName & vbCrLf)

                    iTempLen = CType(arrPFMExtension, PFMExtension).dfDriverInfo + 1

                    If iTempLen < 0 OrElse iTempLen > lngFileSize Then
                        mstrNewBase = "Possibly invalid file: corrupt DriverInfo offset."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    FileGet(intFnum, strTempName, iTempLen, False)
                    strPSName = ""
                    ii = strTempName.IndexOf(ControlChars.NullChar)
                    If ii >= 0 Then
                        strPSName = strTempName.Substring(0, ii)
                    End If

                    sbTempFont.Append("PS (Font) Name (STRING): " & vbTab & strPSName & vbCrLf)

                    ' Extract character width extent table.
                    iTempLen = CType(arrPFMExtension, PFMExtension).dfExtentTable + 1
                    ' The number of widths is last minus first plus 1. For example, characters 32
                    ' to 255 give 224 entries.
                    ii = CType(arrPFMHeader, PFMHeader).dfLastChar - CType(arrPFMHeader, PFMHeader).dfFirstChar

                    sbTempFont.Append(vbCrLf & "PFM Extent Table (Char Widths)" & vbCrLf)
                    sbTempFont.Append("Count: " & (ii + 1) & vbCrLf)
                    sbTempFont.Append("[Char]" & vbTab & "[Width]" & vbCrLf)

                    ' The table is listed only when every entry fits in the file; otherwise just
                    ' the count is shown.
                    If lngFileSize >= iTempLen - 1 + (ii + 1) * Len(arrExtentTableEntry) Then
                        strTempName = New String(" "c, (ii + 1) * Len(arrExtentTableEntry))
                        FileGet(intFnum, strTempName, iTempLen, False)
                        For i = 0 To ii
                            ' Each width is two little-endian bytes read as a signed value. Bytes
                            ' 2C 01 give 300, and F6 FF give 65526, which becomes -10.
                            intTempLenGet = Asc(strTempName.Substring(2 * i, 1)) + 256 * Asc(strTempName.Substring(2 * i + 1, 1))
                            If intTempLenGet > 32767 Then
                                intTempLenGet = intTempLenGet - 65536
                            End If
                            sbTempFont.Append(Format(i + CType(arrPFMHeader, PFMHeader).dfFirstChar, "0000") & ":" & vbTab & Format(intTempLenGet, " 0000;-0000") & vbCrLf)
                        Next i
                    End If

                    ' Gather kerning pairs.
                    uKernPairs = 0
                    ' A zero offset leaves the count at 0, which makes the table test below fail.
                    If CType(arrPFMExtension, PFMExtension).dfPairKernTable > 0 Then
                        iTempLen = CType(arrPFMExtension, PFMExtension).dfPairKernTable + 1
                        FileGet(intFnum, uKernPairs, iTempLen)
                    End If

                    ' Pairs are listed only when the count in the table matches etmKernPairs,
                    ' which guards against a bad offset.
                    If CType(hdrExtTextMetric, ExtTextMetric).etmKernPairs > 0 AndAlso CType(hdrExtTextMetric, ExtTextMetric).etmKernPairs = uKernPairs Then
                        sbTempFont.Append(vbCrLf & "PFM Kerning Pairs Table" & vbCrLf)
                        iTempLen = iTempLen + Len(uKernPairs)
                        sbTempFont.Append("Count (WORD): 0x" & sHex(uKernPairs) & " (" & CInt(uKernPairs) & ")" & vbCrLf)
                        sbTempFont.Append("[Pair]" & vbTab & "[L]" & vbTab & "[R]" & vbTab & "[Amount]" & vbCrLf)

                        If lngFileSize >= iTempLen - 1 + uKernPairs * Len(arrKerningPairsEntry) Then
                            strTempName = New String(" "c, uKernPairs * Len(arrKerningPairsEntry))
                            FileGet(intFnum, strTempName, iTempLen, False)
                            For i = 0 To uKernPairs - 1
                                ' Each pair takes four bytes: the left character, the right
                                ' character, then a signed amount. For example, bytes CE FF give
                                ' -50.
                                intTempLenGet = Asc(strTempName.Substring(4 * i + 2, 1)) + 256 * Asc(strTempName.Substring(4 * i + 3, 1))
                                If intTempLenGet > 32767 Then
                                    intTempLenGet = intTempLenGet - 65536
                                End If
                                sbTempFont.Append(Format(i, "0000") & ":" & vbTab & strTempName.Substring(4 * i, 1) & vbTab & strTempName.Substring(4 * i + 1, 1) & vbTab & Format(intTempLenGet, " 0000;-0000") & vbCrLf)
                            Next i
                        End If
                    End If

                    ' Gather kerning tracks.
                    uTemp = 0
                    If CType(arrPFMExtension, PFMExtension).dfTrackKernTable > 0 Then
                        iTempLen = CType(arrPFMExtension, PFMExtension).dfTrackKernTable + 1
                        FileGet(intFnum, uTemp, iTempLen)
                    End If

                    ' Tracks follow the same rule: the count read from the table must match
                    ' etmKernTracks.
                    If CType(hdrExtTextMetric, ExtTextMetric).etmKernTracks > 0 And CType(hdrExtTextMetric, ExtTextMetric).etmKernTracks = uTemp Then
                        sbTempFont.Append(vbCrLf & "PFM Kerning Tracks Table" & vbCrLf)
                        iTempLen = iTempLen + Len(uTemp)
                        sbTempFont.Append("Count (WORD): 0x" & sHex(uTemp) & " (" & CInt(uTemp) & ")" & vbCrLf)
                        sbTempFont.Append("                   Min    Min   Max   Max" & vbCrLf)
                        sbTempFont.Append("Pair    Deg  Height Amt  Height Amt" & vbCrLf)
                        For i = 1 To uTemp
                            ' Each track entry is read as a whole structure, and the position
                            ' moves past it.
                            FileGet(intFnum, hdrKerningTracks, iTempLen)
                            iTempLen = iTempLen + Len(hdrKerningTracks)
                            With CType(hdrKerningTracks, KerningTracksEntry)
                                sbTempFont.Append(Format(i, "0000") & ": " & Format(.ktDegree, " 0000;-0000") & " " & Format(.ktMinSize, " 0000;-0000") & " " & Format(.ktMinAmount, " 0000;-0000") & " " & Format(.ktMaxSize, " 0000;-0000") & " " & Format(.ktMaxAmount, " 0000;-0000") & vbCrLf)
                            End With
                        Next i
                    End If

                    ' The whole PFM dump becomes the report body, whether or not info is set.
                    strUni = sbTempFont.ToString()

                    Me.Cursor = Cursors.Default

                    ' As with .afm and .inf files, the placeholder refers the user to the .pfb
                    ' file.
                    strNewBase = "See PFB file"
                    strNewBaseSource = "See PFB file"

                Case 5
                    ' .eps/.ai/.epsf/.epsi: use the %%Title comment. A file shorter than the 3000
                    ' characters read stops the scan below at its last index.
                    intTempLen = Math.Min(3000, strTempName.Length - 1)

                    ' Limit the header to the comment section.
                    ii = strTempName.IndexOf("%%EndComments")
                    If ii >= 0 Then
                        ' The 13 added keeps "%%EndComments" itself. It also becomes the new end
                        ' bound for the normalizing loop.
                        intTempLen = ii + 13
                        strTempName = strTempName.Substring(0, intTempLen)
                    End If

                    ' Normalize line breaks in the header for display.
                    If info Then
                        intTempLenGet = 0

                        Do
                            ' Uses the same line-break normalization as the .pfb header, growing
                            ' intTempLen with each inserted character.
                            If strTempName.Substring(intTempLenGet, 1) = vbCr Then
                                If strTempName.Substring(intTempLenGet + 1, 1) <> vbLf Then
                                    strTempName = strTempName.Substring(0, intTempLenGet + 1) & vbLf & strTempName.Substring(intTempLenGet + 1)
                                    intTempLen = intTempLen + 1
                                End If
                                intTempLenGet = intTempLenGet + 2
                            ElseIf strTempName.Substring(intTempLenGet, 1) = vbLf Then
                                If strTempName.Substring(intTempLenGet + 1, 1) = vbCr Then
                                    strTempName = strTempName.Substring(0, intTempLenGet) & vbCrLf & strTempName.Substring(intTempLenGet + 2)
                                Else
                                    strTempName = strTempName.Substring(0, intTempLenGet) & vbCr & strTempName.Substring(intTempLenGet)
                                    intTempLen = intTempLen + 1
                                End If
                                intTempLenGet = intTempLenGet + 2
                            Else
                                intTempLenGet = intTempLenGet + 1
                            End If

                            If intTempLenGet >= intTempLen Then
                                ' Remove any trailing Lf or Cr character.
                                If strTempName.Substring(strTempName.Length - 1, 1) = vbLf Then
                                    strTempName = strTempName.Substring(0, strTempName.Length - 1)
                                End If
                                If strTempName.Substring(strTempName.Length - 1, 1) = vbCr Then
                                    strTempName = strTempName.Substring(0, strTempName.Length - 1)
                                End If
                                Exit Do
                            End If
                        Loop
                    End If

                    ' Extract title.
                    intTempLenGet = strTempName.IndexOf("%%Title:")

                    If intTempLenGet >= 0 Then
                        intTempLenGet = intTempLenGet + 8
                        ' The title ends at the next "%%", or failing that at the next LF. For
                        ' example, "%%Title: (Logo.eps)" CrLf "%%Creator" yields "Logo" after the
                        ' trimming below.
                        intTempEnd = strTempName.IndexOf("%%", intTempLenGet)
                        If intTempEnd = -1 Then intTempEnd = strTempName.IndexOf(vbLf, intTempLenGet)

                        If intTempEnd > intTempLenGet Then
                            strNewBase = strTempName.Substring(intTempLenGet, intTempEnd - intTempLenGet)
                            strFixUp(strNewBase, vbCr, "")
                            strFixUp(strNewBase, vbLf, "")

                            ' Trim white space and enclosing parentheses.
                            strNewBase = strNewBase.Trim()
                            ' A single pass of trims removes spaces and then the parentheses that
                            ' wrap a PostScript string title.
                            strNewBase = strNewBase.TrimStart("("c)
                            strNewBase = strNewBase.TrimEnd(")"c)

                            ' Remove file extension contained in the title.
                            If strNewBase.ToLower(System.Globalization.CultureInfo.InvariantCulture).EndsWith(".eps") Then
                                ' A title that repeats the file name would otherwise carry its
                                ' extension into the new base name.
                                strNewBase = strNewBase.Substring(0, strNewBase.Length - 4)
                            ElseIf strNewBase.ToLower(System.Globalization.CultureInfo.InvariantCulture).EndsWith(".ai") Then
                                strNewBase = strNewBase.Substring(0, strNewBase.Length - 3)
                            End If

                            strNewBaseSource = "%%Title"
                        End If
                    End If

                    ' A missing title or an empty span between the markers both end here.
                    If strNewBase = "" Then
                        mstrNewBase = "Invalid file format: Missing internal name." & vbCrLf & "Suggested action: Rename manually."
                        intNameStatus = BAD_NAME
                        Exit Sub
                    End If

                    If info Then strUni = strTempName
            End Select

            ' Check for unacceptable characters in found file names.
            strNewBase = strFixUpName(strNewBase)

            ' Prevent zero-length new base filename.
            If strNewBase = "" Then
                ' strFixUpName can remove every character. In info mode the report still shows
                ' "[INVALID]"; otherwise renaming stops.
                If info Then
                    strNewBase = "[INVALID]"
                Else
                    mstrNewBase = "Internal file name corrupt." & vbCrLf & "Suggested action: View Font Name Info and/or confirm that file is too corrupt to display by the Windows font viewer."
                    intNameStatus = BAD_NAME
                    Exit Sub
                End If
            End If

            ' Reject paths that would be too long.
            If Not info AndAlso mstrNewDir.Length + strNewBase.Length + mstrOldExt.Length > 260 Then
                ' Applies only when renaming. For example, a 200-character folder, a 58-character
                ' name and ".ttf" add up to 262 and are rejected.
                mstrNewBase = "File path exceeds " & 260 & " characters." & vbCrLf & _
                    "Suggested action: Check to see if your folder structure is too complex."
                intNameStatus = BAD_NAME
                Exit Sub
            End If

            ' Optionally test whether the font can be installed.
            If My.Forms.OptionsForm.gchkValidateOpt = CheckState.Checked AndAlso intNameStatus = VALID_NAME AndAlso My.Forms.OptionsForm.gchkFlagInvOpt = CheckState.Checked Then
                ' The install test runs only when both options are checked and no earlier step has
                ' flagged the name. Only the five listed old extensions are tested.
                strOldExtLower = mstrOldExt.ToLower(System.Globalization.CultureInfo.InvariantCulture)
                Select Case strOldExtLower
                    Case ".ttf", ".otf", ".pfb", ".fon", ".ttc"
                        strTemp = mstrOldDir & mstrOldBase & mstrOldExt
                        If strOldExtLower = ".pfb" Then
                            ' Type 1 fonts are added together with their .pfm (and .mmm) files.
                            If My.Computer.FileSystem.FileExists(mstrOldDir & mstrOldBase & ".mmm") Then
                                ' A .pfb file is registered together with its .pfm file, and with
                                ' its .mmm file when one exists, as one list separated by "|".
                                strTemp = mstrOldDir & mstrOldBase & ".pfm" & "|" & _
                                mstrOldDir & mstrOldBase & mstrOldExt & "|" & _
                                mstrOldDir & mstrOldBase & ".mmm"
                            Else
                                strTemp = mstrOldDir & mstrOldBase & ".pfm" & "|" & _
                                mstrOldDir & mstrOldBase & mstrOldExt
                            End If
                        Else
                            strTemp = mstrOldDir & mstrOldBase & mstrOldExt
                        End If

                        Dim res As Integer
                        ' A positive result means the system accepted the font.
                        res = NativeMethods.AddFontResource(strTemp)

                        If res > 0 Then
                            ' The test font is removed again at once, so the check leaves nothing
                            ' registered.
                            NativeMethods.RemoveFontResource(strTemp)
                            intNameStatus = VALID_NAME
                        ElseIf strOldExtLower = ".pfb" AndAlso Not mblnRecentOS Then
                            ' When mblnRecentOS is False, a failed .pfb registration is still
                            ' treated as valid.
                            intNameStatus = VALID_NAME
                        Else
                            intNameStatus = INVALID_FONT
                        End If
                End Select
            End If

            '****************************************
            '* Optionally prepare output for display.
            '****************************************
            If info Then
                ' Discard path information.
                strTemp = strPath
                ' Only the file name after the last backslash is shown in the report.
                ii = strTemp.LastIndexOf("\")

                If ii >= 0 And ii < strTemp.Length Then
                    strTemp = strTemp.Substring(ii + 1)
                End If

                strFontInfo = "Old font file name:" & vbTab & strTemp & vbCrLf

                ' Metric files and text files show the "See PFB file" placeholder with no
                ' extension appended.
                If strExtension = ".afm" OrElse strExtension = ".inf" OrElse strExtension = ".pfm" Then
                    strFontInfo = strFontInfo & "New font file name:" & vbTab & strNewBase & vbCrLf
                    strFontInfo = strFontInfo & "New font file name source:" & vbTab & strNewBaseSource & vbCrLf
                    If intNameStatus = INVALID_FONT Then
                        strFontInfo &= "This font cannot be installed by the operating system." & vbCrLf
                    End If
                    strFontInfo &= "—————————" & vbCrLf
                ElseIf strExtension = ".ai" OrElse strExtension = ".eps" Then
                    strFontInfo = "Old file name:" & vbTab & strTemp & vbCrLf
                    strFontInfo = strFontInfo & "New file name:" & vbTab & strNewBase & vbCrLf
                    strFontInfo = strFontInfo & "New file name source:" & vbTab & strNewBaseSource & vbCrLf
                    strFontInfo &= "—————————" & vbCrLf
                ElseIf strNewBase = "[INVALID]" Then
                    strFontInfo &= "Missing, corrupt or invalid internal font name." & vbCrLf
                    strFontInfo &= "Suggested action: If the file can be displayed by the Windows font viewer, then rename manually." & vbCrLf
                    ' For an invalid name, a report over 10,000 characters is dropped together
                    ' with the hex dump, leaving only the message.
                    If strUni.Length > 10000 Then
                        strUni = ""
                        strFileInfo = ""
                    ElseIf strUni.Length > 0 Then
                        strFontInfo &= "—————————" & vbCrLf
                    End If
                Else
                    ' The detected extension is shown with the new name, because renaming sets the
                    ' extension from the file's content as well.
                    strFontInfo = strFontInfo & "New font file name:" & vbTab & strNewBase & strExtension & vbCrLf
                    strFontInfo = strFontInfo & "New font file name source:" & vbTab & strNewBaseSource & vbCrLf

                    ' Inform user that the file cannot be installed by the operating system.
                    If intNameStatus = INVALID_FONT Then
                        If blnMacSpecific Then
                            strFontInfo &= "This Mac-specific font cannot be installed by the operating system." & vbCrLf
                        Else
                            strFontInfo &= "This font cannot be installed by the operating system." & vbCrLf
                        End If
                    End If

                    strFontInfo &= "—————————" & vbCrLf
                End If

                ' Optionally add raw information dump.
                If mblnHexDump AndAlso strFileInfo <> "" Then
                    ' The hex dump is appended only when hex-dump mode is on and something was
                    ' collected for it.
                    mstrFontInfo = strFontInfo & strUni & vbCrLf & "File information:" & vbCrLf & strFileInfo
                Else
                    mstrFontInfo = strFontInfo & strUni
                End If
            End If

            ' Update global vars with results.
            mstrNewBase = strNewBase
            ' These are the only success-path assignments of the results; every error exit above
            ' has left them as text or empty.
            mstrNewExt = strExtension

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            strMsg = ""
            strAction = ""
            ' The codes are the Visual Basic file errors for a bad file name, file not found,
            ' permission denied and path or file access. Each gets a hint that is shown and stored
            ' in mstrNewBase.
            If Err.Number = 52 Then
                strAction = "Check to see if the filename has an invalid character. " & vbCrLf
            ElseIf Err.Number = 53 Then
                strAction = "Check to see if the file was deleted in another process " & vbCrLf & "or has an invalid character in its file name. " & vbCrLf
            ElseIf Err.Number = 70 Then
                strAction = "Check to see if the file is already in use. " & vbCrLf
            ElseIf Err.Number = 75 Then
                strAction = "Check to see if the file is already in use. " & vbCrLf
            End If

            ' The report is cleared so that no partial text from a failed parse is shown.
            mstrFontInfo = ""
            ' Unexpected errors show an error dialog and set BAD_NAME with the exception message.
            ' The four file errors above only show a warning and set ERROR_NAME.
            If Err.Number <> 52 AndAlso Err.Number <> 53 AndAlso Err.Number <> 70 AndAlso Err.Number <> 75 Then
                ' Any other exception stores its message as the new base, sets BAD_NAME and shows
                ' the full error dialog.
                strTemp = ex.Message & ". " & vbCrLf
                mstrNewBase = strTemp
                intNameStatus = BAD_NAME
                strTemp = strPath
                ii = strTemp.LastIndexOf("\")
                If ii >= 0 Then
                    strTemp = strTemp.Substring(ii + 1)
                End If
                strMsg = "Renaming of file """ & strTemp & """ terminated. Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & "."
                DisplayErrorMsg(strMsg, ex, 2, strPath, "")
            Else
                strTemp = strPath
                ii = strTemp.LastIndexOf("\")
                If ii >= 0 Then
                    strTemp = strTemp.Substring(ii + 1)
                End If
                strMsg = "Renaming of file """ & strTemp & """ terminated. Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod().Name & "."
                ' Expected file errors only warn, and set ERROR_NAME with the action hint as text.
                DisplayWarningMsg(strMsg, strAction)
                mstrNewBase = strAction
                intNameStatus = ERROR_NAME
            End If

        Finally
            ' The wait cursor set for a .pfm file is reset on its early returns too.
            Me.Cursor = Cursors.Default
            ' Release file.
            If blnIsFileOpen Then
                ' Closing here covers normal completion, every early Exit Sub and every exception
                ' after FileOpen succeeded.
                FileClose(intFnum)
                blnIsFileOpen = False
            End If
        End Try
    End Sub

#End Region

End Class

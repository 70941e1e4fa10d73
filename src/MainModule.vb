Imports System.Runtime.InteropServices

''' <summary>
''' The file-format structures that GetNameInfo reads with FileGet, the shared types, constants
''' and helpers, and the Windows API calls the forms make. FileGet fills a structure field by
''' field in declaration order, little-endian, so the fields stay signed and in file order.
''' </summary>
Friend Module MainModule

#Region "Font file structures"

    ''' <summary>
    ''' The 12-byte table that opens an OpenType font: sfntVersion, then four Shorts, of which
    ''' numTables gives how many OTFTableDirEntry records follow at once. OpenType stores these
    ''' values big-endian, so each value read here holds its bytes in reverse order.
    ''' </summary>
    Friend Structure OTFOffsetTable
        Dim sfntVersion As Integer
        Dim numTables, searchRange, entrySelector, rangeShift As Short
    End Structure

    ''' <summary>
    ''' One 16-byte table directory record. VBFixedString(4) makes FileGet read exactly four
    ''' characters, so the tag can be compared directly with a four-letter table name; offset and
    ''' length are counted from the start of the file.
    ''' </summary>
    Friend Structure OTFTableDirEntry
        <VBFixedString(4)> Dim tag As String
        Dim checkSum, offset, length As Integer
    End Structure

    ''' <summary>
    ''' The 'head' table, 54 bytes: 2+2+4+4+4+2+2 = 20, the two 8-byte Long timestamps bring it to
    ''' 36, and nine Shorts add 18.
    ''' </summary>
    Friend Structure OTFFontHeader
        Dim majorVersion, minorVersion As Short
        Dim fontRevision, checkSumAdjustment, magicNumber As Integer
        Dim flags, unitsPerEm As Short
        Dim created, modified As Long
        Dim xMin, yMin, xMax, yMax, macStyle, lowestRecPPEM As Short
        Dim fontDirectionHint, indexToLocFormat, glyphDataFormat As Short
    End Structure

    ''' <summary>
    ''' The 6-byte start of the 'name' table; count name records of 12 bytes each follow, and offset
    ''' is where the string storage begins, counted from the start of the table.
    ''' </summary>
    Friend Structure OTFNameTableHeader
        Dim formatSelector, count, offset As Short
    End Structure

    ''' <summary>
    ''' Each name record's offset is counted from the start of the string storage given by
    ''' OTFNameTableHeader.offset, and length is in bytes.
    ''' </summary>
    Friend Structure OTFNameRecordsEntry
        Dim platformID, encodingID, languageID, nameID, length, offset As Short
    End Structure

    ''' <summary>
    ''' 16 bytes. offTable holds only the first entry of the per-font offset array, so a second or
    ''' later font in the collection needs further reads past this structure.
    ''' </summary>
    Friend Structure TTCHeader
        Dim tag, version, numFonts, offTable As Integer
    End Structure

    ''' <summary>
    ''' Six bytes: two identifier bytes followed by a four-byte length.
    ''' </summary>
    Friend Structure SegmentHeader
        Dim PSID1, PSID2 As Byte
        Dim PSLen As Integer
    End Structure

    ''' <summary>
    ''' Holds the two identifier bytes alone, so they can be read without also reading a length.
    ''' </summary>
    Friend Structure SegmentHeaderA
        Dim PSID1, PSID2 As Byte
    End Structure

    ''' <summary>
    ''' The 64-byte MZ header: 2 bytes of ID plus 13 Shorts come to 28, VBFixedArray(15) gives 16
    ''' Shorts (bounds 0 to 15) for 32 more, so offset lands at byte &amp;H3C and points to the NE
    ''' or PE header.
    ''' </summary>
    Friend Structure DOSHeader
        Dim ID1, ID2 As Byte
        Dim lastPageBytes, pageCount, relocCount, headerParas, minAlloc, maxAlloc As Short
        Dim initSS, initSP, checkSum, initIP, initCS As Short
        Dim offRelocTbl As Short
        Dim overlayNum As Short
        <VBFixedArray(15)> Dim reserved() As Short
        Dim offset As Integer
    End Structure

    ''' <summary>
    ''' The NE header, also 64 bytes. Its table offsets are counted from the start of this header,
    ''' except offsetNonResNameTbl, which is counted from the start of the file.
    ''' </summary>
    Friend Structure NEHeader
        Dim ID1, ID2, linkerVersion, linkerRevision As Byte
        Dim offsetEntryTbl, lenEntryTbl As Short
        Dim crc As Integer
        Dim flags, autoDataSeg, heapSize, stackSize As Short
        Dim csip, sssp As Integer
        Dim segmentCount, modRefCount As Short
        Dim lenNonRes As Short
        Dim offsetSegTbl As Short
        Dim offsetResourceTbl As Short
        Dim offsetResNameTbl, offsetModRefTbl, offsetImpNameTbl As Short
        Dim offsetNonResNameTbl As Integer
        Dim movableEntries, alignShift, resourceSegCount As Short
        Dim targetOS, otherFlags As Byte
        Dim gangLoadOffset, gangLoadLength, minCodeSwap, expectedWinVer As Short
    End Structure

    ''' <summary>
    ''' An 8-byte resource type record; resourceCount ResNameInfo entries follow it. An integer type
    ''' has its high bit set, so RT_FONT (8) appears as &amp;H8008, which reads as -32760 in this
    ''' signed Short.
    ''' </summary>
    Friend Structure ResTypeInfo
        Dim typeID, resourceCount As Short
        Dim reserved As Integer
    End Structure

    ''' <summary>
    ''' offset and length are in units of 2^alignShift bytes, so an offset of 5 with alignShift 4
    ''' means byte 80 of the file.
    ''' </summary>
    Friend Structure ResNameInfo
        Dim offset, length, flags, resourceID, handle, usage As Short
    End Structure

    ''' <summary>
    ''' A 117-byte font resource header: 2+4+60 = 66, the seven Shorts bring it to 80, and the
    ''' remaining fields add 37. offsetFaceName is counted from the start of the resource.
    ''' </summary>
    Friend Structure FNTFileHeader
        Dim dfVersion As Short
        Dim dfSize As Integer
        <VBFixedString(60)> Dim copyright As String
        Dim dfType, dfPoints, dfVertRes, dfHorizRes, dfAscent, dfInternalLeading, dfExternalLeading As Short
        Dim dfItalic, dfUnderline, dfStrikeOut As Byte
        Dim dfWeight As Short
        Dim dfCharSet As Byte
        Dim dfPixWidth, dfPixHeight As Short
        Dim dfPitchAndFamily As Byte
        Dim dfAvgWidth, dfMaxWidth As Short
        Dim dfFirstChar, dfLastChar, dfDefaultChar, dfBreakChar As Byte
        Dim dfWidthBytes As Short
        Dim dfDevice As Integer
        Dim offsetFaceName As Integer
        Dim dfBitsPointer, dfBitsOffset As Integer
    End Structure

    ''' <summary>
    ''' The same 117-byte layout as FNTFileHeader, read from the start of a .pfm file, with
    ''' PFMExtension following at once.
    ''' </summary>
    Friend Structure PFMHeader
        Dim dfVersion As Short
        Dim dfSize As Integer
        <VBFixedString(60)> Dim dfCopyright As String
        Dim dfType, dfPoints, dfVertRes, dfHorizRes, dfAscent, dfInternalLeading, dfExternalLeading As Short
        Dim dfItalic, dfUnderline, dfStrikeOut As Byte
        Dim dfWeight As Short
        Dim dfCharSet As Byte
        Dim dfPixWidth, dfPixHeight As Short
        Dim dfPitchAndFamily As Byte
        Dim dfAvgWidth, dfMaxWidth As Short
        Dim dfFirstChar, dfLastChar, dfDefaultChar, dfBreakChar As Byte
        Dim dfWidthBytes As Short
        Dim dfDevice, dfFace, dfBitsPointer, dfBitsOffset As Integer
    End Structure

    ''' <summary>
    ''' 30 bytes: one Short and seven Integers. Each table offset is counted from the start of the
    ''' .pfm file.
    ''' </summary>
    Friend Structure PFMExtension
        Dim dfSizeFields As Short
        Dim dfExtMetricsOffset, dfExtentTable, dfOriginTable, dfPairKernTable As Integer
        Dim dfTrackKernTable, dfDriverInfo, dfReserved As Integer
    End Structure

    ''' <summary>
    ''' 26 Shorts, so 52 bytes. etmKernPairs and etmKernTracks give the number of entries at
    ''' dfPairKernTable and dfTrackKernTable.
    ''' </summary>
    Friend Structure ExtTextMetric
        Dim etmSize, etmPointSize, etmOrientation, etmMasterHeight, etmMinScale, etmMaxScale As Short
        Dim etmMasterUnits, etmCapHeight, etmXHeight, etmLowerCaseAscent, etmLowerCaseDescent As Short
        Dim etmSlant, etmSuperScript, etmSubScript, etmSuperScriptSize, etmSubScriptSize As Short
        Dim etmUnderlineOffset, etmUnderlineWidth, etmDUUOffset, etmDLUOffset, etmDUUWidth, etmDLUWidth As Short
        Dim etmStrikeOutOffset, etmStrikeOutWidth, etmKernPairs, etmKernTracks As Short
    End Structure

    ''' <summary>
    ''' One width for each character from dfFirstChar through dfLastChar, so 32 to 255 gives 224
    ''' entries.
    ''' </summary>
    Friend Structure ExtentTableEntry
        Dim width As Short
    End Structure

    ''' <summary>
    ''' 4 bytes for each pair.
    ''' </summary>
    Friend Structure KerningPairsEntry
        Dim kpFirst, kpSecond As Byte
        Dim kpKernAmount As Short
    End Structure

    ''' <summary>
    ''' 10 bytes for each track.
    ''' </summary>
    Friend Structure KerningTracksEntry
        Dim ktDegree, ktMinSize, ktMinAmount, ktMaxSize, ktMaxAmount As Short
    End Structure

#End Region

#Region "Shared types"

    ''' <summary>
    ''' The names read from the RT_FONT resources of a PE .fon by GetFontResource.
    ''' </summary>
    Friend Class FONTResData
        Public index, resError As Integer
        ''' <summary>
        ''' These arrays are declared without bounds, so each one is Nothing until it is sized.
        ''' </summary>
        Public resName(), copyright(), faceName() As String
        Public familyName As String
    End Class

    Friend Structure MacLanguageID
        Dim language As String
        Dim priority As Short
    End Structure

    Friend Structure WinLanguageID
        Dim languageID As Integer
        Dim language As String
        Dim priority As Short
    End Structure

    Friend Structure TransactionLog
        Dim intAction, intScope As Integer
        Dim strSrc, strDst As String
        Dim intFiles As Integer
    End Structure

    ''' <summary>
    ''' The actions of RenameAll, ProcessSubFolders, ValidateAll and ListAll, as LogDetails records
    ''' them.
    ''' </summary>
    Friend Enum Transaction
        Rename = 0
        Move = 1
        Copy = 2
        Validate = 3
        List = 4
    End Enum

    Friend Enum ScopeTypes
        Files = 0
        Folder = 1
        Tree = 2
    End Enum

    Friend Const EM_SETTABSTOPS As Integer = &HCB
    ''' <summary>
    ''' With DBT_DEVICEARRIVAL or DBT_DEVICEREMOVECOMPLETE, lParam points to a DEV_BROADCAST_HDR,
    ''' and only when its device type is DBT_DEVTYP_VOLUME can it be read as a DEV_BROADCAST_VOLUME.
    ''' </summary>
    Friend Const WM_DEVICECHANGE As Integer = &H219
    Friend Const DBT_DEVICEARRIVAL As Integer = &H8000
    Friend Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
    Friend Const DBT_DEVTYP_VOLUME As Integer = 2
    ''' <summary>
    ''' DBTF_MEDIA and DBTF_NET are bits tested in dbcv_flags.
    ''' </summary>
    Friend Const DBTF_MEDIA As Integer = 1
    Friend Const DBTF_NET As Integer = 2

    ''' <summary>
    ''' The toolbar items as shown (tbaActual) and in designer order (tbaDefault).
    ''' </summary>
    Friend tbaActual() As ToolStripItem
    Friend tbaDefault() As ToolStripItem

    ''' <summary>
    ''' Joins a folder and a file name, adding a separator only when the folder lacks one, so a
    ''' drive node such as "C:" and a folder ending in "\" both work.
    ''' </summary>
    Friend Function MakePath(ByVal folder As String, ByVal fileName As String) As String
        ' MakePath("C:", "a.ttf") and MakePath("C:\", "a.ttf") both give "C:\a.ttf". A Nothing
        ' folder throws.
        If folder.EndsWith("\") Then Return folder & fileName
        Return folder & "\" & fileName
    End Function

    ''' <summary>
    ''' Whether a move and copy path is a full one rather than a subfolder name: it holds a drive
    ''' colon, as "C:\Fonts" does, or starts at the root of a system whose separator is "/".
    ''' </summary>
    Friend Function IsFullCopyPath(ByVal copyPath As String) As Boolean
        ' "C:\Fonts" gives True. "Sorted\New" gives False and is treated as a subfolder name.
        ' "/mnt/fonts" gives True only where the directory separator is "/", so on Windows it
        ' gives False.
        Return copyPath.IndexOf(":") >= 0 OrElse (copyPath.StartsWith("/") AndAlso IO.Path.DirectorySeparatorChar = "/"c)
    End Function

    ''' <summary>
    ''' Sequential layout keeps the field order of the native header, 12 bytes, so
    ''' Marshal.PtrToStructure can read it from a message's lParam.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Friend Structure DEV_BROADCAST_HDR
        Dim dbch_size, dbch_devicetype, dbch_reserved As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure DEV_BROADCAST_VOLUME
        ''' <summary>
        ''' dbcv_unitmask has one bit per drive letter with bit 0 for A:, so &amp;H4 means C:.
        ''' dbcv_flags is a Short to match the native WORD.
        ''' </summary>
        Dim dbcv_size, dbcv_devicetype, dbcv_reserved, dbcv_unitmask As Integer
        Dim dbcv_flags As Short
    End Structure

    ''' <summary>
    ''' cbSize must be set to Marshal.SizeOf of this structure before ShellExecuteEx is called.
    ''' CharSet.Auto matches the ShellExecuteEx declaration, so the string fields are marshaled at
    ''' the width that entry point expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Friend Structure SHELLEXECUTEINFO
        Public cbSize As Integer
        Public fMask As Integer
        Public hwnd As IntPtr
        Public lpVerb, lpFile, lpParameters, lpDirectory As String
        Public nShow As Integer
        Public hInstApp, lpIDList As IntPtr
        Public lpClass As String
        Public hkeyClass As IntPtr
        Public dwHotKey As Integer
        Public hIcon, hProcess As IntPtr
    End Structure

#End Region

    ''' <summary>
    ''' The Windows API calls, declared as on Windows.
    ''' </summary>
    Friend NotInheritable Class NativeMethods

        ''' <summary>
        ''' The private constructor prevents instances, so the members are reached only as Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Return True to keep enumerating and False to stop. lpszName is either an integer ID in
        ''' the low word or a pointer to a name string.
        ''' </summary>
        Friend Delegate Function EnumResNameProcDelegate(ByVal hModule As IntPtr, ByVal lpszType As IntPtr, ByVal lpszName As IntPtr, ByVal lParam As IntPtr) As Boolean

        ''' <summary>
        ''' The handle returned must be released with FreeLibrary once resource reading is finished.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Friend Shared Function LoadLibraryEx(ByVal lpFileName As String, ByVal hFile As IntPtr, ByVal dwFlags As UInteger) As IntPtr
        End Function

        <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Friend Shared Function EnumResourceNames(ByVal hModule As IntPtr, ByVal lpszType As IntPtr, ByVal lpEnumFunc As EnumResNameProcDelegate, ByVal lParam As IntPtr) As <MarshalAs(UnmanagedType.Bool)> Boolean
        End Function

        ''' <summary>
        ''' Resource data is read in a set order: FindResource, then LoadResource on that result,
        ''' then LockResource for a pointer, with SizeofResource giving its byte count. IntPtr
        ''' parameters let integer IDs such as RT_FONT be passed as New IntPtr(8).
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Friend Shared Function FindResource(ByVal hModule As IntPtr, ByVal lpName As IntPtr, ByVal lpType As IntPtr) As IntPtr
        End Function

        <DllImport("kernel32.dll", SetLastError:=True)>
        Friend Shared Function SizeofResource(ByVal hModule As IntPtr, ByVal hResInfo As IntPtr) As UInteger
        End Function

        <DllImport("kernel32.dll", SetLastError:=True)>
        Friend Shared Function LoadResource(ByVal hModule As IntPtr, ByVal hResInfo As IntPtr) As IntPtr
        End Function

        <DllImport("kernel32.dll")>
        Friend Shared Function LockResource(ByVal hResData As IntPtr) As IntPtr
        End Function

        <DllImport("kernel32.dll", SetLastError:=True)>
        Friend Shared Function FreeLibrary(ByVal hModule As IntPtr) As <MarshalAs(UnmanagedType.Bool)> Boolean
        End Function

        ''' <summary>
        ''' Returns the number of fonts added, or 0 on failure. RemoveFontResource with the same
        ''' path undoes it.
        ''' </summary>
        <DllImport("gdi32.dll", CharSet:=CharSet.Unicode)>
        Friend Shared Function AddFontResource(ByVal lpszFilename As String) As Integer
        End Function

        <DllImport("gdi32.dll", CharSet:=CharSet.Unicode)>
        Friend Shared Function RemoveFontResource(ByVal lpszFilename As String) As <MarshalAs(UnmanagedType.Bool)> Boolean
        End Function

        <DllImport("gdi32.dll")>
        Friend Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
        End Function

        ''' <summary>
        ''' lParam is a single Integer passed ByRef, so a message that takes an array, such as
        ''' EM_SETTABSTOPS, can pass only one value, with wParam set to 1.
        ''' </summary>
        <DllImport("user32.dll")>
        Friend Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As Integer) As IntPtr
        End Function

        ''' <summary>
        ''' A return value above 32 means success, and smaller values are error codes.
        ''' </summary>
        <DllImport("shell32.dll", CharSet:=CharSet.Unicode)>
        Friend Shared Function ShellExecute(ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr
        End Function

        <DllImport("shell32.dll", CharSet:=CharSet.Auto)>
        Friend Shared Function ShellExecuteEx(ByRef lpExecInfo As SHELLEXECUTEINFO) As <MarshalAs(UnmanagedType.Bool)> Boolean
        End Function

        ''' <summary>
        ''' Like ShellExecute, a result above 32 means success.
        ''' </summary>
        <DllImport("shell32.dll", CharSet:=CharSet.Unicode)>
        Friend Shared Function FindExecutable(ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As String) As IntPtr
        End Function

    End Class

End Module

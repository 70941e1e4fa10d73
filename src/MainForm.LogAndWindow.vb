' Provides the main form's logging, formatting and window helpers. It records actions in a
' fixed-capacity log held in tlog and mintLogCount, and it formats 32-, 16- and 8-bit values as
' zero-padded hexadecimal. It also sets the tab stops of the name info box, shortens long
' directory paths for display, and keeps a normal window inside its screen's work area. The device
' handler refreshes everything when a volume arrives or is removed, unless mstrBatchCmd holds
' text, and then passes every message on to the base form. PopulateArrays fills the lookup tables
' that turn font extensions, name-record numbers and Macintosh and Windows language codes into
' labels with ranking numbers.
Option Explicit On 

Imports System.ComponentModel
Imports System.Windows
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Runtime
Imports FontRenamer.MainModule

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Copies the five arguments into the next free tlog slot in one step, so an entry is either
    ''' stored whole or not at all; nothing is returned, and what happens to a full log is settled
    ''' by the check below.
    ''' </summary>
    Private Sub LogDetails(ByVal intAction As Integer, ByVal intScope As Integer, ByVal strSrc As String, ByVal strDst As String, ByVal intFiles As Integer)
        ' Once mintLogCount passes UB_TLOG, further actions are dropped without notice and
        ' mintLogCount stays at UB_TLOG + 1. The log keeps the earliest entries, not the latest.
        If mintLogCount <= UB_TLOG Then
            With tlog(mintLogCount)
                .intAction = intAction
                .intScope = intScope
                .strSrc = strSrc
                .strDst = strDst
                .intFiles = intFiles
            End With
            ' mintLogCount always points at the next free slot, so it also counts the logged
            ' entries.
            mintLogCount = mintLogCount + 1
        End If
    End Sub
    ''' <summary>
    ''' Splits a 32-bit value into its upper and lower 16 bits with integer division and Mod by
    ''' 65536, then pads each half to four digits, so non-negative input always yields eight digits.
    ''' Example: 70000 gives halves 1 and 4464, formatted as "0001" and "1170", so the result is
    ''' "00011170". L is ByRef but never assigned, so the caller's variable is left unchanged.
    ''' </summary>
    Private Shared Function iHex(ByRef L As Integer) As String
        Dim sHigh As String, sLow As String
        sHigh = Hex$(L \ 65536)
        ' Hex$ drops leading zeros, so each branch restores them up to four characters; a half
        ' that already has four digits passes through as it is.
        If sHigh.Length = 3 Then
            sHigh = "0" & sHigh
        ElseIf sHigh.Length = 2 Then
            sHigh = "00" & sHigh
        ElseIf sHigh.Length = 1 Then
            sHigh = "000" & sHigh
        ElseIf sHigh.Length = 0 Then
            sHigh = "0000"
        End If

        ' For non-negative L, the remainder lies between 0 and 65535, so four digits always
        ' suffice.
        sLow = Hex$(L Mod 65536)
        If sLow.Length = 3 Then
            sLow = "0" & sLow
        ElseIf sLow.Length = 2 Then
            sLow = "00" & sLow
        ElseIf sLow.Length = 1 Then
            sLow = "000" & sLow
        ElseIf sLow.Length = 0 Then
            sLow = "0000"
        End If
        Return sHigh & sLow
    End Function
    ''' <summary>
    ''' Returns exactly four hex digits for any Short. Positive values reach at most 7FFF, and Hex$
    ''' shows negative Shorts in 16-bit two's complement (8000 to FFFF), so only zero padding is
    ''' ever needed. Example: 10 gives "A", which is padded to "000A".
    ''' </summary>
    Private Shared Function sHex(ByRef i As Short) As String
        Dim s As String
        s = Hex$(i)
        If s.Length = 3 Then
            s = "0" & s
        ElseIf s.Length = 2 Then
            s = "00" & s
        ElseIf s.Length = 1 Then
            s = "000" & s
        ElseIf s.Length = 0 Then
            s = "0000"
        End If
        Return s
    End Function
    ''' <summary>
    ''' A Byte spans 0 to 255, so Hex$ returns one or two digits and the result always has exactly
    ''' two: 5 becomes "05" and 255 stays "FF".
    ''' </summary>
    Private Shared Function bHex(ByRef b As Byte) As String
        Dim s As String
        s = Hex$(b)
        If s.Length = 1 Then
            s = "0" & s
        ElseIf s.Length = 0 Then
            s = "00"
        End If
        Return s
    End Function
    ''' <summary>
    ''' Sets three tab stops in the font name info box so its labels and values line up in columns,
    ''' and widens the second and third stops as the tree view's font grows.
    ''' </summary>
    Private Sub SetTabStops()
        Dim my_tabs(2) As Integer
        Dim my_factor As Single
        ' Set tab stops using DS_* metrics:
        '   155 = .lblCopyright.Left  = .txtCopyright.Left
        '   205 = .lblFullFontName.Left
        '   255 = .txtVersion.Left
        my_factor = (1 + (tvDirs.Font.Size / 8)) / 2
        ' my_factor lies halfway between 1 and size/8. Size 8 gives 1, and size 12 gives 1.25,
        ' making the stops 155, 256 and 319 (CInt rounds 256.25 and 318.75). The first stop never
        ' scales.
        my_tabs(0) = 155
        my_tabs(1) = CInt(205 * my_factor)
        my_tabs(2) = CInt(255 * my_factor)
        ' Sends a count of 3 together with the first array element. The call relies on the
        ' SendMessage declaration passing that element by reference, so the control reads three
        ' consecutive integers; EM_SETTABSTOPS measures the stops in dialog template units, not
        ' pixels.
        NativeMethods.SendMessage(txtFontNameInfo.Handle, EM_SETTABSTOPS, CType(3, IntPtr), my_tabs(0))
        ' The repaint makes text already in the box redraw with the new stops.
        txtFontNameInfo.Refresh()
    End Sub
    ''' <summary>
    ''' Shortens paths longer than 50 characters to their first three characters, a spaced ellipsis
    ''' and the part from the last backslash on. Example:
    ''' "D:\Projects\Typography\Collections\Vintage\Type1Fonts" has 53 characters and becomes "D:\ .
    ''' . . \Type1Fonts". Paths of 50 characters or fewer come back unchanged.
    ''' </summary>
    Private Shared Function AbbrevDir(ByVal s As String) As String
        Dim i As Integer
        If s.Length > 50 Then
            i = s.LastIndexOf("\")
            ' When there is no backslash, or the last one sits at index 2 as in a drive root
            ' followed by one long name, nothing can be elided, so the whole path is returned. The
            ' shortened result can still exceed 50 characters when its last part is long.
            If i > -1 AndAlso Not i = 2 Then
                Return s.Substring(0, 3) & " . . . " & s.Substring(i)
            End If
        End If
        Return s
    End Function
    ''' <summary>
    ''' Keeps a normal window inside the work area of its screen. Each axis is handled in the same
    ''' order: shrink the size to fit, pull the far edge back in, then clamp the near edge, so the
    ''' near edge wins if anything still overlaps. Example: with a work area from 0 that is 1040
    ''' high, a form at top 900 with height 400 ends 260 past the bottom and is moved to top 640.
    ''' </summary>
    Private Sub CheckWindowPlacement()
        ' A maximized window already fills the work area, so its bounds are left alone.
        If WindowState = FormWindowState.Maximized Then Exit Sub
        If Me.Height > Screen.GetWorkingArea(Me).Height Then
            If WindowState <> FormWindowState.Maximized Then
                Me.Height = Screen.GetWorkingArea(Me).Height
                Me.Top = Screen.GetWorkingArea(Me).Top
            End If
        End If
        If Me.Top + Me.Height > Screen.GetWorkingArea(Me).Top + Screen.GetWorkingArea(Me).Height Then
            Me.Top = Screen.GetWorkingArea(Me).Top + Screen.GetWorkingArea(Me).Height - Me.Height
        End If
        ' This check runs after the bottom adjustment, so when both edges cannot fit, the top
        ' edge, which carries the title bar, stays visible.
        If Me.Top < Screen.GetWorkingArea(Me).Top Then Me.Top = Screen.GetWorkingArea(Me).Top
        ' Width is handled exactly like height, with Left taking the place of Top.
        If Me.Width > Screen.GetWorkingArea(Me).Width Then
            If WindowState <> FormWindowState.Maximized Then
                Me.Width = Screen.GetWorkingArea(Me).Width
                Me.Left = Screen.GetWorkingArea(Me).Left
            End If
        End If
        If Me.Left + Me.Width > Screen.GetWorkingArea(Me).Left + Screen.GetWorkingArea(Me).Width Then
            Me.Left = Screen.GetWorkingArea(Me).Left + Screen.GetWorkingArea(Me).Width - Me.Width
        End If
        If Me.Left < Screen.GetWorkingArea(Me).Left Then Me.Left = Screen.GetWorkingArea(Me).Left
    End Sub
    ''' <summary>
    ''' Watches for volumes being added or removed and refreshes the form when a qualifying volume
    ''' changes. Every message, whether handled or not, is passed on to the base class at the end,
    ''' so normal window processing still happens.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Only a device change message carries a device event in WParam.
        Select Case If(m.Msg = WM_DEVICECHANGE, m.WParam.ToInt32, 0)

            ' DBT_DEVICEARRIVAL and DBT_DEVICEREMOVECOMPLETE are nonzero, so the 0 substituted for
            ' other messages matches neither case.
            Case DBT_DEVICEARRIVAL
                Dim dbch As DEV_BROADCAST_HDR
                ' LParam may point to one of several broadcast structures, so only the common
                ' header is read first. The larger volume layout is read only after the header
                ' reports a volume.
                dbch = DirectCast(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_HDR)), DEV_BROADCAST_HDR)
                With dbch
                    If .dbch_devicetype = DBT_DEVTYP_VOLUME Then
                        Dim dbcv As DEV_BROADCAST_VOLUME
                        dbcv = DirectCast(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_VOLUME)), DEV_BROADCAST_VOLUME)
                        With dbcv
                            ' A refresh follows for media changes, network volumes, and plain
                            ' volumes whose flags are zero; flags that carry only other bits are
                            ' ignored.
                            If (.dbcv_flags And DBTF_MEDIA) <> 0 OrElse (.dbcv_flags And DBTF_NET) <> 0 OrElse .dbcv_flags = 0 Then
                                ' While mstrBatchCmd holds any text, no refresh runs, so the tree
                                ' stays as it is.
                                If mstrBatchCmd = "" Then RefreshAll()
                            End If
                        End With
                    End If
                End With

            ' Removal repeats the arrival checks exactly, so both events refresh under the same
            ' conditions.
            Case DBT_DEVICEREMOVECOMPLETE
                Dim dbch As DEV_BROADCAST_HDR
                dbch = DirectCast(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_HDR)), DEV_BROADCAST_HDR)
                With dbch
                    If .dbch_devicetype = DBT_DEVTYP_VOLUME Then
                        Dim dbcv As DEV_BROADCAST_VOLUME
                        dbcv = DirectCast(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_VOLUME)), DEV_BROADCAST_VOLUME)
                        With dbcv
                            If (.dbcv_flags And DBTF_MEDIA) <> 0 OrElse (.dbcv_flags And DBTF_NET) <> 0 OrElse .dbcv_flags = 0 Then
                                If mstrBatchCmd = "" Then RefreshAll()
                            End If
                        End With
                    End If
                End With

        End Select
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Fills the lookup tables in place. The arrays must already be dimensioned to at least
    ''' strT1Ext(UB_T1EXT), strNameID(UB_NAMEID), mlid(UB_MLID) and wlid(UB_WLID), or the first
    ''' out-of-range assignment throws.
    ''' </summary>
    Private Sub PopulateArrays()

        ' Seven file extensions of the Type 1 font family fill indices 0 to 6.
        strT1Ext(0) = ".pfb"
        strT1Ext(1) = ".pfm"
        strT1Ext(2) = ".afm"
        strT1Ext(3) = ".inf"
        strT1Ext(4) = ".mmm"
        strT1Ext(5) = ".amm"
        strT1Ext(6) = ".pfa"

        strNameID(0) = "copyright:"
        strNameID(1) = "family name:"
        strNameID(2) = "subfamily name:"
        strNameID(3) = "unique ID:"
        strNameID(4) = "full font name:"
        strNameID(5) = "version:"
        strNameID(6) = "PostScript name:"
        strNameID(7) = "trademark:"
        strNameID(8) = "manufacturer:"
        strNameID(9) = "designer:"
        strNameID(10) = "description:"
        strNameID(11) = "vendor URL:"
        strNameID(12) = "designer URL:"
        strNameID(13) = "license:"
        strNameID(14) = "license info URL:"
        strNameID(15) = "reserved:"
        strNameID(16) = "preferred family:"
        strNameID(17) = "preferred subfam:"
        strNameID(18) = "compatible name:"
        strNameID(19) = "sample text:"
        strNameID(20) = "PS findfont name:"
        strNameID(21) = "WWS family:"
        strNameID(22) = "WWS subfamily:"

        ' Indices follow the Macintosh language codes of the name table (0 English, 1 French, 2
        ' German and so on), and every label ends with a space.
        mlid(0).language = "English "
        mlid(1).language = "French "
        mlid(2).language = "German "
        mlid(3).language = "Italian "
        mlid(4).language = "Dutch "
        mlid(5).language = "Swedish "
        mlid(6).language = "Spanish "
        mlid(7).language = "Danish "
        mlid(8).language = "Portugese "
        mlid(9).language = "Norwegian "
        mlid(10).language = "Hebrew "
        mlid(11).language = "Japanese "
        mlid(12).language = "Arabic "
        mlid(13).language = "Finnish "
        mlid(14).language = "Greek "
        mlid(15).language = "Icelandic "
        mlid(16).language = "Maltese "
        mlid(17).language = "Turkish "
        mlid(18).language = "Yugoslvn "
        mlid(19).language = "Chinese "
        mlid(20).language = "Urdu "
        mlid(21).language = "Hindi "
        mlid(22).language = "Thai "
        mlid(23).language = "Korean "
        mlid(24).language = "Lithuan "
        mlid(25).language = "Polish "
        mlid(26).language = "Hungarian "
        mlid(27).language = "Estonian "
        mlid(28).language = "Latvian "
        mlid(29).language = "Sami "
        mlid(30).language = "Faeroese "
        mlid(31).language = "Farsi "
        mlid(32).language = "Russian "
        mlid(33).language = "Smpl Chin "
        mlid(34).language = "Flemish "
        mlid(35).language = "Ir Gael "
        mlid(36).language = "Albanian "
        mlid(37).language = "Romanian "
        mlid(38).language = "Czech "
        mlid(39).language = "Slovak "
        mlid(40).language = "Slovenian "
        mlid(41).language = "Yiddish "
        mlid(42).language = "Serbian "
        mlid(43).language = "Macedon "
        mlid(44).language = "Bulgarian "
        mlid(45).language = "Ukrainian "
        mlid(46).language = "Byeloruss "
        mlid(47).language = "Uzbek "
        mlid(48).language = "Kazakh "
        mlid(49).language = "Azrbjni "
        mlid(50).language = "AzrbjnAr "
        mlid(51).language = "Armenian "
        mlid(52).language = "Georgian "
        mlid(53).language = "Moldavian "
        mlid(54).language = "Kirghiz "
        mlid(55).language = "Tajiki "
        mlid(56).language = "Turkmen "
        mlid(57).language = "Mongolian "
        mlid(58).language = "MongolCyr "
        mlid(59).language = "Pashto "
        mlid(60).language = "Kurdish "
        mlid(61).language = "Kashmiri "
        mlid(62).language = "Sindhi "
        mlid(63).language = "Tibetan "
        mlid(64).language = "Nepali "
        mlid(65).language = "Sanskrit "
        mlid(66).language = "Marathi "
        mlid(67).language = "Bengali "
        mlid(68).language = "Assamese "
        mlid(69).language = "Gujarati "
        mlid(70).language = "Punjabi "
        mlid(71).language = "Oriya "
        mlid(72).language = "Malayalam "
        mlid(73).language = "Kannada "
        mlid(74).language = "Tamil "
        mlid(75).language = "Telugu "
        mlid(76).language = "Sinhalese "
        mlid(77).language = "Burmese "
        mlid(78).language = "Khmer "
        mlid(79).language = "Lao "
        mlid(80).language = "Vietnam "
        mlid(81).language = "Indones "
        mlid(82).language = "Tagalog "
        mlid(83).language = "MalayRom "
        mlid(84).language = "MalayAr "
        mlid(85).language = "Amharic "
        mlid(86).language = "Tigrinya "
        mlid(87).language = "Galla "
        mlid(88).language = "Somali "
        mlid(89).language = "Swahili "
        mlid(90).language = "Ruanda "
        mlid(91).language = "Rundi "
        mlid(92).language = "Chewa "
        mlid(93).language = "Malagasy "
        mlid(94).language = "Esperanto "
        Dim i As Integer
        ' Codes 95 to 127 have no language in the Macintosh numbering, so they share one
        ' placeholder label; this keeps codes 128 and above aligned with their indices.
        For i = 95 To 127
            mlid(i).language = "Oth Lang "
        Next i

        mlid(128).language = "Welsh "
        mlid(129).language = "Basque "
        mlid(130).language = "Catalan "
        mlid(131).language = "Latin "
        mlid(132).language = "Quechua "
        mlid(133).language = "Guarani "
        mlid(134).language = "Aymara "
        mlid(135).language = "Tatar "
        mlid(136).language = "Uighur "
        mlid(137).language = "Dzongkha "
        mlid(138).language = "JavaRom "
        mlid(139).language = "SundanRom "
        mlid(140).language = "Galician "
        mlid(141).language = "Afrikaans "
        mlid(142).language = "Breton "
        mlid(143).language = "Inuktitut "
        mlid(144).language = "ScotGael "
        mlid(145).language = "ManxGael "
        mlid(146).language = "IrGaelScr "
        mlid(147).language = "Tongan "
        mlid(148).language = "GreekPoly "
        mlid(149).language = "Greenlndc "
        mlid(150).language = "AzrbjnRom "

        ' Macintosh ranking: 3 for English, 7 for the languages at 1 to 6, 8, 9 and 13, and 11 for
        ' all others, including Danish at 7. Together with the Windows values 1, 5 and 9 set
        ' below, the two tables interleave on one odd-numbered scale: Windows English 1, Macintosh
        ' English 3, Windows 5, Macintosh 7, Windows 9, Macintosh 11.
        mlid(0).priority = 3
        mlid(1).priority = 7
        mlid(2).priority = 7
        mlid(3).priority = 7
        mlid(4).priority = 7
        mlid(5).priority = 7
        mlid(6).priority = 7
        mlid(7).priority = 11
        mlid(8).priority = 7
        mlid(9).priority = 7
        mlid(10).priority = 11
        mlid(11).priority = 11
        mlid(12).priority = 11
        mlid(13).priority = 7
        ' Every index from 14 up to UB_MLID receives 11, whatever its label.
        For i = 14 To UB_MLID
            mlid(i).priority = 11
        Next i

        ' In a Windows language ID, the low ten bits give the primary language and the upper bits
        ' give the region. That is why entries 0 to 11 all end in 09: &H409 and &H809 differ only
        ' above bit 9.
        wlid(0).languageID = &H409 'US
        wlid(1).languageID = &H809 'UK
        wlid(2).languageID = &HC09 'AU
        wlid(3).languageID = &H1009 'CA
        wlid(4).languageID = &H1809 'Irl
        wlid(5).languageID = &H1409 'NZ
        wlid(6).languageID = &H2809 'Blz
        wlid(7).languageID = &H2409 'Cb
        wlid(8).languageID = &H2009 'Jm
        wlid(9).languageID = &H3409 'Phi
        wlid(10).languageID = &H1C09 'ZA
        wlid(11).languageID = &H2C09 'TT
        wlid(12).languageID = &H42D
        wlid(13).languageID = &H403
        wlid(14).languageID = &H813 'Belg
        wlid(15).languageID = &H413 'Netherlands * MAIN *
        wlid(16).languageID = &H40B
        wlid(17).languageID = &H80C 'Belg
        wlid(18).languageID = &HC0C 'CA
        wlid(19).languageID = &H40C '* MAIN *
        wlid(20).languageID = &H140C 'Lux
        wlid(21).languageID = &H100C 'Swi
        wlid(22).languageID = &HC07 'Aus
        wlid(23).languageID = &H407 '* MAIN *
        wlid(24).languageID = &H1407 'Lcht
        wlid(25).languageID = &H1007 'Lux
        wlid(26).languageID = &H807 'Swi
        wlid(27).languageID = &H410 'Italy
        wlid(28).languageID = &H810 'Swi
        wlid(29).languageID = &H414 'Bokmal
        wlid(30).languageID = &H814 'Nynorsk
        wlid(31).languageID = &H416 'Br
        wlid(32).languageID = &H816 'Portugal
        wlid(33).languageID = &H2C0A 'Arg
        wlid(34).languageID = &H400A 'Bol
        wlid(35).languageID = &H340A 'Chl
        wlid(36).languageID = &H240A 'Col
        wlid(37).languageID = &H140A 'CR
        wlid(38).languageID = &H1C0A 'Dom
        wlid(39).languageID = &H300A 'Ecu
        wlid(40).languageID = &H440A 'Sal
        wlid(41).languageID = &H100A 'Gua
        wlid(42).languageID = &H480A 'Hon
        wlid(43).languageID = &H80A 'Mex
        wlid(44).languageID = &H4C0A 'Nic
        wlid(45).languageID = &H180A 'Pan
        wlid(46).languageID = &H3C0A 'Par
        wlid(47).languageID = &H280A 'Per
        wlid(48).languageID = &H500A 'PR
        wlid(49).languageID = &H40A 'Trad
        wlid(50).languageID = &HC0A 'Spain
        wlid(51).languageID = &H380A 'Ury
        wlid(52).languageID = &H200A 'Ven
        wlid(53).languageID = &H81D 'Fin
        wlid(54).languageID = &H41D 'Sweden
        wlid(55).languageID = &H436
        wlid(56).languageID = &H41C
        wlid(57).languageID = &H1401 'Alg
        wlid(58).languageID = &H3C01 'Bah
        wlid(59).languageID = &HC01 'Egt
        wlid(60).languageID = &H801 'Irq
        wlid(61).languageID = &H2C01 'Jor
        wlid(62).languageID = &H3401 'Kuw
        wlid(63).languageID = &H3001 'Lleb
        wlid(64).languageID = &H1001 'Lib
        wlid(65).languageID = &H1801 'Mor
        wlid(66).languageID = &H2001 'Oma
        wlid(67).languageID = &H4001 'Qat
        wlid(68).languageID = &H401 'Sau
        wlid(69).languageID = &H2801 'Syr
        wlid(70).languageID = &H1C01 'Tun
        wlid(71).languageID = &H3801 'UAE
        wlid(72).languageID = &H2401 'Yem
        wlid(73).languageID = &H42B
        wlid(74).languageID = &H82C 'Azeri Cyril
        wlid(75).languageID = &H42C 'Azeri Latin
        wlid(76).languageID = &H423
        wlid(77).languageID = &H402
        wlid(78).languageID = &H804 'Sng
        wlid(79).languageID = &HC04 'HK
        wlid(80).languageID = &H1404 'SAR Macao
        wlid(81).languageID = &H1004 'Singapore
        wlid(82).languageID = &H404 'Taiwan
        wlid(83).languageID = &H41A
        wlid(84).languageID = &H405
        wlid(85).languageID = &H406
        wlid(86).languageID = &H425
        wlid(87).languageID = &H438
        wlid(88).languageID = &H429
        wlid(89).languageID = &H42F
        wlid(90).languageID = &H83C
        wlid(91).languageID = &H43C
        wlid(92).languageID = &H408
        wlid(93).languageID = &H40D
        wlid(94).languageID = &H439
        wlid(95).languageID = &H40E
        wlid(96).languageID = &H40F
        wlid(97).languageID = &H421
        wlid(98).languageID = &H411
        wlid(99).languageID = &H412
        wlid(100).languageID = &H426
        wlid(101).languageID = &H427
        wlid(102).languageID = &H83E 'Malay Brunean
        wlid(103).languageID = &H43E
        wlid(104).languageID = &H43A
        wlid(105).languageID = &H44E
        wlid(106).languageID = &H415
        wlid(107).languageID = &H417
        wlid(108).languageID = &H818 'Romanian Moldovo
        wlid(109).languageID = &H418
        wlid(110).languageID = &H819 'Russian Moldovo
        wlid(111).languageID = &H419
        wlid(112).languageID = &H44F
        wlid(113).languageID = &HC1A 'Serbo-Croatian Cryillic
        wlid(114).languageID = &H81A 'Serbo-Croatian Latin
        wlid(115).languageID = &H432
        wlid(116).languageID = &H41B
        wlid(117).languageID = &H424
        wlid(118).languageID = &H42E
        wlid(119).languageID = &H430 ' Sutu
        wlid(120).languageID = &H441
        wlid(121).languageID = &H449
        wlid(122).languageID = &H444
        wlid(123).languageID = &H41E
        wlid(124).languageID = &H431
        wlid(125).languageID = &H41F
        wlid(126).languageID = &H422
        wlid(127).languageID = &H420
        wlid(128).languageID = &H843 'Uzbek Cyril
        wlid(129).languageID = &H443 'Uzbek Latin
        wlid(130).languageID = &H42A
        wlid(131).languageID = &H434
        wlid(132).languageID = &H43D
        wlid(133).languageID = &H435

        ' Labels correspond to languageID by index, so an entry's ID and its name must always be
        ' changed together.
        wlid(0).language = "US English "
        wlid(1).language = "UK English "
        wlid(2).language = "AU English "
        wlid(3).language = "CA English "
        wlid(4).language = "IE English "
        wlid(5).language = "NZ English "
        wlid(6).language = "BZ English "
        wlid(7).language = "CB English "
        wlid(8).language = "JM English "
        wlid(9).language = "PH English "
        wlid(10).language = "ZA English "
        wlid(11).language = "TT English "
        wlid(12).language = "Basque "
        wlid(13).language = "Catalan "
        wlid(14).language = "Belg Dutch "
        wlid(15).language = "Neth Dutch "
        wlid(16).language = "Finnish "
        wlid(17).language = "Belg French "
        wlid(18).language = "Can French "
        wlid(19).language = "French "
        wlid(20).language = "Lux French "
        wlid(21).language = "Swi French "
        wlid(22).language = "Aus German "
        wlid(23).language = "German "
        wlid(24).language = "Lcht German "
        wlid(25).language = "Lux German "
        wlid(26).language = "Swi German "
        wlid(27).language = "Italian "
        wlid(28).language = "Swi Italian "
        wlid(29).language = "Bokmal "
        wlid(30).language = "Nynorsk "
        wlid(31).language = "Brz Portugese "
        wlid(32).language = "Portuguese "
        wlid(33).language = "Arg Spanish "
        wlid(34).language = "Bol Spanish "
        wlid(35).language = "Chl Spanish "
        wlid(36).language = "Col Spanish "
        wlid(37).language = "CR Spanish "
        wlid(38).language = "Dom Spanish "
        wlid(39).language = "Ecu Spanish "
        wlid(40).language = "Sal Spanish "
        wlid(41).language = "Guat Spanish "
        wlid(42).language = "Hon Spanish "
        wlid(43).language = "Mex Spanish "
        wlid(44).language = "Nic Spanish "
        wlid(45).language = "Pan Spanish "
        wlid(46).language = "Par Spanish "
        wlid(47).language = "Per Spanish "
        wlid(48).language = "PR Spanish "
        wlid(49).language = "Trad Spanish "
        wlid(50).language = "Spanish "
        wlid(51).language = "Ury Spanish "
        wlid(52).language = "Ven Spanish "
        wlid(53).language = "Fin Swedish "
        wlid(54).language = "Swedish "
        wlid(55).language = "Afrikaans "
        wlid(56).language = "Albanian "
        wlid(57).language = "Alg Arabic "
        wlid(58).language = "Bah Arabic "
        wlid(59).language = "Egpt Arabic "
        wlid(60).language = "Irq Arabic "
        wlid(61).language = "Jor Arabic "
        wlid(62).language = "Kuw Arabic "
        wlid(63).language = "Leb Arabic "
        wlid(64).language = "Lib Arabic "
        wlid(65).language = "Mor Arabic "
        wlid(66).language = "Omn Arabic "
        wlid(67).language = "Qat Arabic "
        wlid(68).language = "Sau Arabic "
        wlid(69).language = "Syr Arabic "
        wlid(70).language = "Tun Arabic "
        wlid(71).language = "UAE Arabic "
        wlid(72).language = "Yem Arabic "
        wlid(73).language = "Armenian "
        wlid(74).language = "Azeri Cyril "
        wlid(75).language = "Azeri Latin "
        wlid(76).language = "Belarusian "
        wlid(77).language = "Bulgarian "
        wlid(78).language = "Chinese "
        wlid(79).language = "HK Chinese "
        wlid(80).language = "Mac Chinese "
        wlid(81).language = "Sng Chinese "
        wlid(82).language = "Tai Chinese "
        wlid(83).language = "Croatian "
        wlid(84).language = "Czech "
        wlid(85).language = "Danish "
        wlid(86).language = "Estonian "
        wlid(87).language = "Faroese "
        wlid(88).language = "Farsi "
        wlid(89).language = "Macedonian "
        wlid(90).language = "Ire Gaelic "
        wlid(91).language = "Gaelic "
        wlid(92).language = "Greek "
        wlid(93).language = "Hebrew "
        wlid(94).language = "Hindi "
        wlid(95).language = "Hungarian "
        wlid(96).language = "Icelandic "
        wlid(97).language = "Indonesian "
        wlid(98).language = "Japanese "
        wlid(99).language = "Korean "
        wlid(100).language = "Latvian "
        wlid(101).language = "Lithuanian "
        wlid(102).language = "Brun Malay "
        wlid(103).language = "Malay "
        wlid(104).language = "Maltese "
        wlid(105).language = "Marathi "
        wlid(106).language = "Polish "
        wlid(107).language = "Raeto "
        wlid(108).language = "Mol Romania "
        wlid(109).language = "Romanian "
        wlid(110).language = "Mol Russian "
        wlid(111).language = "Russian "
        wlid(112).language = "Sanskrit "
        wlid(113).language = "Serbn Cyril "
        wlid(114).language = "Serbn Latin "
        wlid(115).language = "Setsuana "
        wlid(116).language = "Slovak "
        wlid(117).language = "Slovenian "
        wlid(118).language = "Sorbian "
        wlid(119).language = "Sutu "
        wlid(120).language = "Swahili "
        wlid(121).language = "Tamil "
        wlid(122).language = "Tatar "
        wlid(123).language = "Thai "
        wlid(124).language = "Tsonga "
        wlid(125).language = "Turkish "
        wlid(126).language = "Ukrainian "
        wlid(127).language = "Urdu "
        wlid(128).language = "Uzbek Cyril "
        wlid(129).language = "Uzbek Latin "
        wlid(130).language = "Vietnamese "
        wlid(131).language = "Xhosa "
        wlid(132).language = "Yiddish "
        wlid(133).language = "Zulu "

        ' The English variants at 0 to 11 rank 1, entries 12 to 54 (mostly western European) rank
        ' 5, and everything from 55 up to UB_WLID ranks 9.
        For i = 0 To 11
            wlid(i).priority = 1
        Next i
        For i = 12 To 54
            wlid(i).priority = 5
        Next i
        For i = 55 To UB_WLID
            wlid(i).priority = 9
        Next i

    End Sub
End Class

' Declares the main window's controls and the private state its members share: list boxes, menu
' items and an image list bound WithEvents, old and new values split into directory, base name and
' extension, option flags, and fixed codes for name status, operation mode and file scope. Private
' fields are reachable only from this class, and Friend ones from anywhere in the assembly.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to the control held here, and
    ''' assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents cmnuDirExpandSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuDirCollapseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstFilesAlt As System.Windows.Forms.ListBox
    Friend WithEvents imgMain As System.Windows.Forms.ImageList
    Friend WithEvents mnuViewShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewHiddenFolders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewSystemFolders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewHiddenFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewSystemFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tvDirsAlt As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Old and new names are each kept as three parts (directory, base and extension) rather than
    ''' as whole paths.
    ''' </summary>
    Private mstrOldDir As String
    Private mstrOldBase As String
    Private mstrOldExt As String
    Private mstrNewDir As String
    Private mstrNewBase As String
    Private mstrNewExt As String
    Private mstrFontInfo As String
    Private mstrLogPath As String
    Private mstrXrefPath As String
    Private mstrBatchCmd As String
    Private mstrTopLogPath As String
    Private mblnDirPassed As Boolean
    Private mblnDupFound As Boolean
    Private mblnSecondPass As Boolean
    Private mblnRelPath As Boolean
    Private mblnABEND As Boolean
    Private mblnNoTexture As Boolean
    Private mblnTexture As Boolean
    Private mblnSubFolders As Boolean
    Private mblnDrvCDROM As Boolean
    Private mblnHexDump As Boolean
    Private mblnRecentOS As Boolean
    Private mblnBatchError As Boolean
    Private mblnTrueType As Boolean
    Private mblnOpenType As Boolean
    Private mblnType1 As Boolean
    Private mblnBitmapped As Boolean
    Private mblnEPS As Boolean
    Private cStatusLeft As Integer
    Private cStatusTop As Integer
    ''' <summary>
    ''' With no initializer this starts as Nothing, so a Stopwatch must be created before it is
    ''' used.
    ''' </summary>
    Private stopWatch As System.Diagnostics.Stopwatch
    Private mintExitCode As Integer
    Private mintMenuHeight As Integer   ' the main menu's height, given back when it shows again
    Private mbytFontResource As Byte()
    Private intNameStatus As Integer
    ''' <summary>
    ''' UNKNOWN_NAME is -1, set apart from the other status codes, which run from 0 to 3.
    ''' </summary>
    Private Const UNKNOWN_NAME As Integer = -1
    Private Const VALID_NAME As Integer = 0
    Private Const BAD_NAME As Integer = 1
    Private Const ERROR_NAME As Integer = 2
    Private Const INVALID_FONT As Integer = 3
    Private Const UB_NAMEID As Integer = 22
    Private Const UB_MLID As Integer = 150
    Private Const UB_WLID As Integer = 133
    Private Const UB_STATS As Integer = 6
    Private Const UB_T1EXT As Integer = 6
    Private Const UB_TLOG As Integer = 1000
    Private Const LOG_FILE As String = "FontRenamer.log"
    Private Const XREF_FILE As String = "FontRenamer.htm"
    Private Const ERRORLOG_FILE As String = "ErrorLog.txt"
    Private Const RENAME_IN_PLACE As Integer = 0
    Private Const MOVE_AND_RENAME As Integer = 1
    Private Const COPY_AND_RENAME As Integer = 2
    Private Const VALIDATE_ALL As Integer = 3
    Private Const LIST_ALL As Integer = 4
    ''' <summary>
    ''' These scope codes reuse the values 0 to 2 that the mode codes above also take, so a bare
    ''' number shows which set it belongs to only from where it is used.
    ''' </summary>
    Private Const SELECTED_FILES As Integer = 0
    Private Const ALL_FILES As Integer = 1
    Private Const ALL_SUBFOLDERS As Integer = 2
    Private Const ERROR_LOG_ERR As Integer = 1234
    Private Const MY_DPI As Integer = 120
    Private Const MY_DEFAULT_HEIGHT As Integer = 550
    Private Const MY_DEFAULT_WIDTH As Integer = 500
    ''' <summary>
    ''' Unlike the MY_ constants, these are plain fields, so they can be set at run time, and they
    ''' read 0 until they are.
    ''' </summary>
    Private DEFAULT_HEIGHT As Integer
    Private DEFAULT_WIDTH As Integer
    Private Const DEFAULT_FONTNAME As String = "Arial"
    Private Const DEFAULT_FONTSIZE As Integer = 8
    Private Const DEFAULT_FONTSTYLE As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
    Private Const DEFAULT_FORECOLOR As Integer = -16777216
    Private Const DEFAULT_BACKCOLOR As Integer = -24
    Private Const MAX_DUP_FILES As Integer = 9999
    Private selectedTextSrc As String
    Private selectionStartSrc As Integer
    Private selectionLengthSrc As Integer
    Private Const MAX_MRU As Integer = 4
    Private indexOfItem As Integer
    ''' <summary>
    ''' As a Rectangle structure, this starts with all members zero rather than as Nothing.
    ''' </summary>
    Private dragBox As System.Drawing.Rectangle
    Private mintLogCount As Integer
End Class

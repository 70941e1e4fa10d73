Imports System.IO
''' <summary>
''' Options dialog. The Friend fields are the settings the rest of the program reads. The controls
''' are only an editing copy: SaveOptionControls moves them into the fields, and
''' InitializeOptionControls fills them from the fields.
''' </summary>
Friend NotInheritable Class OptionsForm

#Region "Variables and constants"
    ' Declarations for frmMain to use
    Friend gshrCompatOpt As Short   ' 0=ASCII, 1=ANSI, 2=Unicode
    ''' <summary>
    ''' Either a bare folder name (default DEFAULT_COPYPATH) or a drive-qualified full path, as
    ''' checked in btnOK.
    ''' </summary>
    Friend gstrCopyPath As String    ' Path for MoveToCopy and CopyFiles
    Friend gblnDocFilesOpt As Boolean   ' Do you want to rename associated document files?
    Friend gblnImageFilesOpt As Boolean   ' Do you want to rename associated image files?
    Friend gchkExSpacesOpt As System.Windows.Forms.CheckState   ' Remove leading and excess spaces
    Friend gchkExPeriodsOpt As System.Windows.Forms.CheckState   ' Remove leading and excess periods
    Friend gblnFontNameOpt As Boolean   ' Rename to Type 1 FontName rather than FullName
    Friend gblnFamilyNameOpt As Boolean   ' Rename using Family Name rather than Face name
    Friend gstrUnicode As String    ' Name of Unicode font for quick switch (F4)
    Friend gchkLastPathOpt As System.Windows.Forms.CheckState   ' Start in last used path
    Friend gchkParentOpt As System.Windows.Forms.CheckState   ' Process parent folder when processing subfolders
    Friend gchkLogFileOpt As System.Windows.Forms.CheckState   ' Create log file
    Friend gchkLogFolderOpt As System.Windows.Forms.CheckState   ' Create cumulative log file in top level folder
    Friend gchkLogDelOpt As System.Windows.Forms.CheckState   ' Ask to delete log file at close
    Friend gchkFlagBadOpt As CheckState   ' Prefix bad files with badchar string
    Friend gchkReadOnlyOpt As CheckState  ' Remove read only attribute automatically
    Friend gchkBinOpt As CheckState       ' Delete to recycle bin
    Friend gchkMRUOpt As System.Windows.Forms.CheckState   ' Show most recently used folders
    Friend gchkNoConfirmOpt As System.Windows.Forms.CheckState ' Do not confirm deletions
    Friend gchkFlagInvOpt As System.Windows.Forms.CheckState   ' Flag invalid font installations
    Friend gchkValidateOpt As System.Windows.Forms.CheckState   ' Validate renamed files
    Friend gchkAutoShowOpt As CheckState  ' Automatically show sample of valid font
    Friend gshrOtherOpt As Short                  ' 0=No conversion, 1=hyphen, 2=underscore, 3=remove
    Friend gstrPattern As String    ' Main pattern for files to show in main window
    Friend gshrSpaceOpt As Short    ' 0=No conversion, 1=hyphen, 2=underscore, 3=remove
    Friend gchkFMShowOpt As System.Windows.Forms.CheckState   ' Show link to font management program
    Friend gstrFMName As String   ' Name on menu for font management program
    Friend gstrFMTarget As String   ' Path to font management program
    Friend gchkFMPassDirOpt As System.Windows.Forms.CheckState   ' Pass selected folder to font management program on command line
    Friend gchkCloseOpt As System.Windows.Forms.CheckState   '0=Do not close Font Renamer after calling font management program

    Private Const DEFAULT_COPYPATH As String = "NewFonts"
    Private Const DEFAULT_UNICODE As String = "Arial Unicode MS"
    Private Const DEFAULT_FMNAME As String = "Font Organizer"
    Private Const FM_FILE As String = "FontOrg.exe"
#End Region

#Region "Form Controls"
    ''' <summary>
    ''' The fields must be loaded before the controls are filled from them.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GetSettingsFromReg()
        InitializeOptionControls()
        ' Called by hand because CheckStateChanged fires only when the state changes from the
        ' designer default. If the stored value is Unchecked, chkFlagInv keeps its default, no
        ' event runs, and chkValidate would be left enabled.
        chkFlagInv_CheckStateChanged(chkFlagInv, New EventArgs)
    End Sub

    ''' <summary>
    ''' Writes every field to the per-user settings store on each close. The fields are saved, not
    ''' the controls; a close other than OK first reloads them from the store, so values that a
    ''' rejected OK copied from the controls are not kept.
    ''' </summary>
    Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
     Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK Then GetSettingsFromReg()
        ' Booleans are stored as the strings "True" and "False". CheckState fields are stored as
        ' their numeric value through CStr, e.g. Unchecked gives "0" and Checked gives "1".
        ' GetSettingsFromReg reads them back in the same form.
        SaveSetting(My.Application.Info.Title, "Settings", "CopyPath", gstrCopyPath)
        SaveSetting(My.Application.Info.Title, "Settings", "Pattern", gstrPattern)
        'If wants documentation files with names are be shown as is or converted
        If gblnDocFilesOpt = True Then
            SaveSetting(My.Application.Info.Title, "Settings", "DocFilesOpt", "True")
        Else
            SaveSetting(My.Application.Info.Title, "Settings", "DocFilesOpt", "False")
        End If
        'If wants image files with names are be shown as is or converted
        If gblnImageFilesOpt = True Then
            SaveSetting(My.Application.Info.Title, "Settings", "ImageFilesOpt", "True")
        Else
            SaveSetting(My.Application.Info.Title, "Settings", "ImageFilesOpt", "False")
        End If
        'If prefer using Font Name field for new name rather than Full Name field
        If gblnFontNameOpt = True Then
            SaveSetting(My.Application.Info.Title, "Settings", "FontNameOpt", "True")
        Else
            SaveSetting(My.Application.Info.Title, "Settings", "FontNameOpt", "False")
        End If
        'If prefer using Family Name field for new name rather than using a Face name
        If gblnFamilyNameOpt = True Then
            SaveSetting(My.Application.Info.Title, "Settings", "FamilyNameOpt", "True")
        Else
            SaveSetting(My.Application.Info.Title, "Settings", "FamilyNameOpt", "False")
        End If
        'Save name of Unicode font for quick switch (F4)
        SaveSetting(My.Application.Info.Title, "Settings", "Unicode", gstrUnicode)
        ' If start with last path selected
        SaveSetting(My.Application.Info.Title, "Settings", "LastPathOpt", CStr(gchkLastPathOpt))
        ' If automatically process parent folder when processing subfolders
        SaveSetting(My.Application.Info.Title, "Settings", "ParentOpt", CStr(gchkParentOpt))
        ' If automatically create log file when renaming
        SaveSetting(My.Application.Info.Title, "Settings", "LogFileOpt", CStr(gchkLogFileOpt))
        ' If automatically create cumulative log file in top level folder
        SaveSetting(My.Application.Info.Title, "Settings", "LogFolderOpt", CStr(gchkLogFolderOpt))
        ' If always ask to delete log file at close
        SaveSetting(My.Application.Info.Title, "Settings", "LogDelOpt", CStr(gchkLogDelOpt))
        ' If send deleted files to Recycle Bin
        SaveSetting(My.Application.Info.Title, "Settings", "RecycleBinOpt", CStr(gchkBinOpt))
        ' If show most recently processed folders
        SaveSetting(My.Application.Info.Title, "Settings", "MRUOpt", CStr(gchkMRUOpt))
        ' If rename invalid files with "(BAD)" string
        SaveSetting(My.Application.Info.Title, "Settings", "FlagBadOpt", CStr(gchkFlagBadOpt))
        ' If remove read only attribute automatically from files before renaming
        SaveSetting(My.Application.Info.Title, "Settings", "ReadOnlyOpt", CStr(gchkReadOnlyOpt))
        ' If automatically confirm deletions
        SaveSetting(My.Application.Info.Title, "Settings", "NoConfirmOpt", CStr(gchkNoConfirmOpt))
        ' If rename invalid font installations with "(INV)" string
        SaveSetting(My.Application.Info.Title, "Settings", "FlagInvOpt", CStr(gchkFlagInvOpt))
        ' If validate renamed files
        SaveSetting(My.Application.Info.Title, "Settings", "ValidateOpt", CStr(gchkValidateOpt))
        ' If automatically show validation bitmap
        SaveSetting(My.Application.Info.Title, "Settings", "AutoShowOpt", CStr(gchkAutoShowOpt))
        ' No conversion=0, Replace with hyphen=1, underscore=2, remove=3
        SaveSetting(My.Application.Info.Title, "Settings", "SpaceOpt", CStr(gshrSpaceOpt)) 'If convert spaces
        ' If convert or remove leading, excess and trailing spaces
        SaveSetting(My.Application.Info.Title, "Settings", "ExSpacesOpt", CStr(gchkExSpacesOpt))
        ' If convert or remove leading, excess and trailing periods
        SaveSetting(My.Application.Info.Title, "Settings", "ExPeriodsOpt", CStr(gchkExPeriodsOpt))
        ' No conversion=0, Replace with hyphen=1, underscore=2, remove=3
        SaveSetting(My.Application.Info.Title, "Settings", "OtherOpt", CStr(gshrOtherOpt)) 'If convert other special characters 
        ' ASCII=0, ANSI=1, Unicode=2
        SaveSetting(My.Application.Info.Title, "Settings", "CompatOpt", CStr(gshrCompatOpt)) 'Character type
        SaveSetting(My.Application.Info.Title, "Settings", "FMShow", CStr(gchkFMShowOpt)) 'Show font management program
        SaveSetting(My.Application.Info.Title, "Settings", "FMName", gstrFMName) 'Font management program name
        SaveSetting(My.Application.Info.Title, "Settings", "FMTarget", gstrFMTarget) 'Font management program target 
        SaveSetting(My.Application.Info.Title, "Settings", "FMPassDir", CStr(gchkFMPassDirOpt)) 'Pass selected directory
        SaveSetting(My.Application.Info.Title, "Settings", "FMClose", CStr(gchkCloseOpt)) 'Close Font Renamer when calling font management program
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' FormClosed reloads the stored values for Cancel, Esc (CancelButton is btnCancel) and the
        ' title-bar close alike, since btnOK copies the controls into the fields before its checks.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaults.Click
        ' SelectedIndex follows the order the pages were added in the designer (Files, Folders,
        ' Conversion, Validation, Other, Tools), not their TabIndex values. Only the visible tab
        ' is reset, and only in the controls; the fields change when OK is pressed.
        If Me.tabOptions.SelectedIndex = 0 Then ' Tab for options for files
            chkTTF.CheckState = CheckState.Checked
            chkOTF.CheckState = CheckState.Checked
            chkPFB.CheckState = CheckState.Checked
            chkFON.CheckState = CheckState.Unchecked
            chkEPS.CheckState = CheckState.Unchecked
            chkFontName.CheckState = CheckState.Unchecked
            chkFamilyName.CheckState = CheckState.Unchecked
            chkDoc.CheckState = CheckState.Unchecked
            chkImage.CheckState = CheckState.Unchecked
        ElseIf Me.tabOptions.SelectedIndex = 1 Then ' Tab for folder options
            chkLastPath.CheckState = CheckState.Checked
            chkParent.CheckState = CheckState.Unchecked
            txtCopyPath.Text = DEFAULT_COPYPATH
        ElseIf Me.tabOptions.SelectedIndex = 2 Then ' Tab for conversion options
            ' Setting the radio buttons raises their CheckedChanged handlers, so chkExSpaces is
            ' re-enabled here.
            optSpaceNoConv.Checked = True       ' No conversion of spaces
            chkExSpaces.CheckState = CheckState.Checked
            chkExPeriods.CheckState = CheckState.Checked
            optOtherRemove.Checked = True       ' Remove other special characters
            optUnicode.Checked = True           ' Unicode
        ElseIf Me.tabOptions.SelectedIndex = 3 Then ' Tab for validation options
            chkFlagInv.CheckState = CheckState.Unchecked    ' Flag invalid font installations
            chkValidate.CheckState = CheckState.Unchecked   ' Validate renamed files
            chkAutoShow.CheckState = CheckState.Unchecked
        ElseIf Me.tabOptions.SelectedIndex = 4 Then ' Tab for other options
            txtUnicode.Text = DEFAULT_UNICODE
            chkLogFile.CheckState = CheckState.Checked      ' Create log file
            chkLogFolder.CheckState = CheckState.Unchecked  ' Create cumulative log in parent folder
            chkLogDel.CheckState = CheckState.Unchecked     ' Ask to delete log file at close
            chkNoConfirm.CheckState = CheckState.Unchecked  ' Confirm deletions
            chkBin.CheckState = CheckState.Checked          ' Send deleted files to recycle bin
            chkMRU.CheckState = CheckState.Checked          ' Show MRU folders 
            chkFlagBad.CheckState = CheckState.Checked      ' Prefix files that cannot be renamed
            chkReadOnly.CheckState = CheckState.Unchecked
        ElseIf Me.tabOptions.SelectedIndex = 5 Then ' Tab for tools 
            chkFMShow.CheckState = CheckState.Unchecked ' Show Font Organizer if program is available
            txtFMName.Text = "Start Font Organizer"     ' Product name on tools menu
            ' The default target is FM_FILE in the program's own folder, whereas
            ' GetSettingsFromReg defaults to an empty target.
            txtFMTarget.Text = MakePath(My.Application.Info.DirectoryPath, FM_FILE) 'FontOrg.exe path
            chkFMPassDir.CheckState = CheckState.Checked
            chkFMClose.CheckState = CheckState.Checked  ' Close Font Renamer after calling Font Organizer
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim strHelpFile As String = MakePath(My.Application.Info.DirectoryPath, "FontRenamer.chm")

        ' The help file is looked for only beside the executable.
        If (My.Computer.FileSystem.FileExists(strHelpFile) = False) Then
            MsgBox("The help file, " & strHelpFile & ", is mising." & vbCrLf & _
             "The help file must be in the same folder as the executable file.", MsgBoxStyle.Information)
            Return
        End If
        ' Each tab opens its own index keyword, using the same index order as btnDefaults.
        If Me.tabOptions.SelectedIndex = 0 Then ' Tab for options for files
            Help.ShowHelp(Me, strHelpFile, HelpNavigator.KeywordIndex, "File types to show")
        ElseIf Me.tabOptions.SelectedIndex = 1 Then ' Tab for folder options
            Help.ShowHelp(Me, strHelpFile, HelpNavigator.KeywordIndex, "Folders options tab")
        ElseIf Me.tabOptions.SelectedIndex = 2 Then ' Tab for conversion options
            Help.ShowHelp(Me, strHelpFile, HelpNavigator.KeywordIndex, "Conversion options tab")
        ElseIf Me.tabOptions.SelectedIndex = 3 Then ' Tab for validation options
            Help.ShowHelp(Me, strHelpFile, HelpNavigator.KeywordIndex, "Validation tab")
        ElseIf Me.tabOptions.SelectedIndex = 4 Then ' Tab for other options
            Help.ShowHelp(Me, strHelpFile, HelpNavigator.KeywordIndex, "Other Options Tab")
        ElseIf Me.tabOptions.SelectedIndex = 5 Then ' Tab for tools
            Help.ShowHelp(Me, strHelpFile, HelpNavigator.KeywordIndex, "Tools tab")
        End If
    End Sub

    ''' <summary>
    ''' SaveOptionControls runs first so gstrPattern is rebuilt from the boxes before the
    ''' empty-pattern test below. An early Exit Sub keeps the dialog open with the fields already
    ''' updated.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveOptionControls()
        Try
            ' Check to ensure move and copy path is valid
            ' Is it a subfolder of the selected path?
            ' Drive is always present for top level folders, or folder must start with '\'; a
            ' path rooted on a system whose separator is "/" is a full path too
            If IsFullCopyPath(txtCopyPath.Text) Then
                ' Throws for a malformed path or unknown drive, and the Catch below then falls
                ' back to the default folder.
                Dim dr As DriveInfo = My.Computer.FileSystem.GetDriveInfo(txtCopyPath.Text)
                If dr.DriveType = DriveType.CDRom Then
                    MsgBox("Move and copy subfolder cannot be on CD or DVD drive.", MsgBoxStyle.Exclamation, "Move and Copy Subfolder Error")
                    Me.tabOptions.SelectedIndex = 1
                    Exit Sub
                End If
                If My.Computer.FileSystem.DirectoryExists(txtCopyPath.Text) = False Then
                    Me.tabOptions.SelectedIndex = 1
                    If MsgBox("Move and copy subfolder does not exist. Want to create it?", _
                                     MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Only full paths are created here. A bare subfolder name is never checked
                        ' or created by this dialog.
                        MkDir(txtCopyPath.Text)
                    Else
                        Me.tabOptions.SelectedIndex = 1
                        Exit Sub
                    End If
                End If
            Else
                ' Rejects multi-level relative paths and rooted paths with no drive, e.g.
                ' "Fonts\New" or "\Fonts".
                If txtCopyPath.Text.IndexOf("\") >= 0 Then
                    MsgBox("Move and copy subfolder must be a full path with drive " & _
                        "or a simple subfolder name.", vbExclamation, "Move and Copy Subfolder Error")
                    Me.tabOptions.SelectedIndex = 1
                    Exit Sub
                End If
            End If
        Catch
            MsgBox("Error while processing move and copy subfolder. Changing to default: " & DEFAULT_COPYPATH & ".", MsgBoxStyle.Information)
            txtCopyPath.Text = DEFAULT_COPYPATH
            gstrCopyPath = DEFAULT_COPYPATH
        Finally
        End Try
        ' Empty only when none of TrueType, OpenType, Type 1, bitmap or EPS/AI is checked. The Doc
        ' and Image boxes set Booleans and never add to the pattern.
        If gstrPattern = "" Then
            Me.tabOptions.SelectedIndex = 0
            MsgBox("You must check at least one type of file other than Documentation " & _
             "and Image in the ""Files to show"" frame.")
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If dlgFolder.ShowDialog() = DialogResult.OK Then
            txtCopyPath.Text = dlgFolder.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' This filter replaces the designer's exe-only filter and adds batch files.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        dlgFile.InitialDirectory = My.Application.Info.DirectoryPath
        dlgFile.DefaultExt = ".exe"
        dlgFile.AddExtension = True
        dlgFile.CheckFileExists = True
        dlgFile.CheckPathExists = True
        dlgFile.Multiselect = False
        dlgFile.Filter = "Program files (*.exe)|*.exe|Batch files (*.bat)|*.bat|All files (*.*)|*.*"
        If dlgFile.ShowDialog() = DialogResult.OK Then
            txtFMTarget.Text = dlgFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' chkValidate is editable only while chkFlagInv is checked, but its state is still saved when
    ''' disabled.
    ''' </summary>
    Private Sub chkFlagInv_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles chkFlagInv.CheckStateChanged
        If chkFlagInv.CheckState = CheckState.Checked Then
            chkValidate.Enabled = True
        Else
            chkValidate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The Family Name choice is offered only while bitmapped .fon files are listed.
    ''' </summary>
    Private Sub chkFON_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFON.CheckStateChanged
        If chkFON.CheckState = CheckState.Checked Then
            chkFamilyName.Enabled = True
        Else
            chkFamilyName.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The Font Name choice is offered only while Type 1 files are listed.
    ''' </summary>
    Private Sub chkPFB_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPFB.CheckStateChanged
        If chkPFB.CheckState = CheckState.Checked Then
            chkFontName.Enabled = True
        Else
            chkFontName.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The log sub-options are editable only with logging on, and their saved states are kept
    ''' either way.
    ''' </summary>
    Private Sub chkLogFile_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogFile.CheckStateChanged
        If chkLogFile.CheckState = CheckState.Checked Then
            chkLogFolder.Enabled = True
            chkLogDel.Enabled = True
        Else
            chkLogFolder.Enabled = False
            chkLogDel.Enabled = False
        End If
    End Sub

    Private Sub chkFMShow_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFMShow.CheckStateChanged
        If chkFMShow.CheckState = CheckState.Checked Then
            lblFMName.Enabled = True
            txtFMName.Enabled = True
            lblFMTarget.Enabled = True
            txtFMTarget.Enabled = True
            btnFind.Enabled = True
            chkFMPassDir.Enabled = True
            chkFMClose.Enabled = True
        Else
            lblFMName.Enabled = False
            txtFMName.Enabled = False
            lblFMTarget.Enabled = False
            txtFMTarget.Enabled = False
            btnFind.Enabled = False
            chkFMPassDir.Enabled = False
            chkFMClose.Enabled = False
        End If
    End Sub

    Private Sub optOtherHyphen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles optOtherHyphen.CheckedChanged
        grpCharCompat.Enabled = True
        optASCII.Enabled = True
        optANSI.Enabled = True
        optUnicode.Enabled = True
    End Sub

    Private Sub optSpaceHyphen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles optSpaceHyphen.CheckedChanged
        chkExSpaces.Enabled = True
    End Sub

    Private Sub optSpaceNoConv_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles optSpaceNoConv.CheckedChanged
        chkExSpaces.Enabled = True
    End Sub

    ''' <summary>
    ''' Remove is the only space option that disables the excess-spaces box; the other three
    ''' handlers turn it back on.
    ''' </summary>
    Private Sub optSpaceRemove_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles optSpaceRemove.CheckedChanged
        chkExSpaces.Enabled = False
    End Sub

    Private Sub optSpaceUnderscore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles optSpaceUnderscore.CheckedChanged
        chkExSpaces.Enabled = True
    End Sub

    Private Sub txtCopyPath_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles txtCopyPath.KeyPress

        ' The characters Windows forbids in a path component, including '\' and ':', so a typed
        ' entry can only be a single folder name.
        Dim strInvPathChar As String = Chr(92) & Chr(47) & Chr(58) & Chr(42) & Chr(63) & Chr(60) & Chr(62) & Chr(124) & Chr(34)

        If strInvPathChar.IndexOf(e.KeyChar) >= 0 Then 'User typed invalid path character
            ' Setting Handled drops the keystroke. Pasted text raises no KeyPress for its
            ' characters, so the checks in btnOK are still needed.
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Helper Functions"
    ''' <summary>
    ''' Loads every field from the per-user store under the application title, section "Settings". A
    ''' Boolean reads True only for the exact string "True"; anything else gives False. CheckState
    ''' and Short values pass through CInt or CShort, so a stored non-numeric value throws here.
    ''' </summary>
    Friend Sub GetSettingsFromReg()
        ' This default equals what SaveOptionControls builds with only TrueType, OpenType and Type
        ' 1 checked.
        gstrPattern = GetSetting(My.Application.Info.Title, "Settings", "Pattern", "*.ttf;*.ttc;*.otf;*.pfb")
        'If wants documentation files with names are be shown as is or converted
        If GetSetting(My.Application.Info.Title, "Settings", "DocFilesOpt", "False") = "True" Then
            gblnDocFilesOpt = True
        Else
            gblnDocFilesOpt = False
        End If
        'If wants image files with names are be shown as is or converted
        If GetSetting(My.Application.Info.Title, "Settings", "ImageFilesOpt", "False") = "True" Then
            gblnImageFilesOpt = True
        Else
            gblnImageFilesOpt = False
        End If
        'If prefer using Font Name field for new name rather than Full Name field
        If GetSetting(My.Application.Info.Title, "Settings", "FontNameOpt", "False") = "True" Then
            gblnFontNameOpt = True
        Else
            gblnFontNameOpt = False
        End If
        'If prefer using Family Name field for new name rather than using a Face name
        If GetSetting(My.Application.Info.Title, "Settings", "FamilyNameOpt", "False") = "True" Then
            gblnFamilyNameOpt = True
        Else
            gblnFamilyNameOpt = False
        End If
        ' Read move and copy path
        gstrCopyPath = GetSetting(My.Application.Info.Title, "Settings", "CopyPath", DEFAULT_COPYPATH)
        ' Read name for quick switch Unicode font for F4
        gstrUnicode = GetSetting(My.Application.Info.Title, "Settings", "Unicode", DEFAULT_UNICODE)
        ' Read info about starting in last path
        gchkLastPathOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "LastPathOpt", CStr(CheckState.Checked))), CheckState)
        ' Read automatically process parent folder when processing subfolders
        gchkParentOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "ParentOpt", CStr(CheckState.Unchecked))), CheckState)
        ' If automatically create log file when renaming
        gchkLogFileOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "LogFileOpt", CStr(CheckState.Checked))), CheckState)
        ' If automatically create cumulative log file in top level folder
        gchkLogFolderOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "LogFolderOpt", CStr(CheckState.Unchecked))), CheckState)
        ' If automatically ask to delete log file at close
        gchkLogDelOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "LogDelOpt", CStr(CheckState.Unchecked))), CheckState)
        ' If automatically confirm deletions
        gchkNoConfirmOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "NoConfirmOpt", CStr(CheckState.Unchecked))), CheckState)
        ' If automatically send deleted files to Recycle Bin
        gchkBinOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "RecycleBinOpt", CStr(CheckState.Checked))), CheckState)
        ' If automatically show most recently processed folders
        gchkMRUOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "MRUOpt", CStr(CheckState.Checked))), CheckState)
        ' If rename invalid files with "(BAD)" string
        gchkFlagBadOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "FlagBadOpt", _
                CStr(CheckState.Checked))), CheckState)
        ' If automatically remove read only attribute from files before renaming
        gchkReadOnlyOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "ReadOnlyOpt", _
                CStr(CheckState.Unchecked))), CheckState)
        ' If rename invalid font installations with "(INV)" string
        gchkFlagInvOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "FlagInvOpt", _
                CStr(CheckState.Checked))), CheckState)
        ' If validate renamed files
        gchkValidateOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "ValidateOpt", _
                CStr(CheckState.Checked))), CheckState)
        ' If automatically show validation bitmap
        gchkAutoShowOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "AutoShowOpt", _
                CStr(CheckState.Unchecked))), CheckState)
        'No conversion=0, Replace with hyphen=1, underscore=2, remove=3
        'If convert spaces
        gshrSpaceOpt = CShort(GetSetting(My.Application.Info.Title, "Settings", "SpaceOpt", CStr(0)))
        ' If convert or remove leading, excess and trailing spaces
        gchkExSpacesOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "ExSpacesOpt", CStr(1))), CheckState)
        ' If convert or remove leading, excess and trailing periods in file name
        gchkExPeriodsOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "ExPeriodsOpt", CStr(0))), CheckState)
        'No conversion=0, Replace with hyphen=1, underscore=2, remove=3
        'If convert other special characters 
        gshrOtherOpt = CShort(GetSetting(My.Application.Info.Title, "Settings", "OtherOpt", CStr(3)))
        'Character type: ASCII=0, ANSI=1, Unicode=2
        gshrCompatOpt = CShort(GetSetting(My.Application.Info.Title, "Settings", "CompatOpt", CStr(2)))
        'Font management program
        gchkFMShowOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "FMShow", CStr(0))), CheckState)
        gstrFMName = GetSetting(My.Application.Info.Title, "Settings", "FMName", "Start Font Organizer")
        ' Empty unless saved; only Defaults on the Tools tab fills in a path.
        gstrFMTarget = GetSetting(My.Application.Info.Title, "Settings", "FMTarget", "")
        gchkFMPassDirOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "FMPassDir", CStr(1))), CheckState)
        gchkCloseOpt = CType(CInt(GetSetting(My.Application.Info.Title, "Settings", "FMClose", CStr(1))), CheckState)
    End Sub

#End Region

#Region "Highly coupled code"
    ''' <summary>
    ''' Copies the fields into the controls. A new value that differs from the control's current one
    ''' raises its change handler, so dependent controls are enabled or disabled as a side effect.
    ''' </summary>
    Friend Sub InitializeOptionControls()

        ' Initialize options controls
        If gstrPattern.Contains("ttf") = True Then chkTTF.CheckState = CheckState.Checked Else chkTTF.CheckState = CheckState.Unchecked
        If gstrPattern.Contains("otf") = True Then chkOTF.CheckState = CheckState.Checked Else chkOTF.CheckState = CheckState.Unchecked
        If gstrPattern.Contains("pfb") = True Then chkPFB.CheckState = CheckState.Checked Else chkPFB.CheckState = CheckState.Unchecked
        If gstrPattern.Contains("fon") = True Then chkFON.CheckState = CheckState.Checked Else chkFON.CheckState = CheckState.Unchecked
        ' Matching is a case-sensitive substring test on the whole pattern, so "ai" ticks chkEPS
        ' wherever those two letters occur.
        If gstrPattern.Contains("eps") = True Or gstrPattern.Contains("ai") = True Then chkEPS.CheckState = CheckState.Checked Else chkEPS.CheckState = CheckState.Unchecked
        If gstrPattern.Contains("txt") = True Then chkDoc.CheckState = CheckState.Checked Else chkDoc.CheckState = CheckState.Unchecked
        If gstrPattern.Contains("bmp") = True Then chkImage.CheckState = CheckState.Checked Else chkImage.CheckState = CheckState.Unchecked
        If gblnFontNameOpt = True Then chkFontName.CheckState = CheckState.Checked Else chkFontName.CheckState = CheckState.Unchecked
        If gblnFamilyNameOpt = True Then chkFamilyName.CheckState = CheckState.Checked Else chkFamilyName.CheckState = CheckState.Unchecked
        ' These overwrite the values set from the pattern four lines above, so the Doc and Image
        ' boxes follow the saved Booleans.
        If gblnDocFilesOpt = True Then chkDoc.CheckState = CheckState.Checked Else chkDoc.CheckState = CheckState.Unchecked
        If gblnImageFilesOpt = True Then chkImage.CheckState = CheckState.Checked Else chkImage.CheckState = CheckState.Unchecked
        txtCopyPath.Text = gstrCopyPath
        txtUnicode.Text = gstrUnicode
        chkLastPath.CheckState = gchkLastPathOpt
        chkParent.CheckState = gchkParentOpt
        chkLogFile.CheckState = gchkLogFileOpt
        chkLogFolder.CheckState = gchkLogFolderOpt
        chkLogDel.CheckState = gchkLogDelOpt
        chkBin.CheckState = gchkBinOpt
        chkMRU.CheckState = gchkMRUOpt
        chkFlagBad.CheckState = gchkFlagBadOpt
        chkFlagInv.CheckState = gchkFlagInvOpt
        chkValidate.CheckState = gchkValidateOpt
        chkAutoShow.CheckState = gchkAutoShowOpt
        chkReadOnly.CheckState = gchkReadOnlyOpt
        chkNoConfirm.CheckState = gchkNoConfirmOpt
        ' A stored value outside 0 to 3 checks no button here. Whichever button was already
        ' checked stays selected, which on first load is the designer default (No conversion).
        If gshrSpaceOpt = 0 Then                     'No conversion
            optSpaceNoConv.Checked = True
        ElseIf gshrSpaceOpt = 1 Then                 'Replace with hyphen
            optSpaceHyphen.Checked = True
        ElseIf gshrSpaceOpt = 2 Then                 'Replace with underscore
            optSpaceUnderscore.Checked = True
        ElseIf gshrSpaceOpt = 3 Then                 'Remove
            optSpaceRemove.Checked = True
        End If
        chkExSpaces.CheckState = gchkExSpacesOpt
        chkExPeriods.CheckState = gchkExPeriodsOpt
        ' Out-of-range values likewise leave the current button, Remove on first load.
        If gshrOtherOpt = 0 Then                     'No conversion
            optOtherNoConv.Checked = True
        ElseIf gshrOtherOpt = 1 Then                 'Replace with hyphen
            optOtherHyphen.Checked = True
        ElseIf gshrOtherOpt = 2 Then                 'Replace with underscore
            optOtherUnderscore.Checked = True
        ElseIf gshrOtherOpt = 3 Then                 'Remove
            optOtherRemove.Checked = True
        End If
        ' Out-of-range values leave the current button, Unicode on first load.
        If gshrCompatOpt = 0 Then
            optASCII.Checked = True
        ElseIf gshrCompatOpt = 1 Then
            optANSI.Checked = True
        ElseIf gshrCompatOpt = 2 Then
            optUnicode.Checked = True
        End If
        chkFMShow.CheckState = gchkFMShowOpt
        txtFMName.Text = gstrFMName
        txtFMTarget.Text = gstrFMTarget
        chkFMPassDir.CheckState = gchkFMPassDirOpt
        chkFMClose.CheckState = gchkCloseOpt
        ' Called by hand for the same reason as at load. chkFMShow starts Unchecked in the
        ' designer, so a stored Unchecked raises no event and the tool controls would stay
        ' enabled. chkFON, chkPFB and chkLogFile start Checked with their dependents enabled, so
        ' they stay in step without this.
        chkFMShow_CheckStateChanged(chkFMShow, New EventArgs)
    End Sub

    ''' <summary>
    ''' Copies the controls into the fields. With TrueType and Type 1 checked it builds
    ''' "*.ttf;*.ttc;*.pfb;" and trims it to "*.ttf;*.ttc;*.pfb". With no type checked it stays
    ''' empty, which btnOK rejects.
    ''' </summary>
    Friend Sub SaveOptionControls()
        gstrPattern = ""
        ' Assigns rather than appends; it is the first piece after the reset above.
        If chkTTF.CheckState = CheckState.Checked Then gstrPattern = "*.ttf;*.ttc;"
        If chkOTF.CheckState = CheckState.Checked Then gstrPattern += "*.otf;"
        If chkPFB.CheckState = CheckState.Checked Then gstrPattern += "*.pfb;"
        If chkFON.CheckState = CheckState.Checked Then gstrPattern += "*.fon;"
        If chkEPS.CheckState = CheckState.Checked Then gstrPattern += "*.eps;*.ai;"
        If gstrPattern <> "" Then
            gstrPattern = gstrPattern.TrimEnd(";"c)
        End If
        If chkFontName.CheckState = CheckState.Checked Then
            gblnFontNameOpt = True
        Else
            gblnFontNameOpt = False
        End If
        If chkFamilyName.CheckState = CheckState.Checked Then
            gblnFamilyNameOpt = True
        Else
            gblnFamilyNameOpt = False
        End If
        If chkDoc.CheckState = CheckState.Checked Then
            gblnDocFilesOpt = True
        Else
            gblnDocFilesOpt = False
        End If
        If chkImage.CheckState = CheckState.Checked Then
            gblnImageFilesOpt = True
        Else
            gblnImageFilesOpt = False
        End If
        ' An empty box is replaced in the control as well, so btnOK's path checks see the default
        ' name.
        If txtCopyPath.Text = "" Then txtCopyPath.Text = DEFAULT_COPYPATH 'Use default if field is empty
        gstrCopyPath = txtCopyPath.Text
        If txtUnicode.Text = "" Then txtUnicode.Text = DEFAULT_UNICODE 'Use default if field is empty
        gstrUnicode = txtUnicode.Text
        gchkLastPathOpt = chkLastPath.CheckState
        gchkParentOpt = chkParent.CheckState
        gchkLogFileOpt = chkLogFile.CheckState
        gchkLogFolderOpt = chkLogFolder.CheckState
        gchkLogDelOpt = chkLogDel.CheckState
        gchkBinOpt = chkBin.CheckState
        gchkMRUOpt = chkMRU.CheckState
        gchkFlagBadOpt = chkFlagBad.CheckState
        gchkFlagInvOpt = chkFlagInv.CheckState
        gchkValidateOpt = chkValidate.CheckState
        gchkAutoShowOpt = chkAutoShow.CheckState
        gchkReadOnlyOpt = chkReadOnly.CheckState
        gchkNoConfirmOpt = chkNoConfirm.CheckState
        If optSpaceNoConv.Checked = True Then        'No conversion=0
            gshrSpaceOpt = 0
        ElseIf optSpaceHyphen.Checked = True Then    'Replace with hyphen=1
            gshrSpaceOpt = 1
        ElseIf optSpaceUnderscore.Checked = True Then    'Replace with underscore=2
            gshrSpaceOpt = 2
        ElseIf optSpaceRemove.Checked = True Then    'Remove=3
            gshrSpaceOpt = 3
        End If
        gchkExSpacesOpt = chkExSpaces.CheckState
        gchkExPeriodsOpt = chkExPeriods.CheckState
        If optOtherNoConv.Checked = True Then        'No conversion=0
            gshrOtherOpt = 0
        ElseIf optOtherHyphen.Checked = True Then    'Replace with hyphen=1
            gshrOtherOpt = 1
        ElseIf optOtherUnderscore.Checked = True Then    'Replace with underscore=2
            gshrOtherOpt = 2
        ElseIf optOtherRemove.Checked = True Then    'Remove=3
            gshrOtherOpt = 3
        End If
        If optASCII.Checked Then
            gshrCompatOpt = 0
        ElseIf optANSI.Checked Then
            gshrCompatOpt = 1
        ElseIf optUnicode.Checked Then
            gshrCompatOpt = 2
        End If
        ' Font management program
        gchkFMShowOpt = chkFMShow.CheckState
        gstrFMName = txtFMName.Text
        gstrFMTarget = txtFMTarget.Text
        gchkFMPassDirOpt = chkFMPassDir.CheckState
        gchkCloseOpt = chkFMClose.CheckState
    End Sub

#End Region
End Class

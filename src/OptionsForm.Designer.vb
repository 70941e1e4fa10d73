<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.tabOptions = New System.Windows.Forms.TabControl
        Me.tabFiles = New System.Windows.Forms.TabPage
        Me.grpRename = New System.Windows.Forms.GroupBox
        Me.chkImage = New System.Windows.Forms.CheckBox
        Me.chkDoc = New System.Windows.Forms.CheckBox
        Me.grpShowAndRename = New System.Windows.Forms.GroupBox
        Me.chkEPS = New System.Windows.Forms.CheckBox
        Me.chkFamilyName = New System.Windows.Forms.CheckBox
        Me.chkFON = New System.Windows.Forms.CheckBox
        Me.chkFontName = New System.Windows.Forms.CheckBox
        Me.chkPFB = New System.Windows.Forms.CheckBox
        Me.chkOTF = New System.Windows.Forms.CheckBox
        Me.chkTTF = New System.Windows.Forms.CheckBox
        Me.tabFolders = New System.Windows.Forms.TabPage
        Me.grpOpenFolder = New System.Windows.Forms.GroupBox
        Me.chkParent = New System.Windows.Forms.CheckBox
        Me.chkLastPath = New System.Windows.Forms.CheckBox
        Me.grpDestination = New System.Windows.Forms.GroupBox
        Me.lblMoveCopy = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtCopyPath = New System.Windows.Forms.TextBox
        Me.lblCopyPath = New System.Windows.Forms.Label
        Me.tabCharConv = New System.Windows.Forms.TabPage
        Me.grpCharCompat = New System.Windows.Forms.GroupBox
        Me.optUnicode = New System.Windows.Forms.RadioButton
        Me.optANSI = New System.Windows.Forms.RadioButton
        Me.optASCII = New System.Windows.Forms.RadioButton
        Me.grpInvalidConv = New System.Windows.Forms.GroupBox
        Me.optOtherNoConv = New System.Windows.Forms.RadioButton
        Me.optOtherRemove = New System.Windows.Forms.RadioButton
        Me.optOtherUnderscore = New System.Windows.Forms.RadioButton
        Me.optOtherHyphen = New System.Windows.Forms.RadioButton
        Me.grpLeadingConv = New System.Windows.Forms.GroupBox
        Me.chkExPeriods = New System.Windows.Forms.CheckBox
        Me.chkExSpaces = New System.Windows.Forms.CheckBox
        Me.grpSpaceConv = New System.Windows.Forms.GroupBox
        Me.optSpaceRemove = New System.Windows.Forms.RadioButton
        Me.optSpaceUnderscore = New System.Windows.Forms.RadioButton
        Me.optSpaceHyphen = New System.Windows.Forms.RadioButton
        Me.optSpaceNoConv = New System.Windows.Forms.RadioButton
        Me.tabVal = New System.Windows.Forms.TabPage
        Me.grpValidating = New System.Windows.Forms.GroupBox
        Me.chkAutoShow = New System.Windows.Forms.CheckBox
        Me.chkValidate = New System.Windows.Forms.CheckBox
        Me.chkFlagInv = New System.Windows.Forms.CheckBox
        Me.tabOther = New System.Windows.Forms.TabPage
        Me.grpOther = New System.Windows.Forms.GroupBox
        Me.chkBin = New System.Windows.Forms.CheckBox
        Me.chkLogDel = New System.Windows.Forms.CheckBox
        Me.chkFlagBad = New System.Windows.Forms.CheckBox
        Me.chkReadOnly = New System.Windows.Forms.CheckBox
        Me.chkMRU = New System.Windows.Forms.CheckBox
        Me.chkNoConfirm = New System.Windows.Forms.CheckBox
        Me.chkLogFolder = New System.Windows.Forms.CheckBox
        Me.chkLogFile = New System.Windows.Forms.CheckBox
        Me.txtUnicode = New System.Windows.Forms.ComboBox
        Me.lblUnicode = New System.Windows.Forms.Label
        Me.tabTools = New System.Windows.Forms.TabPage
        Me.grpOrg = New System.Windows.Forms.GroupBox
        Me.txtFMName = New System.Windows.Forms.TextBox
        Me.lblFMName = New System.Windows.Forms.Label
        Me.chkFMShow = New System.Windows.Forms.CheckBox
        Me.chkFMClose = New System.Windows.Forms.CheckBox
        Me.chkFMPassDir = New System.Windows.Forms.CheckBox
        Me.btnFind = New System.Windows.Forms.Button
        Me.txtFMTarget = New System.Windows.Forms.TextBox
        Me.lblFMTarget = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnDefaults = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.tipOptions = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog
        Me.tabOptions.SuspendLayout()
        Me.tabFiles.SuspendLayout()
        Me.grpRename.SuspendLayout()
        Me.grpShowAndRename.SuspendLayout()
        Me.tabFolders.SuspendLayout()
        Me.grpOpenFolder.SuspendLayout()
        Me.grpDestination.SuspendLayout()
        Me.tabCharConv.SuspendLayout()
        Me.grpCharCompat.SuspendLayout()
        Me.grpInvalidConv.SuspendLayout()
        Me.grpLeadingConv.SuspendLayout()
        Me.grpSpaceConv.SuspendLayout()
        Me.tabVal.SuspendLayout()
        Me.grpValidating.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.grpOther.SuspendLayout()
        Me.tabTools.SuspendLayout()
        Me.grpOrg.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.tabFiles)
        Me.tabOptions.Controls.Add(Me.tabFolders)
        Me.tabOptions.Controls.Add(Me.tabCharConv)
        Me.tabOptions.Controls.Add(Me.tabVal)
        Me.tabOptions.Controls.Add(Me.tabOther)
        Me.tabOptions.Controls.Add(Me.tabTools)
        Me.tabOptions.ItemSize = New System.Drawing.Size(178, 21)
        Me.tabOptions.Location = New System.Drawing.Point(12, 12)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Padding = New System.Drawing.Point(20, 3)
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(566, 330)
        Me.tabOptions.TabIndex = 5
        '
        'tabFiles
        '
        Me.tabFiles.Controls.Add(Me.grpRename)
        Me.tabFiles.Controls.Add(Me.grpShowAndRename)
        Me.tabFiles.Location = New System.Drawing.Point(4, 25)
        Me.tabFiles.Name = "tabFiles"
        Me.tabFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFiles.Size = New System.Drawing.Size(558, 301)
        Me.tabFiles.TabIndex = 0
        Me.tabFiles.Text = "Files"
        Me.tabFiles.UseVisualStyleBackColor = True
        '
        'grpRename
        '
        Me.grpRename.Controls.Add(Me.chkImage)
        Me.grpRename.Controls.Add(Me.chkDoc)
        Me.grpRename.Location = New System.Drawing.Point(12, 218)
        Me.grpRename.Name = "grpRename"
        Me.grpRename.Size = New System.Drawing.Size(535, 74)
        Me.grpRename.TabIndex = 1
        Me.grpRename.TabStop = False
        Me.grpRename.Text = "Related files to rename"
        '
        'chkImage
        '
        Me.chkImage.AutoSize = True
        Me.chkImage.Location = New System.Drawing.Point(12, 46)
        Me.chkImage.Name = "chkImage"
        Me.chkImage.Size = New System.Drawing.Size(306, 21)
        Me.chkImage.TabIndex = 1
        Me.chkImage.Text = "Related &image files (*.bmp, *.gif, *.jpg, *.png)"
        Me.tipOptions.SetToolTip(Me.chkImage, "Displays related image files")
        '
        'chkDoc
        '
        Me.chkDoc.AutoSize = True
        Me.chkDoc.Location = New System.Drawing.Point(12, 20)
        Me.chkDoc.Name = "chkDoc"
        Me.chkDoc.Size = New System.Drawing.Size(456, 21)
        Me.chkDoc.TabIndex = 0
        Me.chkDoc.Text = "Related docu&mentation files (*.cfg, *.txt, *.doc, *.htm, *.pdf. *.wri, *.rtf)"
        Me.tipOptions.SetToolTip(Me.chkDoc, "Displays documentation files with same name as font file")
        '
        'grpShowAndRename
        '
        Me.grpShowAndRename.Controls.Add(Me.chkEPS)
        Me.grpShowAndRename.Controls.Add(Me.chkFamilyName)
        Me.grpShowAndRename.Controls.Add(Me.chkFON)
        Me.grpShowAndRename.Controls.Add(Me.chkFontName)
        Me.grpShowAndRename.Controls.Add(Me.chkPFB)
        Me.grpShowAndRename.Controls.Add(Me.chkOTF)
        Me.grpShowAndRename.Controls.Add(Me.chkTTF)
        Me.grpShowAndRename.Location = New System.Drawing.Point(12, 12)
        Me.grpShowAndRename.Name = "grpShowAndRename"
        Me.grpShowAndRename.Size = New System.Drawing.Size(536, 200)
        Me.grpShowAndRename.TabIndex = 0
        Me.grpShowAndRename.TabStop = False
        Me.grpShowAndRename.Text = "Files to show and rename"
        Me.tipOptions.SetToolTip(Me.grpShowAndRename, "Options that determine which files will be shown in the list of fonts in the main" & _
                " window")
        '
        'chkEPS
        '
        Me.chkEPS.AutoSize = True
        Me.chkEPS.Location = New System.Drawing.Point(12, 168)
        Me.chkEPS.Name = "chkEPS"
        Me.chkEPS.Size = New System.Drawing.Size(394, 21)
        Me.chkEPS.TabIndex = 6
        Me.chkEPS.Text = "Adobe Illustrator (*.ai) and &Encapsulated Postscript (*.eps)"
        Me.tipOptions.SetToolTip(Me.chkEPS, "Displays all Adobe Illustrator and Encapsulated Postscript files")
        '
        'chkFamilyName
        '
        Me.chkFamilyName.AutoSize = True
        Me.chkFamilyName.Location = New System.Drawing.Point(32, 142)
        Me.chkFamilyName.Name = "chkFamilyName"
        Me.chkFamilyName.Size = New System.Drawing.Size(384, 21)
        Me.chkFamilyName.TabIndex = 5
        Me.chkFamilyName.Text = "Use Famil&y Name field for new name (not recommended)"
        Me.tipOptions.SetToolTip(Me.chkFamilyName, "Use the Family Name rather than one of the Face names")
        '
        'chkFON
        '
        Me.chkFON.AutoSize = True
        Me.chkFON.Checked = True
        Me.chkFON.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFON.Location = New System.Drawing.Point(12, 120)
        Me.chkFON.Name = "chkFON"
        Me.chkFON.Size = New System.Drawing.Size(219, 21)
        Me.chkFON.TabIndex = 4
        Me.chkFON.Text = "&Bitmapped screen fonts (*.fon)"
        Me.tipOptions.SetToolTip(Me.chkFON, "Displays all bitmapped screen fonts")
        '
        'chkFontName
        '
        Me.chkFontName.AutoSize = True
        Me.chkFontName.Location = New System.Drawing.Point(32, 94)
        Me.chkFontName.Name = "chkFontName"
        Me.chkFontName.Size = New System.Drawing.Size(372, 21)
        Me.chkFontName.TabIndex = 3
        Me.chkFontName.Text = "&Use Font Name field for new name (not recommended)"
        Me.tipOptions.SetToolTip(Me.chkFontName, "Use the FontName field rather than the FullName field when renaming a Type 1 font")
        '
        'chkPFB
        '
        Me.chkPFB.AutoSize = True
        Me.chkPFB.Checked = True
        Me.chkPFB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPFB.Location = New System.Drawing.Point(12, 72)
        Me.chkPFB.Name = "chkPFB"
        Me.chkPFB.Size = New System.Drawing.Size(190, 21)
        Me.chkPFB.TabIndex = 2
        Me.chkPFB.Text = "Type &1 (*.pfb and related)"
        Me.tipOptions.SetToolTip(Me.chkPFB, "Displays Type 1 files")
        '
        'chkOTF
        '
        Me.chkOTF.AutoSize = True
        Me.chkOTF.Checked = True
        Me.chkOTF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOTF.Location = New System.Drawing.Point(12, 46)
        Me.chkOTF.Name = "chkOTF"
        Me.chkOTF.Size = New System.Drawing.Size(137, 21)
        Me.chkOTF.TabIndex = 1
        Me.chkOTF.Text = "&Open Type (*.otf)"
        Me.tipOptions.SetToolTip(Me.chkOTF, "Displays OpenType files")
        '
        'chkTTF
        '
        Me.chkTTF.AutoSize = True
        Me.chkTTF.Checked = True
        Me.chkTTF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTTF.Location = New System.Drawing.Point(12, 20)
        Me.chkTTF.Name = "chkTTF"
        Me.chkTTF.Size = New System.Drawing.Size(160, 21)
        Me.chkTTF.TabIndex = 0
        Me.chkTTF.Text = "&True Type (*.ttf, *.ttc)"
        Me.tipOptions.SetToolTip(Me.chkTTF, "Displays True Type files")
        '
        'tabFolders
        '
        Me.tabFolders.Controls.Add(Me.grpOpenFolder)
        Me.tabFolders.Controls.Add(Me.grpDestination)
        Me.tabFolders.Location = New System.Drawing.Point(4, 25)
        Me.tabFolders.Name = "tabFolders"
        Me.tabFolders.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFolders.Size = New System.Drawing.Size(558, 301)
        Me.tabFolders.TabIndex = 3
        Me.tabFolders.Text = "Folders"
        Me.tabFolders.UseVisualStyleBackColor = True
        '
        'grpOpenFolder
        '
        Me.grpOpenFolder.Controls.Add(Me.chkParent)
        Me.grpOpenFolder.Controls.Add(Me.chkLastPath)
        Me.grpOpenFolder.Location = New System.Drawing.Point(12, 12)
        Me.grpOpenFolder.Name = "grpOpenFolder"
        Me.grpOpenFolder.Size = New System.Drawing.Size(535, 90)
        Me.grpOpenFolder.TabIndex = 0
        Me.grpOpenFolder.TabStop = False
        Me.grpOpenFolder.Text = "Selected folder"
        '
        'chkParent
        '
        Me.chkParent.AutoSize = True
        Me.chkParent.Location = New System.Drawing.Point(12, 48)
        Me.chkParent.Name = "chkParent"
        Me.chkParent.Size = New System.Drawing.Size(337, 21)
        Me.chkParent.TabIndex = 1
        Me.chkParent.Text = "Include &parent folder when processing subfolders"
        Me.tipOptions.SetToolTip(Me.chkParent, "Include parent folder when processing subfolders")
        Me.chkParent.UseVisualStyleBackColor = True
        '
        'chkLastPath
        '
        Me.chkLastPath.AutoSize = True
        Me.chkLastPath.Checked = True
        Me.chkLastPath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLastPath.Location = New System.Drawing.Point(12, 20)
        Me.chkLastPath.Name = "chkLastPath"
        Me.chkLastPath.Size = New System.Drawing.Size(387, 21)
        Me.chkLastPath.TabIndex = 0
        Me.chkLastPath.Text = "Start up program in last selected &folder from previous run"
        Me.chkLastPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkLastPath, "Save the current selected folder name when the program ends")
        '
        'grpDestination
        '
        Me.grpDestination.Controls.Add(Me.lblMoveCopy)
        Me.grpDestination.Controls.Add(Me.btnBrowse)
        Me.grpDestination.Controls.Add(Me.txtCopyPath)
        Me.grpDestination.Controls.Add(Me.lblCopyPath)
        Me.grpDestination.Location = New System.Drawing.Point(12, 107)
        Me.grpDestination.Name = "grpDestination"
        Me.grpDestination.Size = New System.Drawing.Size(536, 185)
        Me.grpDestination.TabIndex = 1
        Me.grpDestination.TabStop = False
        Me.grpDestination.Text = "Destination"
        '
        'lblMoveCopy
        '
        Me.lblMoveCopy.AutoSize = True
        Me.lblMoveCopy.Location = New System.Drawing.Point(9, 24)
        Me.lblMoveCopy.Name = "lblMoveCopy"
        Me.lblMoveCopy.Size = New System.Drawing.Size(146, 17)
        Me.lblMoveCopy.TabIndex = 0
        Me.lblMoveCopy.Text = "Move and Copy folder"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(403, 41)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(121, 29)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "Browse..."
        Me.tipOptions.SetToolTip(Me.btnBrowse, "Browse to the desired folder")
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtCopyPath
        '
        Me.txtCopyPath.Location = New System.Drawing.Point(12, 44)
        Me.txtCopyPath.Name = "txtCopyPath"
        Me.txtCopyPath.Size = New System.Drawing.Size(379, 22)
        Me.txtCopyPath.TabIndex = 1
        Me.txtCopyPath.Text = "NewFonts"
        Me.tipOptions.SetToolTip(Me.txtCopyPath, "Name of relative subfolder or absolute path for move or copy operations")
        '
        'lblCopyPath
        '
        Me.lblCopyPath.Location = New System.Drawing.Point(9, 79)
        Me.lblCopyPath.Name = "lblCopyPath"
        Me.lblCopyPath.Size = New System.Drawing.Size(361, 59)
        Me.lblCopyPath.TabIndex = 3
        Me.lblCopyPath.Text = "Enter or browse to the path to be used for move and copy operations. It can be a " & _
            "subfolder name (relative to the selected folder) or a full path."
        Me.tipOptions.SetToolTip(Me.lblCopyPath, "Name of relative subfolder or absolute path for move and copy operations")
        '
        'tabCharConv
        '
        Me.tabCharConv.Controls.Add(Me.grpCharCompat)
        Me.tabCharConv.Controls.Add(Me.grpInvalidConv)
        Me.tabCharConv.Controls.Add(Me.grpLeadingConv)
        Me.tabCharConv.Controls.Add(Me.grpSpaceConv)
        Me.tabCharConv.Location = New System.Drawing.Point(4, 25)
        Me.tabCharConv.Name = "tabCharConv"
        Me.tabCharConv.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCharConv.Size = New System.Drawing.Size(558, 301)
        Me.tabCharConv.TabIndex = 1
        Me.tabCharConv.Text = "Conversion"
        Me.tabCharConv.ToolTipText = "Character conversion options"
        Me.tabCharConv.UseVisualStyleBackColor = True
        '
        'grpCharCompat
        '
        Me.grpCharCompat.Controls.Add(Me.optUnicode)
        Me.grpCharCompat.Controls.Add(Me.optANSI)
        Me.grpCharCompat.Controls.Add(Me.optASCII)
        Me.grpCharCompat.Location = New System.Drawing.Point(12, 12)
        Me.grpCharCompat.Name = "grpCharCompat"
        Me.grpCharCompat.Size = New System.Drawing.Size(224, 135)
        Me.grpCharCompat.TabIndex = 0
        Me.grpCharCompat.TabStop = False
        Me.grpCharCompat.Text = "Character compatibility"
        Me.tipOptions.SetToolTip(Me.grpCharCompat, "Options that determine how invalid characters will be defined")
        '
        'optUnicode
        '
        Me.optUnicode.AutoSize = True
        Me.optUnicode.Checked = True
        Me.optUnicode.Location = New System.Drawing.Point(12, 76)
        Me.optUnicode.Name = "optUnicode"
        Me.optUnicode.Size = New System.Drawing.Size(78, 21)
        Me.optUnicode.TabIndex = 2
        Me.optUnicode.TabStop = True
        Me.optUnicode.Text = "Unicode"
        Me.tipOptions.SetToolTip(Me.optUnicode, "Defines valid characters as all valid Unicode characters")
        '
        'optANSI
        '
        Me.optANSI.AutoSize = True
        Me.optANSI.Location = New System.Drawing.Point(12, 48)
        Me.optANSI.Name = "optANSI"
        Me.optANSI.Size = New System.Drawing.Size(57, 21)
        Me.optANSI.TabIndex = 1
        Me.optANSI.Text = "ANSI"
        Me.tipOptions.SetToolTip(Me.optANSI, "Defines valid characters as all in your Windows code page")
        '
        'optASCII
        '
        Me.optASCII.AutoSize = True
        Me.optASCII.Location = New System.Drawing.Point(12, 20)
        Me.optASCII.Name = "optASCII"
        Me.optASCII.Size = New System.Drawing.Size(59, 21)
        Me.optASCII.TabIndex = 0
        Me.optASCII.Text = "&ASCII"
        Me.tipOptions.SetToolTip(Me.optASCII, "Defines valid characters as only ASCII characters")
        '
        'grpInvalidConv
        '
        Me.grpInvalidConv.Controls.Add(Me.optOtherNoConv)
        Me.grpInvalidConv.Controls.Add(Me.optOtherRemove)
        Me.grpInvalidConv.Controls.Add(Me.optOtherUnderscore)
        Me.grpInvalidConv.Controls.Add(Me.optOtherHyphen)
        Me.grpInvalidConv.Location = New System.Drawing.Point(246, 12)
        Me.grpInvalidConv.Name = "grpInvalidConv"
        Me.grpInvalidConv.Size = New System.Drawing.Size(302, 135)
        Me.grpInvalidConv.TabIndex = 1
        Me.grpInvalidConv.TabStop = False
        Me.grpInvalidConv.Text = "Invalid character conversion"
        Me.tipOptions.SetToolTip(Me.grpInvalidConv, "Options that determine how invalid characters in file names will be handled when " & _
                "the file is renamed")
        '
        'optOtherNoConv
        '
        Me.optOtherNoConv.AutoSize = True
        Me.optOtherNoConv.Location = New System.Drawing.Point(12, 20)
        Me.optOtherNoConv.Name = "optOtherNoConv"
        Me.optOtherNoConv.Size = New System.Drawing.Size(245, 21)
        Me.optOtherNoConv.TabIndex = 0
        Me.optOtherNoConv.Text = "No con&version (not recommended)"
        Me.tipOptions.SetToolTip(Me.optOtherNoConv, "Leaves any invalid characters (except control codes and reserved characters) in f" & _
                "ile name")
        '
        'optOtherRemove
        '
        Me.optOtherRemove.AutoSize = True
        Me.optOtherRemove.Checked = True
        Me.optOtherRemove.Location = New System.Drawing.Point(12, 104)
        Me.optOtherRemove.Name = "optOtherRemove"
        Me.optOtherRemove.Size = New System.Drawing.Size(78, 21)
        Me.optOtherRemove.TabIndex = 3
        Me.optOtherRemove.TabStop = True
        Me.optOtherRemove.Text = "Remove"
        Me.tipOptions.SetToolTip(Me.optOtherRemove, "Removes all invalid characters in file name")
        '
        'optOtherUnderscore
        '
        Me.optOtherUnderscore.AutoSize = True
        Me.optOtherUnderscore.Location = New System.Drawing.Point(12, 76)
        Me.optOtherUnderscore.Name = "optOtherUnderscore"
        Me.optOtherUnderscore.Size = New System.Drawing.Size(182, 21)
        Me.optOtherUnderscore.TabIndex = 2
        Me.optOtherUnderscore.Text = "Replace with underscore"
        Me.tipOptions.SetToolTip(Me.optOtherUnderscore, "Replaces any invalid character in file name with an underscore")
        '
        'optOtherHyphen
        '
        Me.optOtherHyphen.AutoSize = True
        Me.optOtherHyphen.Location = New System.Drawing.Point(12, 48)
        Me.optOtherHyphen.Name = "optOtherHyphen"
        Me.optOtherHyphen.Size = New System.Drawing.Size(157, 21)
        Me.optOtherHyphen.TabIndex = 1
        Me.optOtherHyphen.Text = "Replace with hyphen"
        Me.tipOptions.SetToolTip(Me.optOtherHyphen, "Replaces any invalid character in file name with a hyphen")
        '
        'grpLeadingConv
        '
        Me.grpLeadingConv.Controls.Add(Me.chkExPeriods)
        Me.grpLeadingConv.Controls.Add(Me.chkExSpaces)
        Me.grpLeadingConv.Location = New System.Drawing.Point(246, 157)
        Me.grpLeadingConv.Name = "grpLeadingConv"
        Me.grpLeadingConv.Size = New System.Drawing.Size(302, 135)
        Me.grpLeadingConv.TabIndex = 3
        Me.grpLeadingConv.TabStop = False
        Me.grpLeadingConv.Text = "Leading, trailing and multiple characters"
        Me.tipOptions.SetToolTip(Me.grpLeadingConv, "Options that determine how multiple spaces and periods will be handled when the f" & _
                "ile is renamed")
        '
        'chkExPeriods
        '
        Me.chkExPeriods.AutoSize = True
        Me.chkExPeriods.Checked = True
        Me.chkExPeriods.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExPeriods.Location = New System.Drawing.Point(12, 51)
        Me.chkExPeriods.Name = "chkExPeriods"
        Me.chkExPeriods.Size = New System.Drawing.Size(177, 21)
        Me.chkExPeriods.TabIndex = 1
        Me.chkExPeriods.Text = "Remove excess &periods"
        Me.tipOptions.SetToolTip(Me.chkExPeriods, "Removes leading, trailing and multiple periods in file name before any other conv" & _
                "ersion")
        '
        'chkExSpaces
        '
        Me.chkExSpaces.AutoSize = True
        Me.chkExSpaces.Checked = True
        Me.chkExSpaces.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExSpaces.Location = New System.Drawing.Point(12, 23)
        Me.chkExSpaces.Name = "chkExSpaces"
        Me.chkExSpaces.Size = New System.Drawing.Size(175, 21)
        Me.chkExSpaces.TabIndex = 0
        Me.chkExSpaces.Text = "&Remove excess spaces"
        Me.tipOptions.SetToolTip(Me.chkExSpaces, "Removes leading, trailing and multiple spaces in file name before any other conve" & _
                "rsion")
        '
        'grpSpaceConv
        '
        Me.grpSpaceConv.Controls.Add(Me.optSpaceRemove)
        Me.grpSpaceConv.Controls.Add(Me.optSpaceUnderscore)
        Me.grpSpaceConv.Controls.Add(Me.optSpaceHyphen)
        Me.grpSpaceConv.Controls.Add(Me.optSpaceNoConv)
        Me.grpSpaceConv.Location = New System.Drawing.Point(12, 157)
        Me.grpSpaceConv.Name = "grpSpaceConv"
        Me.grpSpaceConv.Size = New System.Drawing.Size(224, 135)
        Me.grpSpaceConv.TabIndex = 2
        Me.grpSpaceConv.TabStop = False
        Me.grpSpaceConv.Text = "Space conversion"
        Me.tipOptions.SetToolTip(Me.grpSpaceConv, "Options that determine how spaces in file names will be handled when the file is " & _
                "renamed")
        '
        'optSpaceRemove
        '
        Me.optSpaceRemove.AutoSize = True
        Me.optSpaceRemove.Location = New System.Drawing.Point(12, 104)
        Me.optSpaceRemove.Name = "optSpaceRemove"
        Me.optSpaceRemove.Size = New System.Drawing.Size(78, 21)
        Me.optSpaceRemove.TabIndex = 3
        Me.optSpaceRemove.Text = "Remove"
        Me.tipOptions.SetToolTip(Me.optSpaceRemove, "Removes all spaces in file name")
        '
        'optSpaceUnderscore
        '
        Me.optSpaceUnderscore.AutoSize = True
        Me.optSpaceUnderscore.Location = New System.Drawing.Point(12, 76)
        Me.optSpaceUnderscore.Name = "optSpaceUnderscore"
        Me.optSpaceUnderscore.Size = New System.Drawing.Size(182, 21)
        Me.optSpaceUnderscore.TabIndex = 2
        Me.optSpaceUnderscore.Text = "Replace with underscore"
        Me.tipOptions.SetToolTip(Me.optSpaceUnderscore, "Replaces any space in file name with an underscore")
        '
        'optSpaceHyphen
        '
        Me.optSpaceHyphen.AutoSize = True
        Me.optSpaceHyphen.Location = New System.Drawing.Point(12, 48)
        Me.optSpaceHyphen.Name = "optSpaceHyphen"
        Me.optSpaceHyphen.Size = New System.Drawing.Size(157, 21)
        Me.optSpaceHyphen.TabIndex = 1
        Me.optSpaceHyphen.Text = "Replace with hyphen"
        Me.tipOptions.SetToolTip(Me.optSpaceHyphen, "Replaces any space in file name with a hyphen")
        '
        'optSpaceNoConv
        '
        Me.optSpaceNoConv.AutoSize = True
        Me.optSpaceNoConv.Checked = True
        Me.optSpaceNoConv.Location = New System.Drawing.Point(12, 20)
        Me.optSpaceNoConv.Name = "optSpaceNoConv"
        Me.optSpaceNoConv.Size = New System.Drawing.Size(117, 21)
        Me.optSpaceNoConv.TabIndex = 0
        Me.optSpaceNoConv.TabStop = True
        Me.optSpaceNoConv.Text = "&No conversion"
        Me.tipOptions.SetToolTip(Me.optSpaceNoConv, "Leaves any spaces in file name")
        '
        'tabVal
        '
        Me.tabVal.Controls.Add(Me.grpValidating)
        Me.tabVal.Location = New System.Drawing.Point(4, 25)
        Me.tabVal.Name = "tabVal"
        Me.tabVal.Size = New System.Drawing.Size(558, 301)
        Me.tabVal.TabIndex = 5
        Me.tabVal.Text = "Validation"
        Me.tabVal.UseVisualStyleBackColor = True
        '
        'grpValidating
        '
        Me.grpValidating.Controls.Add(Me.chkAutoShow)
        Me.grpValidating.Controls.Add(Me.chkValidate)
        Me.grpValidating.Controls.Add(Me.chkFlagInv)
        Me.grpValidating.Location = New System.Drawing.Point(12, 12)
        Me.grpValidating.Name = "grpValidating"
        Me.grpValidating.Size = New System.Drawing.Size(536, 280)
        Me.grpValidating.TabIndex = 0
        Me.grpValidating.TabStop = False
        Me.grpValidating.Text = "Validating options"
        '
        'chkAutoShow
        '
        Me.chkAutoShow.AutoSize = True
        Me.chkAutoShow.Enabled = False
        Me.chkAutoShow.Location = New System.Drawing.Point(12, 82)
        Me.chkAutoShow.Name = "chkAutoShow"
        Me.chkAutoShow.Size = New System.Drawing.Size(373, 21)
        Me.chkAutoShow.TabIndex = 12
        Me.chkAutoShow.Text = "&Automatically show font sample during validation action"
        Me.tipOptions.SetToolTip(Me.chkAutoShow, "Automatically show a sample of a valid font's glyphs during a pure Validate actio" & _
                "n")
        Me.chkAutoShow.UseVisualStyleBackColor = True
        Me.chkAutoShow.Visible = False
        '
        'chkValidate
        '
        Me.chkValidate.AutoSize = True
        Me.chkValidate.Location = New System.Drawing.Point(32, 56)
        Me.chkValidate.Name = "chkValidate"
        Me.chkValidate.Size = New System.Drawing.Size(355, 21)
        Me.chkValidate.TabIndex = 11
        Me.chkValidate.Text = "&Validate font file installation during renaming actions"
        Me.chkValidate.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkValidate, "Validate font installation during renaming operations")
        '
        'chkFlagInv
        '
        Me.chkFlagInv.AutoSize = True
        Me.chkFlagInv.Location = New System.Drawing.Point(12, 30)
        Me.chkFlagInv.Name = "chkFlagInv"
        Me.chkFlagInv.Size = New System.Drawing.Size(312, 21)
        Me.chkFlagInv.TabIndex = 10
        Me.chkFlagInv.Text = "Prefix files that cannot be &installed with '(INV)'"
        Me.chkFlagInv.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkFlagInv, "Rename files that cannot be installed, putting '(INV)' at the start of the name")
        '
        'tabOther
        '
        Me.tabOther.Controls.Add(Me.grpOther)
        Me.tabOther.Location = New System.Drawing.Point(4, 25)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOther.Size = New System.Drawing.Size(558, 301)
        Me.tabOther.TabIndex = 2
        Me.tabOther.Text = "Other"
        Me.tabOther.UseVisualStyleBackColor = True
        '
        'grpOther
        '
        Me.grpOther.Controls.Add(Me.chkBin)
        Me.grpOther.Controls.Add(Me.chkLogDel)
        Me.grpOther.Controls.Add(Me.chkFlagBad)
        Me.grpOther.Controls.Add(Me.chkReadOnly)
        Me.grpOther.Controls.Add(Me.chkMRU)
        Me.grpOther.Controls.Add(Me.chkNoConfirm)
        Me.grpOther.Controls.Add(Me.chkLogFolder)
        Me.grpOther.Controls.Add(Me.chkLogFile)
        Me.grpOther.Controls.Add(Me.txtUnicode)
        Me.grpOther.Controls.Add(Me.lblUnicode)
        Me.grpOther.Location = New System.Drawing.Point(12, 12)
        Me.grpOther.Name = "grpOther"
        Me.grpOther.Size = New System.Drawing.Size(536, 280)
        Me.grpOther.TabIndex = 0
        Me.grpOther.TabStop = False
        Me.grpOther.Text = "Other options"
        Me.tipOptions.SetToolTip(Me.grpOther, "Miscellaneous options")
        '
        'chkBin
        '
        Me.chkBin.AutoSize = True
        Me.chkBin.Checked = True
        Me.chkBin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBin.Location = New System.Drawing.Point(9, 166)
        Me.chkBin.Name = "chkBin"
        Me.chkBin.Size = New System.Drawing.Size(162, 21)
        Me.chkBin.TabIndex = 9
        Me.chkBin.Text = "Delete to Recycle &Bin"
        Me.chkBin.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkBin, "Send deleted files to Recycle Bin rather than deleting permanently")
        '
        'chkLogDel
        '
        Me.chkLogDel.AutoSize = True
        Me.chkLogDel.Location = New System.Drawing.Point(32, 114)
        Me.chkLogDel.Name = "chkLogDel"
        Me.chkLogDel.Size = New System.Drawing.Size(211, 21)
        Me.chkLogDel.TabIndex = 4
        Me.chkLogDel.Text = "Ask to delete log file on close"
        Me.tipOptions.SetToolTip(Me.chkLogDel, "Ask if you want to delete the log file if it exists when the program closes")
        Me.chkLogDel.UseVisualStyleBackColor = True
        '
        'chkFlagBad
        '
        Me.chkFlagBad.AutoSize = True
        Me.chkFlagBad.Location = New System.Drawing.Point(9, 218)
        Me.chkFlagBad.Name = "chkFlagBad"
        Me.chkFlagBad.Size = New System.Drawing.Size(322, 21)
        Me.chkFlagBad.TabIndex = 7
        Me.chkFlagBad.Text = "Prefix files that cannot be re&named with '(BAD)'"
        Me.chkFlagBad.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkFlagBad, "Rename files that cannot be processed, putting '(BAD)' at the start of the name")
        '
        'chkReadOnly
        '
        Me.chkReadOnly.AutoSize = True
        Me.chkReadOnly.Location = New System.Drawing.Point(9, 244)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(298, 21)
        Me.chkReadOnly.TabIndex = 8
        Me.chkReadOnly.Text = "Remove &read only attribute when renaming"
        Me.chkReadOnly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkReadOnly, "Automatically remove read only attribute, if present, when renaming files")
        '
        'chkMRU
        '
        Me.chkMRU.AutoSize = True
        Me.chkMRU.Checked = True
        Me.chkMRU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMRU.Location = New System.Drawing.Point(9, 192)
        Me.chkMRU.Name = "chkMRU"
        Me.chkMRU.Size = New System.Drawing.Size(351, 21)
        Me.chkMRU.TabIndex = 6
        Me.chkMRU.Text = "Sho&w most recently processed folders on File menu"
        Me.chkMRU.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkMRU, "Show most recently processed Source Folders on File menu")
        '
        'chkNoConfirm
        '
        Me.chkNoConfirm.AutoSize = True
        Me.chkNoConfirm.Location = New System.Drawing.Point(9, 140)
        Me.chkNoConfirm.Name = "chkNoConfirm"
        Me.chkNoConfirm.Size = New System.Drawing.Size(202, 21)
        Me.chkNoConfirm.TabIndex = 5
        Me.chkNoConfirm.Text = "Do not &confirm file deletions"
        Me.chkNoConfirm.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkNoConfirm, "Do not confirm before deleting any files")
        '
        'chkLogFolder
        '
        Me.chkLogFolder.AutoSize = True
        Me.chkLogFolder.Location = New System.Drawing.Point(32, 92)
        Me.chkLogFolder.Name = "chkLogFolder"
        Me.chkLogFolder.Size = New System.Drawing.Size(226, 21)
        Me.chkLogFolder.TabIndex = 3
        Me.chkLogFolder.Text = "Create log file in top level folder"
        Me.chkLogFolder.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkLogFolder, "On subfolder renaming operations, create cumulative log file in top level (parent" & _
                ") folder")
        '
        'chkLogFile
        '
        Me.chkLogFile.AutoSize = True
        Me.chkLogFile.Checked = True
        Me.chkLogFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLogFile.Location = New System.Drawing.Point(12, 70)
        Me.chkLogFile.Name = "chkLogFile"
        Me.chkLogFile.Size = New System.Drawing.Size(295, 21)
        Me.chkLogFile.TabIndex = 2
        Me.chkLogFile.Text = "Create &log file when renaming or validating"
        Me.chkLogFile.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.tipOptions.SetToolTip(Me.chkLogFile, "Create a log file for any operation")
        '
        'txtUnicode
        '
        Me.txtUnicode.FormattingEnabled = True
        Me.txtUnicode.Items.AddRange(New Object() {"Arial Unicode MS", "Lucida Sans Unicode"})
        Me.txtUnicode.Location = New System.Drawing.Point(12, 40)
        Me.txtUnicode.Name = "txtUnicode"
        Me.txtUnicode.Size = New System.Drawing.Size(356, 24)
        Me.txtUnicode.TabIndex = 1
        Me.txtUnicode.Text = "Arial Unicode MS"
        Me.tipOptions.SetToolTip(Me.txtUnicode, "Name of Unicode font for ""quick switch"" of text font (F4)")
        '
        'lblUnicode
        '
        Me.lblUnicode.AutoSize = True
        Me.lblUnicode.Location = New System.Drawing.Point(9, 20)
        Me.lblUnicode.Name = "lblUnicode"
        Me.lblUnicode.Size = New System.Drawing.Size(238, 17)
        Me.lblUnicode.TabIndex = 0
        Me.lblUnicode.Text = "Name of ""&quick switch"" Unicode font:"
        Me.tipOptions.SetToolTip(Me.lblUnicode, "Name of Unicode font for ""quick switch"" of text font (F4)")
        '
        'tabTools
        '
        Me.tabTools.Controls.Add(Me.grpOrg)
        Me.tabTools.Location = New System.Drawing.Point(4, 25)
        Me.tabTools.Name = "tabTools"
        Me.tabTools.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTools.Size = New System.Drawing.Size(558, 301)
        Me.tabTools.TabIndex = 4
        Me.tabTools.Text = "Tools"
        Me.tabTools.UseVisualStyleBackColor = True
        '
        'grpOrg
        '
        Me.grpOrg.Controls.Add(Me.txtFMName)
        Me.grpOrg.Controls.Add(Me.lblFMName)
        Me.grpOrg.Controls.Add(Me.chkFMShow)
        Me.grpOrg.Controls.Add(Me.chkFMClose)
        Me.grpOrg.Controls.Add(Me.chkFMPassDir)
        Me.grpOrg.Controls.Add(Me.btnFind)
        Me.grpOrg.Controls.Add(Me.txtFMTarget)
        Me.grpOrg.Controls.Add(Me.lblFMTarget)
        Me.grpOrg.Location = New System.Drawing.Point(12, 12)
        Me.grpOrg.Name = "grpOrg"
        Me.grpOrg.Size = New System.Drawing.Size(536, 280)
        Me.grpOrg.TabIndex = 0
        Me.grpOrg.TabStop = False
        Me.grpOrg.Text = "Font management program"
        '
        'txtFMName
        '
        Me.txtFMName.Location = New System.Drawing.Point(32, 70)
        Me.txtFMName.Name = "txtFMName"
        Me.txtFMName.Size = New System.Drawing.Size(359, 22)
        Me.txtFMName.TabIndex = 2
        Me.tipOptions.SetToolTip(Me.txtFMName, "Enter the name of the font management program that you want as you want it to app" & _
                "ear on the Tools menu")
        '
        'lblFMName
        '
        Me.lblFMName.AutoSize = True
        Me.lblFMName.Location = New System.Drawing.Point(29, 50)
        Me.lblFMName.Name = "lblFMName"
        Me.lblFMName.Size = New System.Drawing.Size(262, 17)
        Me.lblFMName.TabIndex = 1
        Me.lblFMName.Text = "&Name of target program for Tools menu:"
        Me.tipOptions.SetToolTip(Me.lblFMName, "Enter the name of the font management program that you want as you want it to app" & _
                "ear on the Tools menu")
        '
        'chkFMShow
        '
        Me.chkFMShow.AutoSize = True
        Me.chkFMShow.Location = New System.Drawing.Point(12, 24)
        Me.chkFMShow.Name = "chkFMShow"
        Me.chkFMShow.Size = New System.Drawing.Size(342, 21)
        Me.chkFMShow.TabIndex = 0
        Me.chkFMShow.Text = "&Show a font management program on Tools menu"
        Me.tipOptions.SetToolTip(Me.chkFMShow, "Show a link to a font management program on the Tools menu")
        Me.chkFMShow.UseVisualStyleBackColor = True
        '
        'chkFMClose
        '
        Me.chkFMClose.AutoSize = True
        Me.chkFMClose.Checked = True
        Me.chkFMClose.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFMClose.Location = New System.Drawing.Point(32, 174)
        Me.chkFMClose.Name = "chkFMClose"
        Me.chkFMClose.Size = New System.Drawing.Size(331, 21)
        Me.chkFMClose.TabIndex = 7
        Me.chkFMClose.Text = "&Close Font Renamer after calling target program"
        Me.tipOptions.SetToolTip(Me.chkFMClose, "Close Font Renamer after calling the font management program")
        Me.chkFMClose.UseVisualStyleBackColor = True
        '
        'chkFMPassDir
        '
        Me.chkFMPassDir.AutoSize = True
        Me.chkFMPassDir.Checked = True
        Me.chkFMPassDir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFMPassDir.Location = New System.Drawing.Point(32, 146)
        Me.chkFMPassDir.Name = "chkFMPassDir"
        Me.chkFMPassDir.Size = New System.Drawing.Size(380, 21)
        Me.chkFMPassDir.TabIndex = 6
        Me.chkFMPassDir.Text = "&Pass selected folder to target program on command line"
        Me.tipOptions.SetToolTip(Me.chkFMPassDir, "Pass the name of the selected folder as a command argument when calling the font " & _
                "management program")
        Me.chkFMPassDir.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(403, 115)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(121, 29)
        Me.btnFind.TabIndex = 5
        Me.btnFind.Text = "&Find Target..."
        Me.tipOptions.SetToolTip(Me.btnFind, "Browse to find full path to font management program")
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'txtFMTarget
        '
        Me.txtFMTarget.Location = New System.Drawing.Point(32, 118)
        Me.txtFMTarget.Name = "txtFMTarget"
        Me.txtFMTarget.Size = New System.Drawing.Size(359, 22)
        Me.txtFMTarget.TabIndex = 4
        Me.tipOptions.SetToolTip(Me.txtFMTarget, "Enter the full path to the location of the font management program")
        '
        'lblFMTarget
        '
        Me.lblFMTarget.AutoSize = True
        Me.lblFMTarget.Location = New System.Drawing.Point(29, 98)
        Me.lblFMTarget.Name = "lblFMTarget"
        Me.lblFMTarget.Size = New System.Drawing.Size(202, 17)
        Me.lblFMTarget.TabIndex = 3
        Me.lblFMTarget.Text = "&Location of target program file:"
        Me.tipOptions.SetToolTip(Me.lblFMTarget, "Enter the full path to the location of the font management program")
        '
        'btnOK
        '
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.Location = New System.Drawing.Point(81, 352)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(98, 37)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.tipOptions.SetToolTip(Me.btnOK, "Accept changes and close Options window")
        '
        'btnDefaults
        '
        Me.btnDefaults.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDefaults.Location = New System.Drawing.Point(191, 352)
        Me.btnDefaults.Name = "btnDefaults"
        Me.btnDefaults.Size = New System.Drawing.Size(98, 37)
        Me.btnDefaults.TabIndex = 2
        Me.btnDefaults.Text = "&Defaults"
        Me.tipOptions.SetToolTip(Me.btnDefaults, "Change all settings to default values")
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(301, 352)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(98, 37)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.tipOptions.SetToolTip(Me.btnCancel, "Close dialog without making any changes")
        '
        'btnHelp
        '
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.Location = New System.Drawing.Point(411, 352)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(98, 37)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "&Help"
        Me.tipOptions.SetToolTip(Me.btnHelp, "Show Help for this tab")
        '
        'dlgFile
        '
        Me.dlgFile.Filter = "Executable files (*.exe)|*.exe"
        '
        'OptionsForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(590, 399)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDefaults)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.tabOptions.ResumeLayout(False)
        Me.tabFiles.ResumeLayout(False)
        Me.grpRename.ResumeLayout(False)
        Me.grpRename.PerformLayout()
        Me.grpShowAndRename.ResumeLayout(False)
        Me.grpShowAndRename.PerformLayout()
        Me.tabFolders.ResumeLayout(False)
        Me.grpOpenFolder.ResumeLayout(False)
        Me.grpOpenFolder.PerformLayout()
        Me.grpDestination.ResumeLayout(False)
        Me.grpDestination.PerformLayout()
        Me.tabCharConv.ResumeLayout(False)
        Me.grpCharCompat.ResumeLayout(False)
        Me.grpCharCompat.PerformLayout()
        Me.grpInvalidConv.ResumeLayout(False)
        Me.grpInvalidConv.PerformLayout()
        Me.grpLeadingConv.ResumeLayout(False)
        Me.grpLeadingConv.PerformLayout()
        Me.grpSpaceConv.ResumeLayout(False)
        Me.grpSpaceConv.PerformLayout()
        Me.tabVal.ResumeLayout(False)
        Me.grpValidating.ResumeLayout(False)
        Me.grpValidating.PerformLayout()
        Me.tabOther.ResumeLayout(False)
        Me.grpOther.ResumeLayout(False)
        Me.grpOther.PerformLayout()
        Me.tabTools.ResumeLayout(False)
        Me.grpOrg.ResumeLayout(False)
        Me.grpOrg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabFiles As System.Windows.Forms.TabPage
    Friend WithEvents tabCharConv As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDefaults As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpShowAndRename As System.Windows.Forms.GroupBox
    Friend WithEvents chkEPS As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamilyName As System.Windows.Forms.CheckBox
    Friend WithEvents chkFON As System.Windows.Forms.CheckBox
    Friend WithEvents chkFontName As System.Windows.Forms.CheckBox
    Friend WithEvents chkPFB As System.Windows.Forms.CheckBox
    Friend WithEvents chkOTF As System.Windows.Forms.CheckBox
    Friend WithEvents chkTTF As System.Windows.Forms.CheckBox
    Friend WithEvents grpSpaceConv As System.Windows.Forms.GroupBox
    Friend WithEvents grpLeadingConv As System.Windows.Forms.GroupBox
    Friend WithEvents grpInvalidConv As System.Windows.Forms.GroupBox
    Friend WithEvents grpCharCompat As System.Windows.Forms.GroupBox
    Friend WithEvents chkExSpaces As System.Windows.Forms.CheckBox
    Friend WithEvents optSpaceRemove As System.Windows.Forms.RadioButton
    Friend WithEvents optSpaceUnderscore As System.Windows.Forms.RadioButton
    Friend WithEvents optSpaceHyphen As System.Windows.Forms.RadioButton
    Friend WithEvents optSpaceNoConv As System.Windows.Forms.RadioButton
    Friend WithEvents optUnicode As System.Windows.Forms.RadioButton
    Friend WithEvents optANSI As System.Windows.Forms.RadioButton
    Friend WithEvents optASCII As System.Windows.Forms.RadioButton
    Friend WithEvents optOtherRemove As System.Windows.Forms.RadioButton
    Friend WithEvents optOtherUnderscore As System.Windows.Forms.RadioButton
    Friend WithEvents optOtherHyphen As System.Windows.Forms.RadioButton
    Friend WithEvents chkExPeriods As System.Windows.Forms.CheckBox
    Friend WithEvents tipOptions As System.Windows.Forms.ToolTip
    Friend WithEvents optOtherNoConv As System.Windows.Forms.RadioButton
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents grpOther As System.Windows.Forms.GroupBox
    Friend WithEvents chkFlagBad As System.Windows.Forms.CheckBox
    Friend WithEvents chkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkMRU As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogFile As System.Windows.Forms.CheckBox
    Friend WithEvents txtUnicode As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnicode As System.Windows.Forms.Label
    Friend WithEvents chkLogDel As System.Windows.Forms.CheckBox
    Friend WithEvents grpRename As System.Windows.Forms.GroupBox
    Friend WithEvents chkImage As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoc As System.Windows.Forms.CheckBox
    Friend WithEvents tabFolders As System.Windows.Forms.TabPage
    Friend WithEvents grpDestination As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtCopyPath As System.Windows.Forms.TextBox
    Friend WithEvents lblCopyPath As System.Windows.Forms.Label
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblMoveCopy As System.Windows.Forms.Label
    Friend WithEvents grpOpenFolder As System.Windows.Forms.GroupBox
    Friend WithEvents chkLastPath As System.Windows.Forms.CheckBox
    Friend WithEvents chkParent As System.Windows.Forms.CheckBox
    Friend WithEvents tabTools As System.Windows.Forms.TabPage
    Friend WithEvents grpOrg As System.Windows.Forms.GroupBox
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents txtFMTarget As System.Windows.Forms.TextBox
    Friend WithEvents lblFMTarget As System.Windows.Forms.Label
    Friend WithEvents chkFMPassDir As System.Windows.Forms.CheckBox
    Friend WithEvents chkFMClose As System.Windows.Forms.CheckBox
    Friend WithEvents lblFMName As System.Windows.Forms.Label
    Friend WithEvents chkFMShow As System.Windows.Forms.CheckBox
    Friend WithEvents txtFMName As System.Windows.Forms.TextBox
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tabVal As System.Windows.Forms.TabPage
    Friend WithEvents grpValidating As System.Windows.Forms.GroupBox
    Friend WithEvents chkValidate As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagInv As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoShow As System.Windows.Forms.CheckBox
    Friend WithEvents chkBin As System.Windows.Forms.CheckBox
End Class

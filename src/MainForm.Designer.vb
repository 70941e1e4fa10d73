Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.cmnuTBStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuMenuHide = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTBCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTBHide = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSSHide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSample = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileViewLog = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileDeleteLog = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileViewXref = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileDeleteXref = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileMRU_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileMRU_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileMRU_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileMRU_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewShow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewHiddenFolders = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSystemFolders = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewHiddenFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSystemFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewHide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewHexData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewDefaults = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewTextFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewTextFontUnicode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewBackColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewMenuHide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewTBHide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSSHide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAction = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActionFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFolderRenameAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFolderMoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFolderCopyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFolderListAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFolderValidateAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActionSub = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubRenameAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubMoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubCopyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubListAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubValidateAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActionSel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelMove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelValidate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsFM = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsTBCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpErrorLog = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tbaToolbar = New System.Windows.Forms.ToolStrip
        Me.tbtnFolderRenameAll = New System.Windows.Forms.ToolStripButton
        Me.tbtnFolderMoveAll = New System.Windows.Forms.ToolStripButton
        Me.tbtnFolderCopyAll = New System.Windows.Forms.ToolStripButton
        Me.tbFolderListAll = New System.Windows.Forms.ToolStripButton
        Me.tbFolderValidateAll = New System.Windows.Forms.ToolStripButton
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnFileInfo = New System.Windows.Forms.ToolStripButton
        Me.tbtnFileSample = New System.Windows.Forms.ToolStripButton
        Me.tbtnFileProperties = New System.Windows.Forms.ToolStripButton
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnFileRename = New System.Windows.Forms.ToolStripButton
        Me.tbtnFileDelete = New System.Windows.Forms.ToolStripButton
        Me.Separator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnFileViewLog = New System.Windows.Forms.ToolStripButton
        Me.tbtnFileDeleteLog = New System.Windows.Forms.ToolStripButton
        Me.Separator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnFileViewXref = New System.Windows.Forms.ToolStripButton
        Me.tbtnFileDeleteXref = New System.Windows.Forms.ToolStripButton
        Me.Separator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnUnicode = New System.Windows.Forms.ToolStripButton
        Me.tbtnViewRefresh = New System.Windows.Forms.ToolStripButton
        Me.tbtnViewHide = New System.Windows.Forms.ToolStripButton
        Me.Separator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnToolsOptions = New System.Windows.Forms.ToolStripButton
        Me.tbtnToolsFM = New System.Windows.Forms.ToolStripButton
        Me.Separator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnFileClose = New System.Windows.Forms.ToolStripButton
        Me.Separator8 = New System.Windows.Forms.ToolStripSeparator
        Me.splV = New System.Windows.Forms.SplitContainer
        Me.splH = New System.Windows.Forms.SplitContainer
        Me.tvDirsAlt = New System.Windows.Forms.ListBox
        Me.lblFolders = New System.Windows.Forms.Label
        Me.tvDirs = New System.Windows.Forms.TreeView
        Me.cmnuDirStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuDirFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirFolderRenameAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirFolderMoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirFolderCopyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirFolderListAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirFolderValidateAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSub = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSubRenameAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSubMoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSubCopyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSubListAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSubValidateAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSel = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSelRename = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSelMove = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSelCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSelList = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSelValidate = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuDirViewLog = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirDeleteLog = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuDirViewXref = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirDeleteXref = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuDirRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirCollapseAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirExpandSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuDirTextFont = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirBackColor = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDirDefaults = New System.Windows.Forms.ToolStripMenuItem
        Me.imgMain = New System.Windows.Forms.ImageList(Me.components)
        Me.lstFilesAlt = New System.Windows.Forms.ListBox
        Me.lblFiles = New System.Windows.Forms.Label
        Me.lstFiles = New System.Windows.Forms.ListBox
        Me.cmnuFilStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuFilInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilSample = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuFilRename = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuFilSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuFilRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuFilTextFont = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilBackColor = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFilDefaults = New System.Windows.Forms.ToolStripMenuItem
        Me.txtFontNameInfo = New System.Windows.Forms.TextBox
        Me.cmnuTextStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuTxtCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTxtSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuTxtSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTxtSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuTxtRenameToSel = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTxtSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuTxtAFM = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTxtINF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTxtPFA = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTxtPFB = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTxtPFM = New System.Windows.Forms.ToolStripMenuItem
        Me.lblFontNameInfo = New System.Windows.Forms.Label
        Me.stsStatus = New System.Windows.Forms.StatusStrip
        Me.stsSub = New System.Windows.Forms.ToolStripStatusLabel
        Me.stsFiles = New System.Windows.Forms.ToolStripStatusLabel
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.tipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.tstMain = New System.Windows.Forms.ToolStripContainer
        Me.mnuMain.SuspendLayout()
        Me.cmnuTBStrip.SuspendLayout()
        Me.tbaToolbar.SuspendLayout()
        Me.splV.Panel1.SuspendLayout()
        Me.splV.Panel2.SuspendLayout()
        Me.splV.SuspendLayout()
        Me.splH.Panel1.SuspendLayout()
        Me.splH.Panel2.SuspendLayout()
        Me.splH.SuspendLayout()
        Me.cmnuDirStrip.SuspendLayout()
        Me.cmnuFilStrip.SuspendLayout()
        Me.cmnuTextStrip.SuspendLayout()
        Me.stsStatus.SuspendLayout()
        Me.tstMain.BottomToolStripPanel.SuspendLayout()
        Me.tstMain.ContentPanel.SuspendLayout()
        Me.tstMain.TopToolStripPanel.SuspendLayout()
        Me.tstMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.Transparent
        Me.mnuMain.ContextMenuStrip = Me.cmnuTBStrip
        Me.mnuMain.Dock = System.Windows.Forms.DockStyle.None
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuAction, Me.mnuTools, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(775, 28)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'cmnuTBStrip
        '
        Me.cmnuTBStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuMenuHide, Me.cmnuTBCustomize, Me.cmnuTBHide, Me.cmnuSSHide})
        Me.cmnuTBStrip.Name = "cmnuTBStrip"
        Me.cmnuTBStrip.Size = New System.Drawing.Size(213, 100)
        '
        'cmnuMenuHide
        '
        Me.cmnuMenuHide.Name = "cmnuMenuHide"
        Me.cmnuMenuHide.Size = New System.Drawing.Size(212, 24)
        Me.cmnuMenuHide.Text = "Hide Main Men&u"
        '
        'cmnuTBCustomize
        '
        Me.cmnuTBCustomize.Name = "cmnuTBCustomize"
        Me.cmnuTBCustomize.Size = New System.Drawing.Size(212, 24)
        Me.cmnuTBCustomize.Text = "Customi&ze Toolbar..."
        '
        'cmnuTBHide
        '
        Me.cmnuTBHide.Name = "cmnuTBHide"
        Me.cmnuTBHide.Size = New System.Drawing.Size(212, 24)
        Me.cmnuTBHide.Text = "Hide Toolb&ar"
        '
        'cmnuSSHide
        '
        Me.cmnuSSHide.Name = "cmnuSSHide"
        Me.cmnuSSHide.Size = New System.Drawing.Size(212, 24)
        Me.cmnuSSHide.Text = "Hide &Status Bar"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileInfo, Me.mnuFileSample, Me.mnuFileProperties, Me.mnuFileSeparator1, Me.mnuFileRename, Me.mnuFileDelete, Me.mnuFileSeparator2, Me.mnuFileViewLog, Me.mnuFileDeleteLog, Me.mnuFileSeparator3, Me.mnuFileViewXref, Me.mnuFileDeleteXref, Me.mnuFileSeparator4, Me.mnuFileMRU_1, Me.mnuFileMRU_2, Me.mnuFileMRU_3, Me.mnuFileMRU_4, Me.mnuFileSeparator5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileInfo
        '
        Me.mnuFileInfo.Image = My.Resources.Resources.Info
        Me.mnuFileInfo.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileInfo.Name = "mnuFileInfo"
        Me.mnuFileInfo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuFileInfo.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileInfo.Text = "View Font Name &Info"
        '
        'mnuFileSample
        '
        Me.mnuFileSample.Image = My.Resources.Resources.Sample
        Me.mnuFileSample.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileSample.Name = "mnuFileSample"
        Me.mnuFileSample.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFileSample.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileSample.Text = "View &Font Sample"
        '
        'mnuFileProperties
        '
        Me.mnuFileProperties.Image = My.Resources.Resources.Properties
        Me.mnuFileProperties.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileProperties.Name = "mnuFileProperties"
        Me.mnuFileProperties.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFileProperties.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileProperties.Text = "View Font File &Properties"
        '
        'mnuFileSeparator1
        '
        Me.mnuFileSeparator1.Name = "mnuFileSeparator1"
        Me.mnuFileSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'mnuFileRename
        '
        Me.mnuFileRename.Image = My.Resources.Resources.Rename
        Me.mnuFileRename.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileRename.Name = "mnuFileRename"
        Me.mnuFileRename.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuFileRename.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileRename.Text = "Rena&me Font File"
        '
        'mnuFileDelete
        '
        Me.mnuFileDelete.Image = My.Resources.Resources.Delete
        Me.mnuFileDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileDelete.Name = "mnuFileDelete"
        Me.mnuFileDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuFileDelete.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileDelete.Text = "&Delete Font File"
        '
        'mnuFileSeparator2
        '
        Me.mnuFileSeparator2.Name = "mnuFileSeparator2"
        Me.mnuFileSeparator2.Size = New System.Drawing.Size(288, 6)
        '
        'mnuFileViewLog
        '
        Me.mnuFileViewLog.Image = My.Resources.Resources.ViewLog
        Me.mnuFileViewLog.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileViewLog.Name = "mnuFileViewLog"
        Me.mnuFileViewLog.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileViewLog.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileViewLog.Text = "View &Log File"
        '
        'mnuFileDeleteLog
        '
        Me.mnuFileDeleteLog.Image = My.Resources.Resources.DeleteLog
        Me.mnuFileDeleteLog.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileDeleteLog.Name = "mnuFileDeleteLog"
        Me.mnuFileDeleteLog.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.mnuFileDeleteLog.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileDeleteLog.Text = "Delete Lo&g File"
        '
        'mnuFileSeparator3
        '
        Me.mnuFileSeparator3.Name = "mnuFileSeparator3"
        Me.mnuFileSeparator3.Size = New System.Drawing.Size(288, 6)
        '
        'mnuFileViewXref
        '
        Me.mnuFileViewXref.Image = My.Resources.Resources.ViewXref
        Me.mnuFileViewXref.Name = "mnuFileViewXref"
        Me.mnuFileViewXref.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileViewXref.Text = "&View Xref File"
        '
        'mnuFileDeleteXref
        '
        Me.mnuFileDeleteXref.Image = My.Resources.Resources.DeleteXref
        Me.mnuFileDeleteXref.Name = "mnuFileDeleteXref"
        Me.mnuFileDeleteXref.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileDeleteXref.Text = "D&elete Xref File"
        '
        'mnuFileSeparator4
        '
        Me.mnuFileSeparator4.Name = "mnuFileSeparator4"
        Me.mnuFileSeparator4.Size = New System.Drawing.Size(288, 6)
        '
        'mnuFileMRU_1
        '
        Me.mnuFileMRU_1.Name = "mnuFileMRU_1"
        Me.mnuFileMRU_1.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileMRU_1.Tag = "1"
        Me.mnuFileMRU_1.Text = "&1"
        '
        'mnuFileMRU_2
        '
        Me.mnuFileMRU_2.Name = "mnuFileMRU_2"
        Me.mnuFileMRU_2.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileMRU_2.Tag = "2"
        Me.mnuFileMRU_2.Text = "&2"
        '
        'mnuFileMRU_3
        '
        Me.mnuFileMRU_3.Name = "mnuFileMRU_3"
        Me.mnuFileMRU_3.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileMRU_3.Tag = "3"
        Me.mnuFileMRU_3.Text = "&3"
        '
        'mnuFileMRU_4
        '
        Me.mnuFileMRU_4.Name = "mnuFileMRU_4"
        Me.mnuFileMRU_4.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileMRU_4.Tag = "4"
        Me.mnuFileMRU_4.Text = "&4"
        '
        'mnuFileSeparator5
        '
        Me.mnuFileSeparator5.Name = "mnuFileSeparator5"
        Me.mnuFileSeparator5.Size = New System.Drawing.Size(288, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Image = My.Resources.Resources.Close
        Me.mnuFileClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeyDisplayString = "Alt+F4"
        Me.mnuFileClose.Size = New System.Drawing.Size(291, 24)
        Me.mnuFileClose.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewRefresh, Me.mnuViewShow, Me.mnuViewSeparator1, Me.mnuViewHide, Me.mnuViewHexData, Me.mnuViewDefaults, Me.mnuViewSeparator2, Me.mnuViewTextFont, Me.mnuViewTextFontUnicode, Me.mnuViewBackColor, Me.mnuViewSeparator3, Me.mnuViewMenuHide, Me.mnuViewTBHide, Me.mnuViewSSHide})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewRefresh
        '
        Me.mnuViewRefresh.Image = My.Resources.Resources.Refresh
        Me.mnuViewRefresh.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewRefresh.Name = "mnuViewRefresh"
        Me.mnuViewRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuViewRefresh.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewRefresh.Text = "Ref&resh"
        '
        'mnuViewShow
        '
        Me.mnuViewShow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewHiddenFolders, Me.mnuViewSystemFolders, Me.mnuViewHiddenFiles, Me.mnuViewSystemFiles})
        Me.mnuViewShow.Name = "mnuViewShow"
        Me.mnuViewShow.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewShow.Text = "Show"
        '
        'mnuViewHiddenFolders
        '
        Me.mnuViewHiddenFolders.CheckOnClick = True
        Me.mnuViewHiddenFolders.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewHiddenFolders.Name = "mnuViewHiddenFolders"
        Me.mnuViewHiddenFolders.Size = New System.Drawing.Size(179, 24)
        Me.mnuViewHiddenFolders.Text = "Hidden Folders"
        '
        'mnuViewSystemFolders
        '
        Me.mnuViewSystemFolders.Checked = True
        Me.mnuViewSystemFolders.CheckOnClick = True
        Me.mnuViewSystemFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewSystemFolders.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewSystemFolders.Name = "mnuViewSystemFolders"
        Me.mnuViewSystemFolders.Size = New System.Drawing.Size(179, 24)
        Me.mnuViewSystemFolders.Text = "System Folders"
        '
        'mnuViewHiddenFiles
        '
        Me.mnuViewHiddenFiles.Checked = True
        Me.mnuViewHiddenFiles.CheckOnClick = True
        Me.mnuViewHiddenFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewHiddenFiles.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewHiddenFiles.Name = "mnuViewHiddenFiles"
        Me.mnuViewHiddenFiles.Size = New System.Drawing.Size(179, 24)
        Me.mnuViewHiddenFiles.Text = "Hidden Files"
        '
        'mnuViewSystemFiles
        '
        Me.mnuViewSystemFiles.CheckOnClick = True
        Me.mnuViewSystemFiles.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewSystemFiles.Name = "mnuViewSystemFiles"
        Me.mnuViewSystemFiles.Size = New System.Drawing.Size(179, 24)
        Me.mnuViewSystemFiles.Text = "System Files"
        '
        'mnuViewSeparator1
        '
        Me.mnuViewSeparator1.Name = "mnuViewSeparator1"
        Me.mnuViewSeparator1.Size = New System.Drawing.Size(308, 6)
        '
        'mnuViewHide
        '
        Me.mnuViewHide.Image = My.Resources.Resources.Hide
        Me.mnuViewHide.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewHide.Name = "mnuViewHide"
        Me.mnuViewHide.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuViewHide.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewHide.Text = "&Hide Font Name Info Panel"
        '
        'mnuViewHexData
        '
        Me.mnuViewHexData.Name = "mnuViewHexData"
        Me.mnuViewHexData.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuViewHexData.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewHexData.Text = "Show Hex Name Info"
        '
        'mnuViewDefaults
        '
        Me.mnuViewDefaults.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewDefaults.Name = "mnuViewDefaults"
        Me.mnuViewDefaults.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuViewDefaults.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewDefaults.Text = "Restore Default &Window"
        '
        'mnuViewSeparator2
        '
        Me.mnuViewSeparator2.Name = "mnuViewSeparator2"
        Me.mnuViewSeparator2.Size = New System.Drawing.Size(308, 6)
        '
        'mnuViewTextFont
        '
        Me.mnuViewTextFont.Image = My.Resources.Resources.TextFont
        Me.mnuViewTextFont.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewTextFont.Name = "mnuViewTextFont"
        Me.mnuViewTextFont.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuViewTextFont.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewTextFont.Text = "Change &Text Font..."
        '
        'mnuViewTextFontUnicode
        '
        Me.mnuViewTextFontUnicode.Image = My.Resources.Resources.UnicodeFont
        Me.mnuViewTextFontUnicode.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewTextFontUnicode.Name = "mnuViewTextFontUnicode"
        Me.mnuViewTextFontUnicode.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuViewTextFontUnicode.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewTextFontUnicode.Text = "Switch to &Unicode Font"
        '
        'mnuViewBackColor
        '
        Me.mnuViewBackColor.Image = My.Resources.Resources.Background
        Me.mnuViewBackColor.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewBackColor.Name = "mnuViewBackColor"
        Me.mnuViewBackColor.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuViewBackColor.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewBackColor.Text = "Change &Background Color..."
        '
        'mnuViewSeparator3
        '
        Me.mnuViewSeparator3.Name = "mnuViewSeparator3"
        Me.mnuViewSeparator3.Size = New System.Drawing.Size(308, 6)
        '
        'mnuViewMenuHide
        '
        Me.mnuViewMenuHide.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewMenuHide.Name = "mnuViewMenuHide"
        Me.mnuViewMenuHide.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.mnuViewMenuHide.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewMenuHide.Text = "Hide Main &Menu"
        '
        'mnuViewTBHide
        '
        Me.mnuViewTBHide.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewTBHide.Name = "mnuViewTBHide"
        Me.mnuViewTBHide.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuViewTBHide.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewTBHide.Text = "Hide Toolb&ar"
        '
        'mnuViewSSHide
        '
        Me.mnuViewSSHide.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewSSHide.Name = "mnuViewSSHide"
        Me.mnuViewSSHide.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuViewSSHide.Size = New System.Drawing.Size(311, 24)
        Me.mnuViewSSHide.Text = "Hide &Status Bar"
        '
        'mnuAction
        '
        Me.mnuAction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActionFolder, Me.mnuActionSub, Me.mnuActionSel})
        Me.mnuAction.Name = "mnuAction"
        Me.mnuAction.Size = New System.Drawing.Size(64, 24)
        Me.mnuAction.Text = "&Action"
        '
        'mnuActionFolder
        '
        Me.mnuActionFolder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFolderRenameAll, Me.mnuFolderMoveAll, Me.mnuFolderCopyAll, Me.mnuFolderListAll, Me.mnuFolderValidateAll})
        Me.mnuActionFolder.Image = My.Resources.Resources.ProcessFolder
        Me.mnuActionFolder.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuActionFolder.Name = "mnuActionFolder"
        Me.mnuActionFolder.Size = New System.Drawing.Size(168, 24)
        Me.mnuActionFolder.Text = "&Folder"
        '
        'mnuFolderRenameAll
        '
        Me.mnuFolderRenameAll.Image = My.Resources.Resources.RenameAll
        Me.mnuFolderRenameAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFolderRenameAll.Name = "mnuFolderRenameAll"
        Me.mnuFolderRenameAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFolderRenameAll.Size = New System.Drawing.Size(279, 24)
        Me.mnuFolderRenameAll.Text = "&Rename All In Place"
        '
        'mnuFolderMoveAll
        '
        Me.mnuFolderMoveAll.Image = My.Resources.Resources.Moveall
        Me.mnuFolderMoveAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFolderMoveAll.Name = "mnuFolderMoveAll"
        Me.mnuFolderMoveAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuFolderMoveAll.Size = New System.Drawing.Size(279, 24)
        Me.mnuFolderMoveAll.Text = "&Move and Rename All"
        '
        'mnuFolderCopyAll
        '
        Me.mnuFolderCopyAll.Image = My.Resources.Resources.Copyall
        Me.mnuFolderCopyAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFolderCopyAll.Name = "mnuFolderCopyAll"
        Me.mnuFolderCopyAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuFolderCopyAll.Size = New System.Drawing.Size(279, 24)
        Me.mnuFolderCopyAll.Text = "Cop&y and Rename All"
        '
        'mnuFolderListAll
        '
        Me.mnuFolderListAll.Image = My.Resources.Resources.Listall
        Me.mnuFolderListAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFolderListAll.Name = "mnuFolderListAll"
        Me.mnuFolderListAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuFolderListAll.Size = New System.Drawing.Size(279, 24)
        Me.mnuFolderListAll.Text = "Make &Xref File"
        '
        'mnuFolderValidateAll
        '
        Me.mnuFolderValidateAll.Image = My.Resources.Resources.Validate
        Me.mnuFolderValidateAll.Name = "mnuFolderValidateAll"
        Me.mnuFolderValidateAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuFolderValidateAll.Size = New System.Drawing.Size(279, 24)
        Me.mnuFolderValidateAll.Text = "&Validate All"
        '
        'mnuActionSub
        '
        Me.mnuActionSub.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSubRenameAll, Me.mnuSubMoveAll, Me.mnuSubCopyAll, Me.mnuSubListAll, Me.mnuSubValidateAll})
        Me.mnuActionSub.Image = My.Resources.Resources.ProcessSub
        Me.mnuActionSub.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuActionSub.Name = "mnuActionSub"
        Me.mnuActionSub.Size = New System.Drawing.Size(168, 24)
        Me.mnuActionSub.Text = "&Subfolders"
        '
        'mnuSubRenameAll
        '
        Me.mnuSubRenameAll.Name = "mnuSubRenameAll"
        Me.mnuSubRenameAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuSubRenameAll.Size = New System.Drawing.Size(319, 24)
        Me.mnuSubRenameAll.Text = "&Rename All in Place"
        '
        'mnuSubMoveAll
        '
        Me.mnuSubMoveAll.Name = "mnuSubMoveAll"
        Me.mnuSubMoveAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuSubMoveAll.Size = New System.Drawing.Size(319, 24)
        Me.mnuSubMoveAll.Text = "&Move and Rename All"
        '
        'mnuSubCopyAll
        '
        Me.mnuSubCopyAll.Name = "mnuSubCopyAll"
        Me.mnuSubCopyAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuSubCopyAll.Size = New System.Drawing.Size(319, 24)
        Me.mnuSubCopyAll.Text = "Cop&y and Rename All"
        '
        'mnuSubListAll
        '
        Me.mnuSubListAll.Name = "mnuSubListAll"
        Me.mnuSubListAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuSubListAll.Size = New System.Drawing.Size(319, 24)
        Me.mnuSubListAll.Text = "Make &Xref File"
        '
        'mnuSubValidateAll
        '
        Me.mnuSubValidateAll.Name = "mnuSubValidateAll"
        Me.mnuSubValidateAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuSubValidateAll.Size = New System.Drawing.Size(319, 24)
        Me.mnuSubValidateAll.Text = "&Validate All"
        '
        'mnuActionSel
        '
        Me.mnuActionSel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelRename, Me.mnuSelMove, Me.mnuSelCopy, Me.mnuSelList, Me.mnuSelValidate})
        Me.mnuActionSel.Image = My.Resources.Resources.ProcessSel
        Me.mnuActionSel.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuActionSel.Name = "mnuActionSel"
        Me.mnuActionSel.Size = New System.Drawing.Size(168, 24)
        Me.mnuActionSel.Text = "S&elected Files"
        '
        'mnuSelRename
        '
        Me.mnuSelRename.Name = "mnuSelRename"
        Me.mnuSelRename.Size = New System.Drawing.Size(202, 24)
        Me.mnuSelRename.Text = "&Rename in Place"
        '
        'mnuSelMove
        '
        Me.mnuSelMove.Name = "mnuSelMove"
        Me.mnuSelMove.Size = New System.Drawing.Size(202, 24)
        Me.mnuSelMove.Text = "&Move and Rename"
        '
        'mnuSelCopy
        '
        Me.mnuSelCopy.Name = "mnuSelCopy"
        Me.mnuSelCopy.Size = New System.Drawing.Size(202, 24)
        Me.mnuSelCopy.Text = "&Copy and Rename"
        '
        'mnuSelList
        '
        Me.mnuSelList.Name = "mnuSelList"
        Me.mnuSelList.Size = New System.Drawing.Size(202, 24)
        Me.mnuSelList.Text = "Make &Xref File"
        '
        'mnuSelValidate
        '
        Me.mnuSelValidate.Name = "mnuSelValidate"
        Me.mnuSelValidate.Size = New System.Drawing.Size(202, 24)
        Me.mnuSelValidate.Text = "&Validate"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsFM, Me.mnuToolsSeparator1, Me.mnuToolsTBCustomize, Me.mnuToolsOptions})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(57, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsFM
        '
        Me.mnuToolsFM.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuToolsFM.Name = "mnuToolsFM"
        Me.mnuToolsFM.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuToolsFM.Size = New System.Drawing.Size(263, 24)
        Me.mnuToolsFM.Text = "Font Manager"
        '
        'mnuToolsSeparator1
        '
        Me.mnuToolsSeparator1.Name = "mnuToolsSeparator1"
        Me.mnuToolsSeparator1.Size = New System.Drawing.Size(260, 6)
        '
        'mnuToolsTBCustomize
        '
        Me.mnuToolsTBCustomize.Name = "mnuToolsTBCustomize"
        Me.mnuToolsTBCustomize.ShortcutKeyDisplayString = "Ctrl+Z"
        Me.mnuToolsTBCustomize.Size = New System.Drawing.Size(263, 24)
        Me.mnuToolsTBCustomize.Text = "Customi&ze Toolbar..."
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Image = My.Resources.Resources.Options
        Me.mnuToolsOptions.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuToolsOptions.Size = New System.Drawing.Size(263, 24)
        Me.mnuToolsOptions.Text = "&Options..."
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.mnuHelpSeparator1, Me.mnuHelpErrorLog, Me.mnuHelpSeparator2, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = My.Resources.Resources.HelpContents
        Me.mnuHelpContents.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelpContents.Size = New System.Drawing.Size(275, 24)
        Me.mnuHelpContents.Text = "Help &Contents"
        '
        'mnuHelpIndex
        '
        Me.mnuHelpIndex.Image = My.Resources.Resources.HelpIndex
        Me.mnuHelpIndex.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpIndex.Name = "mnuHelpIndex"
        Me.mnuHelpIndex.Size = New System.Drawing.Size(275, 24)
        Me.mnuHelpIndex.Text = "Help &Index"
        '
        'mnuHelpSeparator1
        '
        Me.mnuHelpSeparator1.Name = "mnuHelpSeparator1"
        Me.mnuHelpSeparator1.Size = New System.Drawing.Size(272, 6)
        Me.mnuHelpSeparator1.Visible = False
        '
        'mnuHelpErrorLog
        '
        Me.mnuHelpErrorLog.Image = My.Resources.Resources.ErrorLog
        Me.mnuHelpErrorLog.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpErrorLog.Name = "mnuHelpErrorLog"
        Me.mnuHelpErrorLog.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuHelpErrorLog.ShowShortcutKeys = False
        Me.mnuHelpErrorLog.Size = New System.Drawing.Size(275, 24)
        Me.mnuHelpErrorLog.Text = "Write Error Log"
        Me.mnuHelpErrorLog.Visible = False
        '
        'mnuHelpSeparator2
        '
        Me.mnuHelpSeparator2.Name = "mnuHelpSeparator2"
        Me.mnuHelpSeparator2.Size = New System.Drawing.Size(272, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(275, 24)
        Me.mnuHelpAbout.Text = "&About SolvaDex's Font Renamer"
        '
        'tbaToolbar
        '
        Me.tbaToolbar.AutoSize = False
        Me.tbaToolbar.ContextMenuStrip = Me.cmnuTBStrip
        Me.tbaToolbar.Dock = System.Windows.Forms.DockStyle.None
        Me.tbaToolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbaToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnFolderRenameAll, Me.tbtnFolderMoveAll, Me.tbtnFolderCopyAll, Me.tbFolderListAll, Me.tbFolderValidateAll, Me.Separator1, Me.tbtnFileInfo, Me.tbtnFileSample, Me.tbtnFileProperties, Me.Separator2, Me.tbtnFileRename, Me.tbtnFileDelete, Me.Separator3, Me.tbtnFileViewLog, Me.tbtnFileDeleteLog, Me.Separator4, Me.tbtnFileViewXref, Me.tbtnFileDeleteXref, Me.Separator5, Me.tbtnUnicode, Me.tbtnViewRefresh, Me.tbtnViewHide, Me.Separator6, Me.tbtnToolsOptions, Me.tbtnToolsFM, Me.Separator7, Me.tbtnFileClose, Me.Separator8})
        Me.tbaToolbar.Location = New System.Drawing.Point(0, 28)
        Me.tbaToolbar.Name = "tbaToolbar"
        Me.tbaToolbar.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.tbaToolbar.Size = New System.Drawing.Size(775, 25)
        Me.tbaToolbar.Stretch = True
        Me.tbaToolbar.TabIndex = 1
        Me.tbaToolbar.Text = "tbaToolbar"
        '
        'tbtnFolderRenameAll
        '
        Me.tbtnFolderRenameAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFolderRenameAll.Image = My.Resources.Resources.RenameAll
        Me.tbtnFolderRenameAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFolderRenameAll.Name = "tbtnFolderRenameAll"
        Me.tbtnFolderRenameAll.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFolderRenameAll.Tag = "0"
        Me.tbtnFolderRenameAll.Text = "Rename All"
        Me.tbtnFolderRenameAll.ToolTipText = "Rename in place all font files in selected folder"
        '
        'tbtnFolderMoveAll
        '
        Me.tbtnFolderMoveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFolderMoveAll.Image = My.Resources.Resources.Moveall
        Me.tbtnFolderMoveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFolderMoveAll.Name = "tbtnFolderMoveAll"
        Me.tbtnFolderMoveAll.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFolderMoveAll.Tag = "1"
        Me.tbtnFolderMoveAll.Text = "Move and Rename All"
        Me.tbtnFolderMoveAll.ToolTipText = "Move and rename all font files in selected folder"
        '
        'tbtnFolderCopyAll
        '
        Me.tbtnFolderCopyAll.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.tbtnFolderCopyAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFolderCopyAll.Image = My.Resources.Resources.Copyall
        Me.tbtnFolderCopyAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFolderCopyAll.Name = "tbtnFolderCopyAll"
        Me.tbtnFolderCopyAll.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFolderCopyAll.Tag = "2"
        Me.tbtnFolderCopyAll.Text = "Copy and Rename All"
        Me.tbtnFolderCopyAll.ToolTipText = "Copy and rename all font files in selected folder"
        '
        'tbFolderListAll
        '
        Me.tbFolderListAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbFolderListAll.Image = My.Resources.Resources.Listall
        Me.tbFolderListAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbFolderListAll.Name = "tbFolderListAll"
        Me.tbFolderListAll.Size = New System.Drawing.Size(23, 22)
        Me.tbFolderListAll.Tag = "3"
        Me.tbFolderListAll.Text = "List All"
        Me.tbFolderListAll.ToolTipText = "Make cross-reference file of new names"
        '
        'tbFolderValidateAll
        '
        Me.tbFolderValidateAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbFolderValidateAll.Image = My.Resources.Resources.Validate
        Me.tbFolderValidateAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbFolderValidateAll.Name = "tbFolderValidateAll"
        Me.tbFolderValidateAll.Size = New System.Drawing.Size(23, 22)
        Me.tbFolderValidateAll.Tag = "4"
        Me.tbFolderValidateAll.Text = "Validate All"
        Me.tbFolderValidateAll.ToolTipText = "Validate that all font files in selected folder can be installed"
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(6, 25)
        Me.Separator1.Tag = "5"
        '
        'tbtnFileInfo
        '
        Me.tbtnFileInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileInfo.Image = My.Resources.Resources.Info
        Me.tbtnFileInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileInfo.Name = "tbtnFileInfo"
        Me.tbtnFileInfo.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileInfo.Tag = "6"
        Me.tbtnFileInfo.Text = "View Font Name Info"
        Me.tbtnFileInfo.ToolTipText = "View name information for selected font file"
        '
        'tbtnFileSample
        '
        Me.tbtnFileSample.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileSample.Image = My.Resources.Resources.Sample
        Me.tbtnFileSample.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileSample.Name = "tbtnFileSample"
        Me.tbtnFileSample.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileSample.Tag = "7"
        Me.tbtnFileSample.Text = "View Font Sample"
        Me.tbtnFileSample.ToolTipText = "View sample for selected font file(s)"
        '
        'tbtnFileProperties
        '
        Me.tbtnFileProperties.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileProperties.Image = My.Resources.Resources.Properties
        Me.tbtnFileProperties.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileProperties.Name = "tbtnFileProperties"
        Me.tbtnFileProperties.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileProperties.Tag = "8"
        Me.tbtnFileProperties.Text = "View Font Properties"
        Me.tbtnFileProperties.ToolTipText = "Display properties for selected font file(s)"
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Size = New System.Drawing.Size(6, 25)
        Me.Separator2.Tag = "9"
        '
        'tbtnFileRename
        '
        Me.tbtnFileRename.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileRename.Image = My.Resources.Resources.Rename
        Me.tbtnFileRename.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileRename.Name = "tbtnFileRename"
        Me.tbtnFileRename.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileRename.Tag = "10"
        Me.tbtnFileRename.Text = "Rename Font File"
        Me.tbtnFileRename.ToolTipText = "Manually rename selected font file(s)"
        '
        'tbtnFileDelete
        '
        Me.tbtnFileDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileDelete.Image = My.Resources.Resources.Delete
        Me.tbtnFileDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileDelete.Name = "tbtnFileDelete"
        Me.tbtnFileDelete.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileDelete.Tag = "11"
        Me.tbtnFileDelete.Text = "Delete Font File"
        Me.tbtnFileDelete.ToolTipText = "Delete selected font file(s)"
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        Me.Separator3.Size = New System.Drawing.Size(6, 25)
        Me.Separator3.Tag = "12"
        '
        'tbtnFileViewLog
        '
        Me.tbtnFileViewLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileViewLog.Image = My.Resources.Resources.ViewLog
        Me.tbtnFileViewLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileViewLog.Name = "tbtnFileViewLog"
        Me.tbtnFileViewLog.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileViewLog.Tag = "13"
        Me.tbtnFileViewLog.Text = "View Log File"
        Me.tbtnFileViewLog.ToolTipText = "View log file in selected folder"
        '
        'tbtnFileDeleteLog
        '
        Me.tbtnFileDeleteLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileDeleteLog.Image = My.Resources.Resources.DeleteLog
        Me.tbtnFileDeleteLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileDeleteLog.Name = "tbtnFileDeleteLog"
        Me.tbtnFileDeleteLog.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileDeleteLog.Tag = "14"
        Me.tbtnFileDeleteLog.Text = "Delete Log File"
        Me.tbtnFileDeleteLog.ToolTipText = "Delete log file in selected folder"
        '
        'Separator4
        '
        Me.Separator4.Name = "Separator4"
        Me.Separator4.Size = New System.Drawing.Size(6, 25)
        Me.Separator4.Tag = "15"
        '
        'tbtnFileViewXref
        '
        Me.tbtnFileViewXref.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileViewXref.Image = CType(resources.GetObject("tbtnFileViewXref.Image"), System.Drawing.Image)
        Me.tbtnFileViewXref.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileViewXref.Name = "tbtnFileViewXref"
        Me.tbtnFileViewXref.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileViewXref.Tag = "16"
        Me.tbtnFileViewXref.Text = "View Xref"
        Me.tbtnFileViewXref.ToolTipText = "View cross-reference file in selected folder"
        '
        'tbtnFileDeleteXref
        '
        Me.tbtnFileDeleteXref.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileDeleteXref.Image = CType(resources.GetObject("tbtnFileDeleteXref.Image"), System.Drawing.Image)
        Me.tbtnFileDeleteXref.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileDeleteXref.Name = "tbtnFileDeleteXref"
        Me.tbtnFileDeleteXref.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileDeleteXref.Tag = "17"
        Me.tbtnFileDeleteXref.Text = "Delete Xref"
        Me.tbtnFileDeleteXref.ToolTipText = "Delete cross-reference file in selected folder"
        '
        'Separator5
        '
        Me.Separator5.Name = "Separator5"
        Me.Separator5.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Separator5.Size = New System.Drawing.Size(6, 25)
        Me.Separator5.Tag = "18"
        '
        'tbtnUnicode
        '
        Me.tbtnUnicode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnUnicode.Image = My.Resources.Resources.UnicodeFont
        Me.tbtnUnicode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnUnicode.Name = "tbtnUnicode"
        Me.tbtnUnicode.Size = New System.Drawing.Size(23, 22)
        Me.tbtnUnicode.Tag = "19"
        Me.tbtnUnicode.Text = "Unicode Text Font"
        Me.tbtnUnicode.ToolTipText = "Switch to Unicode text font from standard font"
        '
        'tbtnViewRefresh
        '
        Me.tbtnViewRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnViewRefresh.Image = My.Resources.Resources.Refresh
        Me.tbtnViewRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnViewRefresh.Name = "tbtnViewRefresh"
        Me.tbtnViewRefresh.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tbtnViewRefresh.Size = New System.Drawing.Size(23, 22)
        Me.tbtnViewRefresh.Tag = "20"
        Me.tbtnViewRefresh.Text = "Refresh"
        Me.tbtnViewRefresh.ToolTipText = "Refresh ""Drive and Folder"" and ""Files in Selected Folder"" windows"
        '
        'tbtnViewHide
        '
        Me.tbtnViewHide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnViewHide.Image = My.Resources.Resources.Hide
        Me.tbtnViewHide.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnViewHide.Name = "tbtnViewHide"
        Me.tbtnViewHide.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tbtnViewHide.Size = New System.Drawing.Size(23, 22)
        Me.tbtnViewHide.Tag = "21"
        Me.tbtnViewHide.Text = "Hide File Info"
        Me.tbtnViewHide.ToolTipText = "Show or hide font name info panel"
        '
        'Separator6
        '
        Me.Separator6.Name = "Separator6"
        Me.Separator6.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Separator6.Size = New System.Drawing.Size(6, 25)
        Me.Separator6.Tag = "22"
        '
        'tbtnToolsOptions
        '
        Me.tbtnToolsOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnToolsOptions.Image = My.Resources.Resources.Options
        Me.tbtnToolsOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnToolsOptions.Name = "tbtnToolsOptions"
        Me.tbtnToolsOptions.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tbtnToolsOptions.Size = New System.Drawing.Size(23, 22)
        Me.tbtnToolsOptions.Tag = "23"
        Me.tbtnToolsOptions.Text = "Options"
        Me.tbtnToolsOptions.ToolTipText = "Open Options dialog window"
        '
        'tbtnToolsFM
        '
        Me.tbtnToolsFM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnToolsFM.Image = My.Resources.Resources.FM
        Me.tbtnToolsFM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnToolsFM.Name = "tbtnToolsFM"
        Me.tbtnToolsFM.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tbtnToolsFM.Size = New System.Drawing.Size(23, 22)
        Me.tbtnToolsFM.Tag = "24"
        Me.tbtnToolsFM.Text = "Open external file management program"
        '
        'Separator7
        '
        Me.Separator7.Name = "Separator7"
        Me.Separator7.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Separator7.Size = New System.Drawing.Size(6, 25)
        Me.Separator7.Tag = "25"
        '
        'tbtnFileClose
        '
        Me.tbtnFileClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFileClose.Image = My.Resources.Resources.Close
        Me.tbtnFileClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFileClose.Name = "tbtnFileClose"
        Me.tbtnFileClose.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tbtnFileClose.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFileClose.Tag = "26"
        Me.tbtnFileClose.Text = "Close Font Renamer"
        Me.tbtnFileClose.ToolTipText = "Exit"
        '
        'Separator8
        '
        Me.Separator8.Name = "Separator8"
        Me.Separator8.Size = New System.Drawing.Size(6, 25)
        Me.Separator8.Tag = "27"
        Me.Separator8.Visible = False
        '
        'splV
        '
        Me.splV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splV.Location = New System.Drawing.Point(0, 0)
        Me.splV.Name = "splV"
        Me.splV.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splV.Panel1
        '
        Me.splV.Panel1.Controls.Add(Me.splH)
        '
        'splV.Panel2
        '
        Me.splV.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.splV.Panel2.Controls.Add(Me.txtFontNameInfo)
        Me.splV.Panel2.Controls.Add(Me.lblFontNameInfo)
        Me.tipMain.SetToolTip(Me.splV.Panel2, "Drag horizontal or vertical splitter to change window layout")
        Me.splV.Size = New System.Drawing.Size(775, 625)
        Me.splV.SplitterDistance = 467
        Me.splV.TabIndex = 9
        Me.splV.TabStop = False
        Me.splV.Text = "SplitContainer1"
        '
        'splH
        '
        Me.splH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.splH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splH.Location = New System.Drawing.Point(0, 0)
        Me.splH.Name = "splH"
        '
        'splH.Panel1
        '
        Me.splH.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.splH.Panel1.Controls.Add(Me.tvDirsAlt)
        Me.splH.Panel1.Controls.Add(Me.lblFolders)
        Me.splH.Panel1.Controls.Add(Me.tvDirs)
        '
        'splH.Panel2
        '
        Me.splH.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.splH.Panel2.Controls.Add(Me.lstFilesAlt)
        Me.splH.Panel2.Controls.Add(Me.lblFiles)
        Me.splH.Panel2.Controls.Add(Me.lstFiles)
        Me.splH.Size = New System.Drawing.Size(775, 467)
        Me.splH.SplitterDistance = 374
        Me.splH.TabIndex = 8
        Me.splH.TabStop = False
        Me.splH.Text = "SplitContainer2"
        '
        'tvDirsAlt
        '
        Me.tvDirsAlt.FormattingEnabled = True
        Me.tvDirsAlt.IntegralHeight = False
        Me.tvDirsAlt.ItemHeight = 16
        Me.tvDirsAlt.Items.AddRange(New Object() {"Processing..."})
        Me.tvDirsAlt.Location = New System.Drawing.Point(206, 266)
        Me.tvDirsAlt.Name = "tvDirsAlt"
        Me.tvDirsAlt.Size = New System.Drawing.Size(130, 180)
        Me.tvDirsAlt.TabIndex = 3
        Me.tvDirsAlt.TabStop = False
        Me.tvDirsAlt.Visible = False
        '
        'lblFolders
        '
        Me.lblFolders.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblFolders.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolders.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.753846!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolders.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblFolders.Location = New System.Drawing.Point(0, 0)
        Me.lblFolders.Name = "lblFolders"
        Me.lblFolders.Size = New System.Drawing.Size(372, 21)
        Me.lblFolders.TabIndex = 0
        Me.lblFolders.Text = "F&older"
        Me.lblFolders.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tvDirs
        '
        Me.tvDirs.AllowDrop = True
        Me.tvDirs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tvDirs.ContextMenuStrip = Me.cmnuDirStrip
        Me.tvDirs.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.tvDirs.HideSelection = False
        Me.tvDirs.ImageIndex = 0
        Me.tvDirs.ImageList = Me.imgMain
        Me.tvDirs.Location = New System.Drawing.Point(0, 20)
        Me.tvDirs.Name = "tvDirs"
        Me.tvDirs.SelectedImageIndex = 0
        Me.tvDirs.Size = New System.Drawing.Size(375, 444)
        Me.tvDirs.TabIndex = 1
        '
        'cmnuDirStrip
        '
        Me.cmnuDirStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuDirFolder, Me.cmnuDirSub, Me.cmnuDirSel, Me.cmnuDirSeparator2, Me.cmnuDirViewLog, Me.cmnuDirDeleteLog, Me.cmnuDirSeparator3, Me.cmnuDirViewXref, Me.cmnuDirDeleteXref, Me.cmnuDirSeparator4, Me.cmnuDirRefresh, Me.cmnuDirCollapseAll, Me.cmnuDirExpandSelect, Me.cmnuDirSeparator5, Me.cmnuDirTextFont, Me.cmnuDirBackColor, Me.cmnuDirDefaults})
        Me.cmnuDirStrip.Name = "cmnuDirStrip"
        Me.cmnuDirStrip.Size = New System.Drawing.Size(261, 340)
        '
        'cmnuDirFolder
        '
        Me.cmnuDirFolder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuDirFolderRenameAll, Me.cmnuDirFolderMoveAll, Me.cmnuDirFolderCopyAll, Me.cmnuDirFolderListAll, Me.cmnuDirFolderValidateAll})
        Me.cmnuDirFolder.Image = My.Resources.Resources.ProcessFolder
        Me.cmnuDirFolder.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirFolder.Name = "cmnuDirFolder"
        Me.cmnuDirFolder.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirFolder.Text = "&Folder"
        '
        'cmnuDirFolderRenameAll
        '
        Me.cmnuDirFolderRenameAll.Image = My.Resources.Resources.RenameAll
        Me.cmnuDirFolderRenameAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirFolderRenameAll.Name = "cmnuDirFolderRenameAll"
        Me.cmnuDirFolderRenameAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirFolderRenameAll.Text = "&Rename All in Place"
        '
        'cmnuDirFolderMoveAll
        '
        Me.cmnuDirFolderMoveAll.Image = My.Resources.Resources.Moveall
        Me.cmnuDirFolderMoveAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirFolderMoveAll.Name = "cmnuDirFolderMoveAll"
        Me.cmnuDirFolderMoveAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirFolderMoveAll.Text = "&Move and Rename All"
        '
        'cmnuDirFolderCopyAll
        '
        Me.cmnuDirFolderCopyAll.Image = My.Resources.Resources.Copyall
        Me.cmnuDirFolderCopyAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirFolderCopyAll.Name = "cmnuDirFolderCopyAll"
        Me.cmnuDirFolderCopyAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirFolderCopyAll.Text = "Cop&y and Rename All"
        '
        'cmnuDirFolderListAll
        '
        Me.cmnuDirFolderListAll.Image = My.Resources.Resources.Listall
        Me.cmnuDirFolderListAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirFolderListAll.Name = "cmnuDirFolderListAll"
        Me.cmnuDirFolderListAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirFolderListAll.Text = "Make &Xref List"
        '
        'cmnuDirFolderValidateAll
        '
        Me.cmnuDirFolderValidateAll.Image = My.Resources.Resources.Validate
        Me.cmnuDirFolderValidateAll.Name = "cmnuDirFolderValidateAll"
        Me.cmnuDirFolderValidateAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirFolderValidateAll.Text = "&Validate All"
        '
        'cmnuDirSub
        '
        Me.cmnuDirSub.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuDirSubRenameAll, Me.cmnuDirSubMoveAll, Me.cmnuDirSubCopyAll, Me.cmnuDirSubListAll, Me.cmnuDirSubValidateAll})
        Me.cmnuDirSub.Image = My.Resources.Resources.ProcessSub
        Me.cmnuDirSub.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirSub.Name = "cmnuDirSub"
        Me.cmnuDirSub.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirSub.Text = "&Subfolders"
        '
        'cmnuDirSubRenameAll
        '
        Me.cmnuDirSubRenameAll.Name = "cmnuDirSubRenameAll"
        Me.cmnuDirSubRenameAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirSubRenameAll.Text = "&Rename All in Place"
        '
        'cmnuDirSubMoveAll
        '
        Me.cmnuDirSubMoveAll.Name = "cmnuDirSubMoveAll"
        Me.cmnuDirSubMoveAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirSubMoveAll.Text = "&Move and Rename All"
        '
        'cmnuDirSubCopyAll
        '
        Me.cmnuDirSubCopyAll.Name = "cmnuDirSubCopyAll"
        Me.cmnuDirSubCopyAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirSubCopyAll.Text = "Cop&y and Rename All"
        '
        'cmnuDirSubListAll
        '
        Me.cmnuDirSubListAll.Name = "cmnuDirSubListAll"
        Me.cmnuDirSubListAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirSubListAll.Text = "Make &Xref List"
        '
        'cmnuDirSubValidateAll
        '
        Me.cmnuDirSubValidateAll.Name = "cmnuDirSubValidateAll"
        Me.cmnuDirSubValidateAll.Size = New System.Drawing.Size(224, 24)
        Me.cmnuDirSubValidateAll.Text = "&Validate All"
        '
        'cmnuDirSel
        '
        Me.cmnuDirSel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuDirSelRename, Me.cmnuDirSelMove, Me.cmnuDirSelCopy, Me.cmnuDirSelList, Me.cmnuDirSelValidate})
        Me.cmnuDirSel.Image = My.Resources.Resources.ProcessSel
        Me.cmnuDirSel.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirSel.Name = "cmnuDirSel"
        Me.cmnuDirSel.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirSel.Text = "S&elected Files"
        '
        'cmnuDirSelRename
        '
        Me.cmnuDirSelRename.Name = "cmnuDirSelRename"
        Me.cmnuDirSelRename.Size = New System.Drawing.Size(202, 24)
        Me.cmnuDirSelRename.Text = "&Rename in Place"
        '
        'cmnuDirSelMove
        '
        Me.cmnuDirSelMove.Name = "cmnuDirSelMove"
        Me.cmnuDirSelMove.Size = New System.Drawing.Size(202, 24)
        Me.cmnuDirSelMove.Text = "&Move and Rename"
        '
        'cmnuDirSelCopy
        '
        Me.cmnuDirSelCopy.Name = "cmnuDirSelCopy"
        Me.cmnuDirSelCopy.Size = New System.Drawing.Size(202, 24)
        Me.cmnuDirSelCopy.Text = "Cop&y and Rename"
        '
        'cmnuDirSelList
        '
        Me.cmnuDirSelList.Name = "cmnuDirSelList"
        Me.cmnuDirSelList.Size = New System.Drawing.Size(202, 24)
        Me.cmnuDirSelList.Text = "Make &Xref List"
        '
        'cmnuDirSelValidate
        '
        Me.cmnuDirSelValidate.Name = "cmnuDirSelValidate"
        Me.cmnuDirSelValidate.Size = New System.Drawing.Size(202, 24)
        Me.cmnuDirSelValidate.Text = "&Validate"
        '
        'cmnuDirSeparator2
        '
        Me.cmnuDirSeparator2.Name = "cmnuDirSeparator2"
        Me.cmnuDirSeparator2.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuDirViewLog
        '
        Me.cmnuDirViewLog.Image = My.Resources.Resources.ViewLog
        Me.cmnuDirViewLog.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirViewLog.Name = "cmnuDirViewLog"
        Me.cmnuDirViewLog.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirViewLog.Text = "View &Log File"
        '
        'cmnuDirDeleteLog
        '
        Me.cmnuDirDeleteLog.Image = My.Resources.Resources.DeleteLog
        Me.cmnuDirDeleteLog.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirDeleteLog.Name = "cmnuDirDeleteLog"
        Me.cmnuDirDeleteLog.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirDeleteLog.Text = "Delete Log File"
        '
        'cmnuDirSeparator3
        '
        Me.cmnuDirSeparator3.Name = "cmnuDirSeparator3"
        Me.cmnuDirSeparator3.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuDirViewXref
        '
        Me.cmnuDirViewXref.Image = My.Resources.Resources.ViewXref
        Me.cmnuDirViewXref.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirViewXref.Name = "cmnuDirViewXref"
        Me.cmnuDirViewXref.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirViewXref.Text = "&View Xref File"
        '
        'cmnuDirDeleteXref
        '
        Me.cmnuDirDeleteXref.Image = My.Resources.Resources.DeleteXref
        Me.cmnuDirDeleteXref.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirDeleteXref.Name = "cmnuDirDeleteXref"
        Me.cmnuDirDeleteXref.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirDeleteXref.Text = "Delete Xref File"
        '
        'cmnuDirSeparator4
        '
        Me.cmnuDirSeparator4.Name = "cmnuDirSeparator4"
        Me.cmnuDirSeparator4.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuDirRefresh
        '
        Me.cmnuDirRefresh.Image = My.Resources.Resources.Refresh
        Me.cmnuDirRefresh.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirRefresh.Name = "cmnuDirRefresh"
        Me.cmnuDirRefresh.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirRefresh.Text = "Ref&resh"
        '
        'cmnuDirCollapseAll
        '
        Me.cmnuDirCollapseAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirCollapseAll.Name = "cmnuDirCollapseAll"
        Me.cmnuDirCollapseAll.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirCollapseAll.Text = "Collapse &All"
        '
        'cmnuDirExpandSelect
        '
        Me.cmnuDirExpandSelect.CheckOnClick = True
        Me.cmnuDirExpandSelect.Image = My.Resources.Resources.ExpandSelect
        Me.cmnuDirExpandSelect.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirExpandSelect.Name = "cmnuDirExpandSelect"
        Me.cmnuDirExpandSelect.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirExpandSelect.Text = "E&xpand on Select"
        '
        'cmnuDirSeparator5
        '
        Me.cmnuDirSeparator5.Name = "cmnuDirSeparator5"
        Me.cmnuDirSeparator5.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuDirTextFont
        '
        Me.cmnuDirTextFont.Image = My.Resources.Resources.TextFont
        Me.cmnuDirTextFont.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirTextFont.Name = "cmnuDirTextFont"
        Me.cmnuDirTextFont.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirTextFont.Text = "Change &Text Font..."
        '
        'cmnuDirBackColor
        '
        Me.cmnuDirBackColor.Image = My.Resources.Resources.Background
        Me.cmnuDirBackColor.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirBackColor.Name = "cmnuDirBackColor"
        Me.cmnuDirBackColor.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirBackColor.Text = "Change &Background Color..."
        '
        'cmnuDirDefaults
        '
        Me.cmnuDirDefaults.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuDirDefaults.Name = "cmnuDirDefaults"
        Me.cmnuDirDefaults.Size = New System.Drawing.Size(260, 24)
        Me.cmnuDirDefaults.Text = "Restore Default &Window"
        '
        'imgMain
        '
        Me.imgMain.ImageStream = CType(resources.GetObject("imgMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMain.TransparentColor = System.Drawing.Color.Fuchsia
        Me.imgMain.Images.SetKeyName(0, "Unknown.bmp")
        Me.imgMain.Images.SetKeyName(1, "NoRootDir.bmp")
        Me.imgMain.Images.SetKeyName(2, "RemovableDrive.bmp")
        Me.imgMain.Images.SetKeyName(3, "LocalDrive.bmp")
        Me.imgMain.Images.SetKeyName(4, "NetworkDrive.bmp")
        Me.imgMain.Images.SetKeyName(5, "CDDrive.bmp")
        Me.imgMain.Images.SetKeyName(6, "RAMDisk.bmp")
        Me.imgMain.Images.SetKeyName(7, "ClosedFolder.bmp")
        Me.imgMain.Images.SetKeyName(8, "OpenFolder.bmp")
        '
        'lstFilesAlt
        '
        Me.lstFilesAlt.FormattingEnabled = True
        Me.lstFilesAlt.IntegralHeight = False
        Me.lstFilesAlt.ItemHeight = 16
        Me.lstFilesAlt.Location = New System.Drawing.Point(233, 266)
        Me.lstFilesAlt.Name = "lstFilesAlt"
        Me.lstFilesAlt.Size = New System.Drawing.Size(130, 180)
        Me.lstFilesAlt.TabIndex = 2
        Me.lstFilesAlt.TabStop = False
        Me.lstFilesAlt.Visible = False
        '
        'lblFiles
        '
        Me.lblFiles.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblFiles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.753846!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiles.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblFiles.Location = New System.Drawing.Point(0, 0)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(394, 21)
        Me.lblFiles.TabIndex = 0
        Me.lblFiles.Text = "F&iles"
        Me.lblFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstFiles
        '
        Me.lstFiles.AllowDrop = True
        Me.lstFiles.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lstFiles.ContextMenuStrip = Me.cmnuFilStrip
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.IntegralHeight = False
        Me.lstFiles.ItemHeight = 16
        Me.lstFiles.Location = New System.Drawing.Point(0, 20)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFiles.Size = New System.Drawing.Size(396, 447)
        Me.lstFiles.TabIndex = 1
        '
        'cmnuFilStrip
        '
        Me.cmnuFilStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuFilInfo, Me.cmnuFilSample, Me.cmnuFilProperties, Me.cmnuFilSeparator1, Me.cmnuFilRename, Me.cmnuFilDelete, Me.cmnuFilSeparator2, Me.cmnuFilSelectAll, Me.cmnuFilSeparator3, Me.cmnuFilRefresh, Me.cmnuFilSeparator4, Me.cmnuFilTextFont, Me.cmnuFilBackColor, Me.cmnuFilDefaults})
        Me.cmnuFilStrip.Name = "cmnuFilStrip"
        Me.cmnuFilStrip.Size = New System.Drawing.Size(261, 268)
        '
        'cmnuFilInfo
        '
        Me.cmnuFilInfo.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmnuFilInfo.Image = My.Resources.Resources.Info
        Me.cmnuFilInfo.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilInfo.Name = "cmnuFilInfo"
        Me.cmnuFilInfo.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilInfo.Text = "View Font Name &Info"
        '
        'cmnuFilSample
        '
        Me.cmnuFilSample.Image = My.Resources.Resources.Sample
        Me.cmnuFilSample.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilSample.Name = "cmnuFilSample"
        Me.cmnuFilSample.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilSample.Text = "View &Font Sample"
        '
        'cmnuFilProperties
        '
        Me.cmnuFilProperties.Image = My.Resources.Resources.Properties
        Me.cmnuFilProperties.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilProperties.Name = "cmnuFilProperties"
        Me.cmnuFilProperties.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilProperties.Text = "View Font File &Properties"
        '
        'cmnuFilSeparator1
        '
        Me.cmnuFilSeparator1.Name = "cmnuFilSeparator1"
        Me.cmnuFilSeparator1.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuFilRename
        '
        Me.cmnuFilRename.Image = My.Resources.Resources.Rename
        Me.cmnuFilRename.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilRename.Name = "cmnuFilRename"
        Me.cmnuFilRename.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilRename.Text = "Rena&me Font File"
        '
        'cmnuFilDelete
        '
        Me.cmnuFilDelete.Image = My.Resources.Resources.Delete
        Me.cmnuFilDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilDelete.Name = "cmnuFilDelete"
        Me.cmnuFilDelete.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilDelete.Text = "&Delete Font File"
        '
        'cmnuFilSeparator2
        '
        Me.cmnuFilSeparator2.Name = "cmnuFilSeparator2"
        Me.cmnuFilSeparator2.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuFilSelectAll
        '
        Me.cmnuFilSelectAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilSelectAll.Name = "cmnuFilSelectAll"
        Me.cmnuFilSelectAll.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilSelectAll.Text = "Select &All"
        '
        'cmnuFilSeparator3
        '
        Me.cmnuFilSeparator3.Name = "cmnuFilSeparator3"
        Me.cmnuFilSeparator3.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuFilRefresh
        '
        Me.cmnuFilRefresh.Image = My.Resources.Resources.Refresh
        Me.cmnuFilRefresh.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilRefresh.Name = "cmnuFilRefresh"
        Me.cmnuFilRefresh.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilRefresh.Text = "Ref&resh"
        '
        'cmnuFilSeparator4
        '
        Me.cmnuFilSeparator4.Name = "cmnuFilSeparator4"
        Me.cmnuFilSeparator4.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuFilTextFont
        '
        Me.cmnuFilTextFont.Image = My.Resources.Resources.TextFont
        Me.cmnuFilTextFont.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilTextFont.Name = "cmnuFilTextFont"
        Me.cmnuFilTextFont.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilTextFont.Text = "Change &Text Font..."
        '
        'cmnuFilBackColor
        '
        Me.cmnuFilBackColor.Image = My.Resources.Resources.Background
        Me.cmnuFilBackColor.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilBackColor.Name = "cmnuFilBackColor"
        Me.cmnuFilBackColor.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilBackColor.Text = "Change &Background Color..."
        '
        'cmnuFilDefaults
        '
        Me.cmnuFilDefaults.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuFilDefaults.Name = "cmnuFilDefaults"
        Me.cmnuFilDefaults.Size = New System.Drawing.Size(260, 24)
        Me.cmnuFilDefaults.Text = "Restore Default &Window"
        '
        'txtFontNameInfo
        '
        Me.txtFontNameInfo.AllowDrop = True
        Me.txtFontNameInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFontNameInfo.ContextMenuStrip = Me.cmnuTextStrip
        Me.txtFontNameInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtFontNameInfo.Location = New System.Drawing.Point(0, 22)
        Me.txtFontNameInfo.Multiline = True
        Me.txtFontNameInfo.Name = "txtFontNameInfo"
        Me.txtFontNameInfo.ReadOnly = True
        Me.txtFontNameInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFontNameInfo.Size = New System.Drawing.Size(775, 129)
        Me.txtFontNameInfo.TabIndex = 1
        Me.tipMain.SetToolTip(Me.txtFontNameInfo, "Displays font information")
        Me.txtFontNameInfo.WordWrap = False
        '
        'cmnuTextStrip
        '
        Me.cmnuTextStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuTxtCopy, Me.cmnuTxtSeparator1, Me.cmnuTxtSelectAll, Me.cmnuTxtSeparator2, Me.cmnuTxtRenameToSel, Me.cmnuTxtSeparator3, Me.cmnuTxtAFM, Me.cmnuTxtINF, Me.cmnuTxtPFA, Me.cmnuTxtPFB, Me.cmnuTxtPFM})
        Me.cmnuTextStrip.Name = "cmnuTextStrip"
        Me.cmnuTextStrip.Size = New System.Drawing.Size(295, 214)
        '
        'cmnuTxtCopy
        '
        Me.cmnuTxtCopy.Image = My.Resources.Resources.Copy
        Me.cmnuTxtCopy.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuTxtCopy.Name = "cmnuTxtCopy"
        Me.cmnuTxtCopy.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtCopy.Text = "&Copy"
        '
        'cmnuTxtSeparator1
        '
        Me.cmnuTxtSeparator1.Name = "cmnuTxtSeparator1"
        Me.cmnuTxtSeparator1.Size = New System.Drawing.Size(291, 6)
        '
        'cmnuTxtSelectAll
        '
        Me.cmnuTxtSelectAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuTxtSelectAll.Name = "cmnuTxtSelectAll"
        Me.cmnuTxtSelectAll.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtSelectAll.Text = "Select &All"
        '
        'cmnuTxtSeparator2
        '
        Me.cmnuTxtSeparator2.Name = "cmnuTxtSeparator2"
        Me.cmnuTxtSeparator2.Size = New System.Drawing.Size(291, 6)
        '
        'cmnuTxtRenameToSel
        '
        Me.cmnuTxtRenameToSel.Name = "cmnuTxtRenameToSel"
        Me.cmnuTxtRenameToSel.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtRenameToSel.Text = "&Rename Base Name to Selection"
        '
        'cmnuTxtSeparator3
        '
        Me.cmnuTxtSeparator3.Name = "cmnuTxtSeparator3"
        Me.cmnuTxtSeparator3.Size = New System.Drawing.Size(291, 6)
        Me.cmnuTxtSeparator3.Visible = False
        '
        'cmnuTxtAFM
        '
        Me.cmnuTxtAFM.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuTxtAFM.Name = "cmnuTxtAFM"
        Me.cmnuTxtAFM.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtAFM.Text = "View AFM file"
        Me.cmnuTxtAFM.Visible = False
        '
        'cmnuTxtINF
        '
        Me.cmnuTxtINF.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuTxtINF.Name = "cmnuTxtINF"
        Me.cmnuTxtINF.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtINF.Text = "View INF File"
        Me.cmnuTxtINF.Visible = False
        '
        'cmnuTxtPFA
        '
        Me.cmnuTxtPFA.Name = "cmnuTxtPFA"
        Me.cmnuTxtPFA.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtPFA.Text = "View PFA File"
        Me.cmnuTxtPFA.Visible = False
        '
        'cmnuTxtPFB
        '
        Me.cmnuTxtPFB.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuTxtPFB.Name = "cmnuTxtPFB"
        Me.cmnuTxtPFB.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtPFB.Text = "View PFB File"
        Me.cmnuTxtPFB.Visible = False
        '
        'cmnuTxtPFM
        '
        Me.cmnuTxtPFM.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmnuTxtPFM.Name = "cmnuTxtPFM"
        Me.cmnuTxtPFM.Size = New System.Drawing.Size(294, 24)
        Me.cmnuTxtPFM.Text = "View PFM File"
        Me.cmnuTxtPFM.Visible = False
        '
        'lblFontNameInfo
        '
        Me.lblFontNameInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFontNameInfo.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblFontNameInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFontNameInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.753846!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontNameInfo.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblFontNameInfo.Location = New System.Drawing.Point(0, 1)
        Me.lblFontNameInfo.Name = "lblFontNameInfo"
        Me.lblFontNameInfo.Size = New System.Drawing.Size(775, 21)
        Me.lblFontNameInfo.TabIndex = 0
        Me.lblFontNameInfo.Text = "Font &Name Info"
        Me.lblFontNameInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsStatus
        '
        Me.stsStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.stsStatus.ContextMenuStrip = Me.cmnuTBStrip
        Me.stsStatus.Dock = System.Windows.Forms.DockStyle.None
        Me.stsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsSub, Me.stsFiles})
        Me.stsStatus.Location = New System.Drawing.Point(0, 0)
        Me.stsStatus.Name = "stsStatus"
        Me.stsStatus.ShowItemToolTips = True
        Me.stsStatus.Size = New System.Drawing.Size(775, 26)
        Me.stsStatus.TabIndex = 0
        Me.stsStatus.Text = "ssStatus"
        '
        'stsSub
        '
        Me.stsSub.AutoSize = False
        Me.stsSub.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stsSub.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stsSub.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stsSub.DoubleClickEnabled = True
        Me.stsSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsSub.Name = "stsSub"
        Me.stsSub.Size = New System.Drawing.Size(380, 21)
        Me.stsSub.Text = "Subfolder: NewFonts"
        Me.stsSub.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stsSub.ToolTipText = "Name of relative subfolder or absolute path for move or copy operations (double c" & _
            "lick to change)"
        '
        'stsFiles
        '
        Me.stsFiles.AutoSize = False
        Me.stsFiles.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stsFiles.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stsFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stsFiles.DoubleClickEnabled = True
        Me.stsFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsFiles.Name = "stsFiles"
        Me.stsFiles.Size = New System.Drawing.Size(380, 21)
        Me.stsFiles.Text = "Files: 87,648"
        Me.stsFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stsFiles.ToolTipText = "Number of files in selected folder (double click to change selection criteria)"
        '
        'dlgFont
        '
        '
        'dlgColor
        '
        '
        'tipMain
        '
        '
        'tstMain
        '
        '
        'tstMain.BottomToolStripPanel
        '
        Me.tstMain.BottomToolStripPanel.Controls.Add(Me.stsStatus)
        '
        'tstMain.ContentPanel
        '
        Me.tstMain.ContentPanel.AutoScroll = True
        Me.tstMain.ContentPanel.Controls.Add(Me.splV)
        Me.tstMain.ContentPanel.Size = New System.Drawing.Size(775, 625)
        Me.tstMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tstMain.LeftToolStripPanelVisible = False
        Me.tstMain.Location = New System.Drawing.Point(0, 0)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.RightToolStripPanelVisible = False
        Me.tstMain.Size = New System.Drawing.Size(775, 704)
        Me.tstMain.TabIndex = 10
        Me.tstMain.Text = "ToolStripContainer1"
        '
        'tstMain.TopToolStripPanel
        '
        Me.tstMain.TopToolStripPanel.Controls.Add(Me.tbaToolbar)
        Me.tstMain.TopToolStripPanel.Controls.Add(Me.mnuMain)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(775, 704)
        Me.Controls.Add(Me.tstMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(430, 380)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SolvaDex's Font Renamer"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.cmnuTBStrip.ResumeLayout(False)
        Me.tbaToolbar.ResumeLayout(False)
        Me.tbaToolbar.PerformLayout()
        Me.splV.Panel1.ResumeLayout(False)
        Me.splV.Panel2.ResumeLayout(False)
        Me.splV.Panel2.PerformLayout()
        Me.splV.ResumeLayout(False)
        Me.splH.Panel1.ResumeLayout(False)
        Me.splH.Panel2.ResumeLayout(False)
        Me.splH.ResumeLayout(False)
        Me.cmnuDirStrip.ResumeLayout(False)
        Me.cmnuFilStrip.ResumeLayout(False)
        Me.cmnuTextStrip.ResumeLayout(False)
        Me.stsStatus.ResumeLayout(False)
        Me.stsStatus.PerformLayout()
        Me.tstMain.BottomToolStripPanel.ResumeLayout(False)
        Me.tstMain.BottomToolStripPanel.PerformLayout()
        Me.tstMain.ContentPanel.ResumeLayout(False)
        Me.tstMain.TopToolStripPanel.ResumeLayout(False)
        Me.tstMain.TopToolStripPanel.PerformLayout()
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class frmMDIMain
    Inherits frmBaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDIMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileChangeDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSyncSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSyncProcess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSyncOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDocument = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDataBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDataRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFilesClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFilesSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecentFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFilesSpace = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSearchAdv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewBookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewBookmarkItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewBookmarkToggleAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewBookmarkShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewBookmarksClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRosters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRostersMaintenance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRostersSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewCustomMessages = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOverheads = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOverheadsDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOverheadsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOverheadsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOverheadsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.CCLIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCCLIUpdateReferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCCLIDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCCLIUpdateUsage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCCLISep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCCLIOpenWebPortal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCCLIOpenSongSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminEmailHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAdminMaintThemes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminMaintMeetingTypes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminMaintItemTypes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminMaintRoleTypes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminMaintResourceTypes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminGrouping = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAdminBulkDataUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminMaint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminCompact = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAdminClearSongs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminClearMeetings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminClearContacts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminClearResources = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminBible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminBibleImportText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminBibleImportXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminTests = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminConvertSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertSMMDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpHomePage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSendFeedBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSendException = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpInstallSampleSongs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpInstallNewVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminDBReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.sbrStatus = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCCLI = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDBFile = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cboBibleList = New System.Windows.Forms.ToolStripDropDownButton()
        Me.lblUpdates = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatusDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSyncDB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblItemNotes = New System.Windows.Forms.Label()
        Me.lblItemTime = New System.Windows.Forms.Label()
        Me.cmdAddItem = New System.Windows.Forms.Button()
        Me.lblResourceListHeader = New LANBEZA.ctlGradientLabel()
        Me.lblSongListHeader = New LANBEZA.ctlGradientLabel()
        Me.lblContactListHeader = New LANBEZA.ctlGradientLabel()
        Me.lblMeetingListHeader = New LANBEZA.ctlGradientLabel()
        Me.tbrMeetingItems = New System.Windows.Forms.ToolStrip()
        Me.cmdMeetingItemsSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.cmdClearItems = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdMoveItemUp = New System.Windows.Forms.ToolStripButton()
        Me.cmdMoveItemDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdBookmarkSongItems = New System.Windows.Forms.ToolStripButton()
        Me.cmdEnhanced = New System.Windows.Forms.ToolStripButton()
        Me.cmdTemplate = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuTemplateSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTemplateClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.pnlMeetingItemsSub = New System.Windows.Forms.Panel()
        Me.tsMeetingItem = New LANBEZA.ctlTimeSelector()
        Me.txtItemEdit = New LANBEZA.ctlTextBoxPlus()
        Me.lblTimeTotal = New System.Windows.Forms.Label()
        Me.txtItemNotes = New LANBEZA.ctlTextBoxPlus()
        Me.lstMeetingItems = New LANBEZA.ctlListBoxPlus()
        Me.lblItemHeader = New System.Windows.Forms.Label()
        Me.lblTimeHeader = New System.Windows.Forms.Label()
        Me.pnlMeetingNewItems = New System.Windows.Forms.Panel()
        Me.cboCustomMessages = New System.Windows.Forms.ComboBox()
        Me.cboItemType = New System.Windows.Forms.ComboBox()
        Me.txtItem = New LANBEZA.ctlTextBoxPlus()
        Me.lblInfo35 = New System.Windows.Forms.Label()
        Me.lblInfo34 = New System.Windows.Forms.Label()
        Me.lblMeetingTitle1 = New System.Windows.Forms.Label()
        Me.lblItemTitle = New System.Windows.Forms.Label()
        Me.tbrMeetingTeam = New System.Windows.Forms.ToolStrip()
        Me.cmdMeetingTeamSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdDeleteTeamMember = New System.Windows.Forms.ToolStripButton()
        Me.cmdClearTeamList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdMoveTeamMemberUp = New System.Windows.Forms.ToolStripButton()
        Me.cmdMoveTeamMemberDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdBookmarkContacts = New System.Windows.Forms.ToolStripButton()
        Me.lblMeetingTitle2 = New System.Windows.Forms.Label()
        Me.lstMeetingTeam = New LANBEZA.ctlListBoxPlus()
        Me.lblTeamTitle = New System.Windows.Forms.Label()
        Me.mnuSongPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSongPopupBibleRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSongPopupSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSongPopupSongNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSongPopupOverhead = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSongPopupUsage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSongPopupLyrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.mnuContactPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContactPopupPhone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContactPopupMobile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContactPopupEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlAttach = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlResourceList = New System.Windows.Forms.Panel()
        Me.ctlResourceControl = New LANBEZA.ctlListControl()
        Me.pnlContactList = New System.Windows.Forms.Panel()
        Me.ctlContactControl = New LANBEZA.ctlListControl()
        Me.pnlMeetingList = New System.Windows.Forms.Panel()
        Me.ctlMeetingControl = New LANBEZA.ctlListControl()
        Me.pnlSongList = New System.Windows.Forms.Panel()
        Me.ctlSongControl = New LANBEZA.ctlListControl()
        Me.imlGlyphs = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrProcessKeyPress = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPostStart = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLists = New System.Windows.Forms.Panel()
        Me.StackView1 = New LANBEZA.StackView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlMeetingDetails = New System.Windows.Forms.Panel()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.mnuMeetingPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMeetingPopupType = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeetingPopupDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeetingPopupDescription = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeetingPopupTheme = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeetingPopupBibleRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeetingPopupSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMeetingPopupItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeetingPopupTeam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMediaPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMediaPopupStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMediaPopupEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.sbrStatus.SuspendLayout()
        Me.tbrMeetingItems.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.pnlMeetingItemsSub.SuspendLayout()
        Me.pnlMeetingNewItems.SuspendLayout()
        Me.tbrMeetingTeam.SuspendLayout()
        Me.mnuSongPopup.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuContactPopup.SuspendLayout()
        Me.pnlResourceList.SuspendLayout()
        Me.pnlContactList.SuspendLayout()
        Me.pnlMeetingList.SuspendLayout()
        Me.pnlSongList.SuspendLayout()
        Me.pnlLists.SuspendLayout()
        Me.pnlMeetingDetails.SuspendLayout()
        Me.mnuMeetingPopup.SuspendLayout()
        Me.mnuMediaPopup.SuspendLayout()
        Me.SuspendLayout()
        'MenuStrip
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.MenuBar
        Me.MenuStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuOverheads, Me.CCLIToolStripMenuItem, Me.mnuAdmin, Me.mnuHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(898, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        'mnuFile
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileChangeDB, Me.mnuFileCreate, Me.mnuFileSyncSetup, Me.mnuFileSync, Me.mnuFileSep1, Me.mnuFileReports, Me.mnuFileDocument, Me.mnuFileSep2, Me.mnuFileImport, Me.mnuFileExport, Me.mnuFileData, Me.mnuFileSep3, Me.mnuFileNotes, Me.mnuFileOptions, Me.mnuFileSep4, Me.mnuFileRecent, Me.mnuRecentFilesSpace, Me.mnuFileExit})
        Me.mnuFile.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        'mnuFileChangeDB
        Me.mnuFileChangeDB.Image = CType(resources.GetObject("mnuFileChangeDB.Image"), System.Drawing.Image)
        Me.mnuFileChangeDB.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileChangeDB.Name = "mnuFileChangeDB"
        Me.mnuFileChangeDB.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileChangeDB.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileChangeDB.Text = "&Open Database"
        'mnuFileCreate
        Me.mnuFileCreate.Image = CType(resources.GetObject("mnuFileCreate.Image"), System.Drawing.Image)
        Me.mnuFileCreate.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileCreate.Name = "mnuFileCreate"
        Me.mnuFileCreate.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileCreate.Text = "&New Database"
        'mnuFileSyncSetup
        Me.mnuFileSyncSetup.Image = CType(resources.GetObject("mnuFileSyncSetup.Image"), System.Drawing.Image)
        Me.mnuFileSyncSetup.Name = "mnuFileSyncSetup"
        Me.mnuFileSyncSetup.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileSyncSetup.Text = "Synchronisation..."
        'mnuFileSync
        Me.mnuFileSync.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSyncProcess, Me.mnuFileSyncOptions})
        Me.mnuFileSync.Image = CType(resources.GetObject("mnuFileSync.Image"), System.Drawing.Image)
        Me.mnuFileSync.Name = "mnuFileSync"
        Me.mnuFileSync.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileSync.Text = "Synchronisation"
        Me.mnuFileSync.Visible = False
        'mnuFileSyncProcess
        Me.mnuFileSyncProcess.Image = CType(resources.GetObject("mnuFileSyncProcess.Image"), System.Drawing.Image)
        Me.mnuFileSyncProcess.Name = "mnuFileSyncProcess"
        Me.mnuFileSyncProcess.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSyncProcess.Size = New System.Drawing.Size(193, 22)
        Me.mnuFileSyncProcess.Text = "Sync DB..."
        'mnuFileSyncOptions
        Me.mnuFileSyncOptions.Name = "mnuFileSyncOptions"
        Me.mnuFileSyncOptions.Size = New System.Drawing.Size(193, 22)
        Me.mnuFileSyncOptions.Text = "Options..."
        'mnuFileSep1
        Me.mnuFileSep1.Name = "mnuFileSep1"
        Me.mnuFileSep1.Size = New System.Drawing.Size(186, 6)
        'mnuFileReports
        Me.mnuFileReports.Image = CType(resources.GetObject("mnuFileReports.Image"), System.Drawing.Image)
        Me.mnuFileReports.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileReports.Name = "mnuFileReports"
        Me.mnuFileReports.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFileReports.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileReports.Text = "&Reports..."
        'mnuFileDocument
        Me.mnuFileDocument.Image = CType(resources.GetObject("mnuFileDocument.Image"), System.Drawing.Image)
        Me.mnuFileDocument.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileDocument.Name = "mnuFileDocument"
        Me.mnuFileDocument.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileDocument.Text = "&Create Document..."
        'mnuFileSep2
        Me.mnuFileSep2.Name = "mnuFileSep2"
        Me.mnuFileSep2.Size = New System.Drawing.Size(186, 6)
        'mnuFileImport
        Me.mnuFileImport.Image = CType(resources.GetObject("mnuFileImport.Image"), System.Drawing.Image)
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileImport.Text = "&Import"
        'mnuFileExport
        Me.mnuFileExport.Image = CType(resources.GetObject("mnuFileExport.Image"), System.Drawing.Image)
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuFileExport.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileExport.Text = "&Export Songs..."
        'mnuFileData
        Me.mnuFileData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileDataBackup, Me.mnuFileDataRestore})
        Me.mnuFileData.Name = "mnuFileData"
        Me.mnuFileData.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileData.Text = "Data"
        'mnuFileDataBackup
        Me.mnuFileDataBackup.Name = "mnuFileDataBackup"
        Me.mnuFileDataBackup.Size = New System.Drawing.Size(124, 22)
        Me.mnuFileDataBackup.Text = "Backup..."
        'mnuFileDataRestore
        Me.mnuFileDataRestore.Name = "mnuFileDataRestore"
        Me.mnuFileDataRestore.Size = New System.Drawing.Size(124, 22)
        Me.mnuFileDataRestore.Text = "Restore..."
        'mnuFileSep3
        Me.mnuFileSep3.Name = "mnuFileSep3"
        Me.mnuFileSep3.Size = New System.Drawing.Size(186, 6)
        'mnuFileNotes
        Me.mnuFileNotes.Image = CType(resources.GetObject("mnuFileNotes.Image"), System.Drawing.Image)
        Me.mnuFileNotes.Name = "mnuFileNotes"
        Me.mnuFileNotes.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileNotes.Text = "Note&s..."
        'mnuFileOptions
        Me.mnuFileOptions.Image = CType(resources.GetObject("mnuFileOptions.Image"), System.Drawing.Image)
        Me.mnuFileOptions.Name = "mnuFileOptions"
        Me.mnuFileOptions.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileOptions.Text = "O&ptions..."
        'mnuFileSep4
        Me.mnuFileSep4.Name = "mnuFileSep4"
        Me.mnuFileSep4.Size = New System.Drawing.Size(186, 6)
        'mnuFileRecent
        Me.mnuFileRecent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecentFilesClear, Me.mnuRecentFilesSep, Me.mnuFileRecentFiles})
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileRecent.Text = "Recent &Files"
        'mnuRecentFilesClear
        Me.mnuRecentFilesClear.Name = "mnuRecentFilesClear"
        Me.mnuRecentFilesClear.Size = New System.Drawing.Size(133, 22)
        Me.mnuRecentFilesClear.Text = "Clear List"
        'mnuRecentFilesSep
        Me.mnuRecentFilesSep.Name = "mnuRecentFilesSep"
        Me.mnuRecentFilesSep.Size = New System.Drawing.Size(130, 6)
        'mnuFileRecentFiles
        Me.mnuFileRecentFiles.Name = "mnuFileRecentFiles"
        Me.mnuFileRecentFiles.Size = New System.Drawing.Size(133, 22)
        Me.mnuFileRecentFiles.Text = "Recentfiles1"
        'mnuRecentFilesSpace
        Me.mnuRecentFilesSpace.Name = "mnuRecentFilesSpace"
        Me.mnuRecentFilesSpace.Size = New System.Drawing.Size(186, 6)
        'mnuFileExit
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(189, 22)
        Me.mnuFileExit.Text = "E&xit"
        'mnuView
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewReset, Me.mnuViewSep1, Me.mnuViewSearch, Me.mnuViewSearchAdv, Me.mnuViewSort, Me.mnuViewSep2, Me.mnuViewBookmarks, Me.mnuViewRosters, Me.mnuViewCustomMessages})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        'mnuViewReset
        Me.mnuViewReset.Enabled = False
        Me.mnuViewReset.Image = CType(resources.GetObject("mnuViewReset.Image"), System.Drawing.Image)
        Me.mnuViewReset.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewReset.Name = "mnuViewReset"
        Me.mnuViewReset.ShortcutKeyDisplayString = ""
        Me.mnuViewReset.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuViewReset.Size = New System.Drawing.Size(238, 22)
        Me.mnuViewReset.Text = "&Reset View"
        'mnuViewSep1
        Me.mnuViewSep1.Name = "mnuViewSep1"
        Me.mnuViewSep1.Size = New System.Drawing.Size(235, 6)
        'mnuViewSearch
        Me.mnuViewSearch.Image = CType(resources.GetObject("mnuViewSearch.Image"), System.Drawing.Image)
        Me.mnuViewSearch.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewSearch.Name = "mnuViewSearch"
        Me.mnuViewSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuViewSearch.Size = New System.Drawing.Size(238, 22)
        Me.mnuViewSearch.Text = "&Search..."
        Me.mnuViewSearch.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        'mnuViewSearchAdv
        Me.mnuViewSearchAdv.Image = CType(resources.GetObject("mnuViewSearchAdv.Image"), System.Drawing.Image)
        Me.mnuViewSearchAdv.Name = "mnuViewSearchAdv"
        Me.mnuViewSearchAdv.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuViewSearchAdv.Size = New System.Drawing.Size(238, 22)
        Me.mnuViewSearchAdv.Text = "Advanced Search..."
        'mnuViewSort
        Me.mnuViewSort.Image = CType(resources.GetObject("mnuViewSort.Image"), System.Drawing.Image)
        Me.mnuViewSort.Name = "mnuViewSort"
        Me.mnuViewSort.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuViewSort.Size = New System.Drawing.Size(238, 22)
        Me.mnuViewSort.Text = "S&ort..."
        'mnuViewSep2
        Me.mnuViewSep2.Name = "mnuViewSep2"
        Me.mnuViewSep2.Size = New System.Drawing.Size(235, 6)
        'mnuViewBookmarks
        Me.mnuViewBookmarks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewBookmarkItem, Me.mnuViewBookmarkToggleAll, Me.mnuViewBookmarkShow, Me.mnuViewBookmarksClear})
        Me.mnuViewBookmarks.Name = "mnuViewBookmarks"
        Me.mnuViewBookmarks.Size = New System.Drawing.Size(238, 22)
        Me.mnuViewBookmarks.Text = "&Bookmarks"
        'mnuViewBookmarkItem
        Me.mnuViewBookmarkItem.Name = "mnuViewBookmarkItem"
        Me.mnuViewBookmarkItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuViewBookmarkItem.Size = New System.Drawing.Size(276, 22)
        Me.mnuViewBookmarkItem.Text = "&Toggle bookmark on selected item"
        'mnuViewBookmarkToggleAll
        Me.mnuViewBookmarkToggleAll.Name = "mnuViewBookmarkToggleAll"
        Me.mnuViewBookmarkToggleAll.Size = New System.Drawing.Size(276, 22)
        Me.mnuViewBookmarkToggleAll.Text = "Toggle bookmark on current &list"
        'mnuViewBookmarkShow
        Me.mnuViewBookmarkShow.CheckOnClick = True
        Me.mnuViewBookmarkShow.Name = "mnuViewBookmarkShow"
        Me.mnuViewBookmarkShow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuViewBookmarkShow.Size = New System.Drawing.Size(276, 22)
        Me.mnuViewBookmarkShow.Text = "&Show bookmarked items only"
        'mnuViewBookmarksClear
        Me.mnuViewBookmarksClear.Name = "mnuViewBookmarksClear"
        Me.mnuViewBookmarksClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuViewBookmarksClear.Size = New System.Drawing.Size(276, 22)
        Me.mnuViewBookmarksClear.Text = "&Clear all bookmarks"
        'mnuViewRosters
        Me.mnuViewRosters.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewRostersMaintenance, Me.mnuViewRostersSep})
        Me.mnuViewRosters.Name = "mnuViewRosters"
        Me.mnuViewRosters.Size = New System.Drawing.Size(238, 22)
        Me.mnuViewRosters.Text = "Rosters"
        'mnuViewRostersMaintenance
        Me.mnuViewRostersMaintenance.Image = CType(resources.GetObject("mnuViewRostersMaintenance.Image"), System.Drawing.Image)
        Me.mnuViewRostersMaintenance.Name = "mnuViewRostersMaintenance"
        Me.mnuViewRostersMaintenance.Size = New System.Drawing.Size(182, 22)
        Me.mnuViewRostersMaintenance.Text = "Roster maintenance..."
        'mnuViewRostersSep
        Me.mnuViewRostersSep.Name = "mnuViewRostersSep"
        Me.mnuViewRostersSep.Size = New System.Drawing.Size(179, 6)
        'mnuViewCustomMessages
        Me.mnuViewCustomMessages.Image = CType(resources.GetObject("mnuViewCustomMessages.Image"), System.Drawing.Image)
        Me.mnuViewCustomMessages.Name = "mnuViewCustomMessages"
        Me.mnuViewCustomMessages.Size = New System.Drawing.Size(238, 22)
        Me.mnuViewCustomMessages.Text = "Custom Messages..."
        'mnuOverheads
        Me.mnuOverheads.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOverheadsDisplay, Me.mnuOverheadsSep1, Me.mnuOverheadsOptions, Me.mnuOverheadsCopy})
        Me.mnuOverheads.Name = "mnuOverheads"
        Me.mnuOverheads.Size = New System.Drawing.Size(72, 20)
        Me.mnuOverheads.Text = "&Overheads"
        'mnuOverheadsDisplay
        Me.mnuOverheadsDisplay.Image = CType(resources.GetObject("mnuOverheadsDisplay.Image"), System.Drawing.Image)
        Me.mnuOverheadsDisplay.Name = "mnuOverheadsDisplay"
        Me.mnuOverheadsDisplay.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuOverheadsDisplay.Size = New System.Drawing.Size(287, 22)
        Me.mnuOverheadsDisplay.Text = "&Display Overhead Sequence..."
        'mnuOverheadsSep1
        Me.mnuOverheadsSep1.Name = "mnuOverheadsSep1"
        Me.mnuOverheadsSep1.Size = New System.Drawing.Size(284, 6)
        'mnuOverheadsOptions
        Me.mnuOverheadsOptions.Image = CType(resources.GetObject("mnuOverheadsOptions.Image"), System.Drawing.Image)
        Me.mnuOverheadsOptions.Name = "mnuOverheadsOptions"
        Me.mnuOverheadsOptions.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuOverheadsOptions.Size = New System.Drawing.Size(287, 22)
        Me.mnuOverheadsOptions.Text = "&Overhead Display &Options..."
        'mnuOverheadsCopy
        Me.mnuOverheadsCopy.Image = CType(resources.GetObject("mnuOverheadsCopy.Image"), System.Drawing.Image)
        Me.mnuOverheadsCopy.Name = "mnuOverheadsCopy"
        Me.mnuOverheadsCopy.Size = New System.Drawing.Size(287, 22)
        Me.mnuOverheadsCopy.Text = "Copy Background Images to Image Folder..."
        'CCLIToolStripMenuItem
        Me.CCLIToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCCLIUpdateReferences, Me.mnuCCLIDownload, Me.mnuCCLIUpdateUsage, Me.mnuCCLISep1, Me.mnuCCLIOpenWebPortal, Me.mnuCCLIOpenSongSearch})
        Me.CCLIToolStripMenuItem.Name = "CCLIToolStripMenuItem"
        Me.CCLIToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
        Me.CCLIToolStripMenuItem.Text = "&CCLI"
        'mnuCCLIUpdateReferences
        Me.mnuCCLIUpdateReferences.Name = "mnuCCLIUpdateReferences"
        Me.mnuCCLIUpdateReferences.Size = New System.Drawing.Size(282, 22)
        Me.mnuCCLIUpdateReferences.Text = "Update CCLI &Reference Numbers..."
        'mnuCCLIDownload
        Me.mnuCCLIDownload.Image = CType(resources.GetObject("mnuCCLIDownload.Image"), System.Drawing.Image)
        Me.mnuCCLIDownload.Name = "mnuCCLIDownload"
        Me.mnuCCLIDownload.Size = New System.Drawing.Size(282, 22)
        Me.mnuCCLIDownload.Text = "&Download Songs from CCLI SongSelect®..."
        'mnuCCLIUpdateUsage
        Me.mnuCCLIUpdateUsage.Image = CType(resources.GetObject("mnuCCLIUpdateUsage.Image"), System.Drawing.Image)
        Me.mnuCCLIUpdateUsage.Name = "mnuCCLIUpdateUsage"
        Me.mnuCCLIUpdateUsage.Size = New System.Drawing.Size(282, 22)
        Me.mnuCCLIUpdateUsage.Text = "&Upload CCLI Reporting Statistics..."
        'mnuCCLISep1
        Me.mnuCCLISep1.Name = "mnuCCLISep1"
        Me.mnuCCLISep1.Size = New System.Drawing.Size(279, 6)
        'mnuCCLIOpenWebPortal
        Me.mnuCCLIOpenWebPortal.Image = CType(resources.GetObject("mnuCCLIOpenWebPortal.Image"), System.Drawing.Image)
        Me.mnuCCLIOpenWebPortal.Name = "mnuCCLIOpenWebPortal"
        Me.mnuCCLIOpenWebPortal.Size = New System.Drawing.Size(282, 22)
        Me.mnuCCLIOpenWebPortal.Text = "Open CCLI SongSelect® &Web Page..."
        'mnuCCLIOpenSongSearch
        Me.mnuCCLIOpenSongSearch.Image = CType(resources.GetObject("mnuCCLIOpenSongSearch.Image"), System.Drawing.Image)
        Me.mnuCCLIOpenSongSearch.Name = "mnuCCLIOpenSongSearch"
        Me.mnuCCLIOpenSongSearch.Size = New System.Drawing.Size(282, 22)
        Me.mnuCCLIOpenSongSearch.Text = "Open CCLI &Song Search..."
        'mnuAdmin
        Me.mnuAdmin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdminEmailHistory, Me.mnuAdminSep1, Me.mnuAdminMaintThemes, Me.mnuAdminMaintMeetingTypes, Me.mnuAdminMaintItemTypes, Me.mnuAdminMaintRoleTypes, Me.mnuAdminMaintResourceTypes, Me.mnuAdminGrouping, Me.mnuAdminSep2, Me.mnuAdminBulkDataUpdates, Me.mnuAdminMaint, Me.mnuAdminBible, Me.mnuAdminQuery, Me.mnuAdminTests, Me.mnuAdminConvertSync, Me.ConvertSMMDataToolStripMenuItem})
        Me.mnuAdmin.Name = "mnuAdmin"
        Me.mnuAdmin.Size = New System.Drawing.Size(48, 20)
        Me.mnuAdmin.Text = "&Admin"
        'mnuAdminEmailHistory
        Me.mnuAdminEmailHistory.Image = CType(resources.GetObject("mnuAdminEmailHistory.Image"), System.Drawing.Image)
        Me.mnuAdminEmailHistory.Name = "mnuAdminEmailHistory"
        Me.mnuAdminEmailHistory.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminEmailHistory.Text = "Email history..."
        'mnuAdminSep1
        Me.mnuAdminSep1.Name = "mnuAdminSep1"
        Me.mnuAdminSep1.Size = New System.Drawing.Size(213, 6)
        'mnuAdminMaintThemes
        Me.mnuAdminMaintThemes.Name = "mnuAdminMaintThemes"
        Me.mnuAdminMaintThemes.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminMaintThemes.Text = "Master &Theme List..."
        'mnuAdminMaintMeetingTypes
        Me.mnuAdminMaintMeetingTypes.Name = "mnuAdminMaintMeetingTypes"
        Me.mnuAdminMaintMeetingTypes.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminMaintMeetingTypes.Text = "&Meeting Types..."
        'mnuAdminMaintItemTypes
        Me.mnuAdminMaintItemTypes.Name = "mnuAdminMaintItemTypes"
        Me.mnuAdminMaintItemTypes.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminMaintItemTypes.Text = "Meeting &Item Types..."
        'mnuAdminMaintRoleTypes
        Me.mnuAdminMaintRoleTypes.Name = "mnuAdminMaintRoleTypes"
        Me.mnuAdminMaintRoleTypes.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminMaintRoleTypes.Text = "&Contact Role Types..."
        'mnuAdminMaintResourceTypes
        Me.mnuAdminMaintResourceTypes.Name = "mnuAdminMaintResourceTypes"
        Me.mnuAdminMaintResourceTypes.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminMaintResourceTypes.Text = "&Resource Types..."
        'mnuAdminGrouping
        Me.mnuAdminGrouping.Name = "mnuAdminGrouping"
        Me.mnuAdminGrouping.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminGrouping.Text = "Grouping titles..."
        'mnuAdminSep2
        Me.mnuAdminSep2.Name = "mnuAdminSep2"
        Me.mnuAdminSep2.Size = New System.Drawing.Size(213, 6)
        'mnuAdminBulkDataUpdates
        Me.mnuAdminBulkDataUpdates.Name = "mnuAdminBulkDataUpdates"
        Me.mnuAdminBulkDataUpdates.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminBulkDataUpdates.Text = "Bulk Data Updates..."
        'mnuAdminMaint
        Me.mnuAdminMaint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdminCompact, Me.mnuAdminSep3, Me.mnuAdminClearSongs, Me.mnuAdminClearMeetings, Me.mnuAdminClearContacts, Me.mnuAdminClearResources})
        Me.mnuAdminMaint.Image = CType(resources.GetObject("mnuAdminMaint.Image"), System.Drawing.Image)
        Me.mnuAdminMaint.Name = "mnuAdminMaint"
        Me.mnuAdminMaint.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminMaint.Text = "Maintenance &Functions"
        'mnuAdminCompact
        Me.mnuAdminCompact.Name = "mnuAdminCompact"
        Me.mnuAdminCompact.Size = New System.Drawing.Size(177, 22)
        Me.mnuAdminCompact.Text = "Compact &Database..."
        'mnuAdminSep3
        Me.mnuAdminSep3.Name = "mnuAdminSep3"
        Me.mnuAdminSep3.Size = New System.Drawing.Size(174, 6)
        'mnuAdminClearSongs
        Me.mnuAdminClearSongs.Name = "mnuAdminClearSongs"
        Me.mnuAdminClearSongs.Size = New System.Drawing.Size(177, 22)
        Me.mnuAdminClearSongs.Text = "Clear &Songs..."
        'mnuAdminClearMeetings
        Me.mnuAdminClearMeetings.Name = "mnuAdminClearMeetings"
        Me.mnuAdminClearMeetings.Size = New System.Drawing.Size(177, 22)
        Me.mnuAdminClearMeetings.Text = "Clear &Meetings..."
        'mnuAdminClearContacts
        Me.mnuAdminClearContacts.Name = "mnuAdminClearContacts"
        Me.mnuAdminClearContacts.Size = New System.Drawing.Size(177, 22)
        Me.mnuAdminClearContacts.Text = "Clear &Contacts..."
        'mnuAdminClearResources
        Me.mnuAdminClearResources.Name = "mnuAdminClearResources"
        Me.mnuAdminClearResources.Size = New System.Drawing.Size(177, 22)
        Me.mnuAdminClearResources.Text = "Clear &Resources..."
        'mnuAdminBible
        Me.mnuAdminBible.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdminBibleImportText, Me.mnuAdminBibleImportXML})
        Me.mnuAdminBible.Image = CType(resources.GetObject("mnuAdminBible.Image"), System.Drawing.Image)
        Me.mnuAdminBible.Name = "mnuAdminBible"
        Me.mnuAdminBible.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminBible.Text = "Import Bible Text"
        'mnuAdminBibleImportText
        Me.mnuAdminBibleImportText.Image = CType(resources.GetObject("mnuAdminBibleImportText.Image"), System.Drawing.Image)
        Me.mnuAdminBibleImportText.Name = "mnuAdminBibleImportText"
        Me.mnuAdminBibleImportText.Size = New System.Drawing.Size(255, 22)
        Me.mnuAdminBibleImportText.Text = "From Text File..."
        'mnuAdminBibleImportXML
        Me.mnuAdminBibleImportXML.Image = CType(resources.GetObject("mnuAdminBibleImportXML.Image"), System.Drawing.Image)
        Me.mnuAdminBibleImportXML.Name = "mnuAdminBibleImportXML"
        Me.mnuAdminBibleImportXML.Size = New System.Drawing.Size(255, 22)
        Me.mnuAdminBibleImportXML.Text = "From OpenSong Bible Format (XML)..."
        'mnuAdminQuery
        Me.mnuAdminQuery.Name = "mnuAdminQuery"
        Me.mnuAdminQuery.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminQuery.Text = "Query..."
        Me.mnuAdminQuery.Visible = False
        'mnuAdminTests
        Me.mnuAdminTests.Name = "mnuAdminTests"
        Me.mnuAdminTests.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminTests.Text = "Functional Tests..."
        Me.mnuAdminTests.Visible = False
        'mnuAdminConvertSync
        Me.mnuAdminConvertSync.Name = "mnuAdminConvertSync"
        Me.mnuAdminConvertSync.Size = New System.Drawing.Size(216, 22)
        Me.mnuAdminConvertSync.Text = "Convert Sync file to Export..."
        Me.mnuAdminConvertSync.Visible = False
        'ConvertSMMDataToolStripMenuItem
        Me.ConvertSMMDataToolStripMenuItem.Name = "ConvertSMMDataToolStripMenuItem"
        Me.ConvertSMMDataToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ConvertSMMDataToolStripMenuItem.Text = "Convert SMM Data"
        Me.ConvertSMMDataToolStripMenuItem.Visible = False
        'mnuHelp
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.mnuHelpSearch, Me.mnuHelpSep1, Me.mnuHelpHomePage, Me.mnuHelpSendFeedBack, Me.mnuHelpSendException, Me.mnuHelpInstallSampleSongs, Me.mnuHelpUpdates, Me.mnuHelpInstallNewVersion, Me.mnuAdminDBReport, Me.mnuHelpSep2, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        'mnuHelpContents
        Me.mnuHelpContents.Image = CType(resources.GetObject("mnuHelpContents.Image"), System.Drawing.Image)
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuHelpContents.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpContents.Text = "&Contents"
        'mnuHelpIndex
        Me.mnuHelpIndex.Image = CType(resources.GetObject("mnuHelpIndex.Image"), System.Drawing.Image)
        Me.mnuHelpIndex.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuHelpIndex.Name = "mnuHelpIndex"
        Me.mnuHelpIndex.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpIndex.Text = "&Index"
        'mnuHelpSearch
        Me.mnuHelpSearch.Image = CType(resources.GetObject("mnuHelpSearch.Image"), System.Drawing.Image)
        Me.mnuHelpSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuHelpSearch.Name = "mnuHelpSearch"
        Me.mnuHelpSearch.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpSearch.Text = "&Search"
        'mnuHelpSep1
        Me.mnuHelpSep1.Name = "mnuHelpSep1"
        Me.mnuHelpSep1.Size = New System.Drawing.Size(253, 6)
        'mnuHelpHomePage
        Me.mnuHelpHomePage.Image = CType(resources.GetObject("mnuHelpHomePage.Image"), System.Drawing.Image)
        Me.mnuHelpHomePage.Name = "mnuHelpHomePage"
        Me.mnuHelpHomePage.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpHomePage.Text = "Church Music Organiser Home Page..."
        'mnuHelpSendFeedBack
        Me.mnuHelpSendFeedBack.Image = CType(resources.GetObject("mnuHelpSendFeedBack.Image"), System.Drawing.Image)
        Me.mnuHelpSendFeedBack.Name = "mnuHelpSendFeedBack"
        Me.mnuHelpSendFeedBack.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpSendFeedBack.Text = "Send Feedback..."
        'mnuHelpSendException
        Me.mnuHelpSendException.Name = "mnuHelpSendException"
        Me.mnuHelpSendException.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpSendException.Text = "Send Exception Report..."
        'mnuHelpInstallSampleSongs
        Me.mnuHelpInstallSampleSongs.Name = "mnuHelpInstallSampleSongs"
        Me.mnuHelpInstallSampleSongs.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpInstallSampleSongs.Text = "Download and Install Sample Songs..."
        'mnuHelpUpdates
        Me.mnuHelpUpdates.Name = "mnuHelpUpdates"
        Me.mnuHelpUpdates.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpUpdates.Text = "Check for &Updates..."
        'mnuHelpInstallNewVersion
        Me.mnuHelpInstallNewVersion.Name = "mnuHelpInstallNewVersion"
        Me.mnuHelpInstallNewVersion.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpInstallNewVersion.Text = "Install New Version..."
        Me.mnuHelpInstallNewVersion.Visible = False
        'mnuAdminDBReport
        Me.mnuAdminDBReport.Name = "mnuAdminDBReport"
        Me.mnuAdminDBReport.Size = New System.Drawing.Size(256, 22)
        Me.mnuAdminDBReport.Text = "System Report..."
        'mnuHelpSep2
        Me.mnuHelpSep2.Name = "mnuHelpSep2"
        Me.mnuHelpSep2.Size = New System.Drawing.Size(253, 6)
        'mnuHelpAbout
        Me.mnuHelpAbout.Image = CType(resources.GetObject("mnuHelpAbout.Image"), System.Drawing.Image)
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(256, 22)
        Me.mnuHelpAbout.Text = "&About ..."
        'sbrStatus
        Me.sbrStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbrStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblCCLI, Me.lblDBFile, Me.cboBibleList, Me.lblUpdates, Me.lblStatusDate, Me.lblSyncDB})
        Me.sbrStatus.Location = New System.Drawing.Point(0, 688)
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sbrStatus.Size = New System.Drawing.Size(898, 22)
        Me.sbrStatus.TabIndex = 7
        Me.sbrStatus.Text = "StatusStrip"
        'lblStatus
        Me.lblStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblStatus.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(842, 17)
        Me.lblStatus.Spring = True
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblCCLI
        Me.lblCCLI.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblCCLI.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.lblCCLI.DoubleClickEnabled = True
        Me.lblCCLI.Name = "lblCCLI"
        Me.lblCCLI.Size = New System.Drawing.Size(4, 17)
        Me.lblCCLI.ToolTipText = "Current Church/CCLI Information"
        'lblDBFile
        Me.lblDBFile.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblDBFile.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.lblDBFile.Name = "lblDBFile"
        Me.lblDBFile.Size = New System.Drawing.Size(4, 17)
        Me.lblDBFile.ToolTipText = "Current database file"
        'cboBibleList
        Me.cboBibleList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cboBibleList.Image = CType(resources.GetObject("cboBibleList.Image"), System.Drawing.Image)
        Me.cboBibleList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cboBibleList.Name = "cboBibleList"
        Me.cboBibleList.Size = New System.Drawing.Size(42, 20)
        Me.cboBibleList.Text = "Bible"
        Me.cboBibleList.Visible = False
        'lblUpdates
        Me.lblUpdates.Name = "lblUpdates"
        Me.lblUpdates.Size = New System.Drawing.Size(0, 17)
        'lblStatusDate
        Me.lblStatusDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatusDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblStatusDate.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.lblStatusDate.Name = "lblStatusDate"
        Me.lblStatusDate.Size = New System.Drawing.Size(33, 17)
        Me.lblStatusDate.Text = "date"
        Me.lblStatusDate.ToolTipText = "Current date"
        'lblSyncDB
        Me.lblSyncDB.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSyncDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.lblSyncDB.DoubleClickEnabled = True
        Me.lblSyncDB.Image = CType(resources.GetObject("lblSyncDB.Image"), System.Drawing.Image)
        Me.lblSyncDB.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lblSyncDB.Margin = New System.Windows.Forms.Padding(5, 3, 3, 2)
        Me.lblSyncDB.Name = "lblSyncDB"
        Me.lblSyncDB.Size = New System.Drawing.Size(16, 17)
        Me.lblSyncDB.Visible = False
        'lblItemNotes
        Me.lblItemNotes.BackColor = System.Drawing.Color.White
        Me.lblItemNotes.Image = CType(resources.GetObject("lblItemNotes.Image"), System.Drawing.Image)
        Me.lblItemNotes.Location = New System.Drawing.Point(50, 90)
        Me.lblItemNotes.Name = "lblItemNotes"
        Me.lblItemNotes.Size = New System.Drawing.Size(9, 13)
        Me.lblItemNotes.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.lblItemNotes, "Add/edit notes")
        Me.lblItemNotes.Visible = False
        'lblItemTime
        Me.lblItemTime.BackColor = System.Drawing.Color.White
        Me.lblItemTime.Image = CType(resources.GetObject("lblItemTime.Image"), System.Drawing.Image)
        Me.lblItemTime.Location = New System.Drawing.Point(32, 31)
        Me.lblItemTime.Name = "lblItemTime"
        Me.lblItemTime.Size = New System.Drawing.Size(9, 13)
        Me.lblItemTime.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.lblItemTime, "Adjust timing")
        Me.lblItemTime.Visible = False
        'cmdAddItem
        Me.cmdAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddItem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddItem.Enabled = False
        Me.cmdAddItem.FlatAppearance.BorderSize = 0
        Me.cmdAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddItem.Image = CType(resources.GetObject("cmdAddItem.Image"), System.Drawing.Image)
        Me.cmdAddItem.Location = New System.Drawing.Point(165, 41)
        Me.cmdAddItem.Name = "cmdAddItem"
        Me.cmdAddItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddItem.Size = New System.Drawing.Size(27, 21)
        Me.cmdAddItem.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.cmdAddItem, "Add to meeting")
        Me.cmdAddItem.UseVisualStyleBackColor = False
        'lblResourceListHeader
        Me.lblResourceListHeader.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblResourceListHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResourceListHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblResourceListHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResourceListHeader.ForeColor = System.Drawing.Color.Black
        Me.lblResourceListHeader.GradientColor = System.Drawing.SystemColors.ControlDark
        Me.lblResourceListHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblResourceListHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblResourceListHeader.Name = "lblResourceListHeader"
        Me.lblResourceListHeader.Size = New System.Drawing.Size(219, 25)
        Me.lblResourceListHeader.TabIndex = 3
        Me.lblResourceListHeader.Text = "Resources"
        Me.lblResourceListHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblResourceListHeader, "Display the resource list (Shortcut: Ctrl+4)")
        'lblSongListHeader
        Me.lblSongListHeader.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblSongListHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSongListHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSongListHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSongListHeader.ForeColor = System.Drawing.Color.Black
        Me.lblSongListHeader.GradientColor = System.Drawing.SystemColors.ControlDark
        Me.lblSongListHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSongListHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSongListHeader.Name = "lblSongListHeader"
        Me.lblSongListHeader.Size = New System.Drawing.Size(219, 25)
        Me.lblSongListHeader.TabIndex = 3
        Me.lblSongListHeader.Text = "Songs"
        Me.lblSongListHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblSongListHeader, "Display the song list (Shortcut: Ctrl+1)")
        'lblContactListHeader
        Me.lblContactListHeader.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblContactListHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContactListHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblContactListHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactListHeader.ForeColor = System.Drawing.Color.Black
        Me.lblContactListHeader.GradientColor = System.Drawing.SystemColors.ControlDark
        Me.lblContactListHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblContactListHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblContactListHeader.Name = "lblContactListHeader"
        Me.lblContactListHeader.Size = New System.Drawing.Size(219, 25)
        Me.lblContactListHeader.TabIndex = 3
        Me.lblContactListHeader.Text = "Contacts"
        Me.lblContactListHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblContactListHeader, "Display the contact list (Shortcut: Ctrl+3)")
        'lblMeetingListHeader
        Me.lblMeetingListHeader.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblMeetingListHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMeetingListHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMeetingListHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeetingListHeader.ForeColor = System.Drawing.Color.Black
        Me.lblMeetingListHeader.GradientColor = System.Drawing.SystemColors.ControlDark
        Me.lblMeetingListHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMeetingListHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblMeetingListHeader.Name = "lblMeetingListHeader"
        Me.lblMeetingListHeader.Size = New System.Drawing.Size(219, 25)
        Me.lblMeetingListHeader.TabIndex = 3
        Me.lblMeetingListHeader.Text = "Meetings"
        Me.lblMeetingListHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblMeetingListHeader, "Display the meeting list (Shortcut: Ctrl+2)")
        'tbrMeetingItems
        Me.tbrMeetingItems.AutoSize = False
        Me.tbrMeetingItems.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbrMeetingItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMeetingItems.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMeetingItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdMeetingItemsSave, Me.cmdDeleteItem, Me.cmdClearItems, Me.ToolStripSeparator7, Me.cmdMoveItemUp, Me.cmdMoveItemDown, Me.ToolStripSeparator9, Me.cmdBookmarkSongItems, Me.cmdEnhanced, Me.cmdTemplate})
        Me.tbrMeetingItems.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrMeetingItems.Location = New System.Drawing.Point(164, 0)
        Me.tbrMeetingItems.Name = "tbrMeetingItems"
        Me.tbrMeetingItems.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.tbrMeetingItems.Size = New System.Drawing.Size(32, 233)
        Me.tbrMeetingItems.TabIndex = 14
        Me.tbrMeetingItems.Text = "ToolStrip1"
        'cmdMeetingItemsSave
        Me.cmdMeetingItemsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingItemsSave.Image = CType(resources.GetObject("cmdMeetingItemsSave.Image"), System.Drawing.Image)
        Me.cmdMeetingItemsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingItemsSave.Name = "cmdMeetingItemsSave"
        Me.cmdMeetingItemsSave.Size = New System.Drawing.Size(31, 20)
        Me.cmdMeetingItemsSave.Text = "Save meeting"
        'cmdDeleteItem
        Me.cmdDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDeleteItem.Image = CType(resources.GetObject("cmdDeleteItem.Image"), System.Drawing.Image)
        Me.cmdDeleteItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteItem.Name = "cmdDeleteItem"
        Me.cmdDeleteItem.Size = New System.Drawing.Size(31, 20)
        Me.cmdDeleteItem.Text = "Delete item"
        'cmdClearItems
        Me.cmdClearItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdClearItems.Image = CType(resources.GetObject("cmdClearItems.Image"), System.Drawing.Image)
        Me.cmdClearItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClearItems.Name = "cmdClearItems"
        Me.cmdClearItems.Size = New System.Drawing.Size(31, 20)
        Me.cmdClearItems.Text = "Clear item list"
        'ToolStripSeparator7
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(31, 6)
        'cmdMoveItemUp
        Me.cmdMoveItemUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMoveItemUp.Image = CType(resources.GetObject("cmdMoveItemUp.Image"), System.Drawing.Image)
        Me.cmdMoveItemUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMoveItemUp.Name = "cmdMoveItemUp"
        Me.cmdMoveItemUp.Size = New System.Drawing.Size(31, 20)
        Me.cmdMoveItemUp.Text = "Move item up"
        'cmdMoveItemDown
        Me.cmdMoveItemDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMoveItemDown.Image = CType(resources.GetObject("cmdMoveItemDown.Image"), System.Drawing.Image)
        Me.cmdMoveItemDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMoveItemDown.Name = "cmdMoveItemDown"
        Me.cmdMoveItemDown.Size = New System.Drawing.Size(31, 20)
        Me.cmdMoveItemDown.Text = "Move item down"
        'ToolStripSeparator9
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(31, 6)
        'cmdBookmarkSongItems
        Me.cmdBookmarkSongItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBookmarkSongItems.Image = CType(resources.GetObject("cmdBookmarkSongItems.Image"), System.Drawing.Image)
        Me.cmdBookmarkSongItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBookmarkSongItems.Name = "cmdBookmarkSongItems"
        Me.cmdBookmarkSongItems.Size = New System.Drawing.Size(31, 20)
        Me.cmdBookmarkSongItems.Text = "Bookmark all songs in this meeting"
        'cmdEnhanced
        Me.cmdEnhanced.CheckOnClick = True
        Me.cmdEnhanced.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdEnhanced.Image = CType(resources.GetObject("cmdEnhanced.Image"), System.Drawing.Image)
        Me.cmdEnhanced.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEnhanced.Name = "cmdEnhanced"
        Me.cmdEnhanced.Size = New System.Drawing.Size(31, 20)
        Me.cmdEnhanced.Text = "Enable/disable enhanced meeting items"
        'cmdTemplate
        Me.cmdTemplate.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdTemplate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdTemplate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTemplateSave, Me.mnuTemplateClear})
        Me.cmdTemplate.Image = CType(resources.GetObject("cmdTemplate.Image"), System.Drawing.Image)
        Me.cmdTemplate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTemplate.Name = "cmdTemplate"
        Me.cmdTemplate.Size = New System.Drawing.Size(31, 20)
        Me.cmdTemplate.Text = "Save as template..."
        'mnuTemplateSave
        Me.mnuTemplateSave.Name = "mnuTemplateSave"
        Me.mnuTemplateSave.Size = New System.Drawing.Size(157, 22)
        Me.mnuTemplateSave.Text = "Save as template"
        'mnuTemplateClear
        Me.mnuTemplateClear.Name = "mnuTemplateClear"
        Me.mnuTemplateClear.Size = New System.Drawing.Size(157, 22)
        Me.mnuTemplateClear.Text = "Clear template"
        'SplitContainer3
        Me.SplitContainer3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        'SplitContainer3.Panel1
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer3.Panel1.Controls.Add(Me.pnlMeetingItemsSub)
        Me.SplitContainer3.Panel1.Controls.Add(Me.pnlMeetingNewItems)
        Me.SplitContainer3.Panel1.Controls.Add(Me.lblItemTitle)
        Me.SplitContainer3.Panel1.Padding = New System.Windows.Forms.Padding(2)
        'SplitContainer3.Panel2
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer3.Panel2.Controls.Add(Me.tbrMeetingTeam)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lblMeetingTitle2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lstMeetingTeam)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lblTeamTitle)
        Me.SplitContainer3.Panel2.Padding = New System.Windows.Forms.Padding(2)
        Me.SplitContainer3.Size = New System.Drawing.Size(200, 664)
        Me.SplitContainer3.SplitterDistance = 327
        Me.SplitContainer3.SplitterWidth = 5
        Me.SplitContainer3.TabIndex = 0
        Me.SplitContainer3.TabStop = False
        'pnlMeetingItemsSub
        Me.pnlMeetingItemsSub.Controls.Add(Me.tsMeetingItem)
        Me.pnlMeetingItemsSub.Controls.Add(Me.txtItemEdit)
        Me.pnlMeetingItemsSub.Controls.Add(Me.tbrMeetingItems)
        Me.pnlMeetingItemsSub.Controls.Add(Me.lblTimeTotal)
        Me.pnlMeetingItemsSub.Controls.Add(Me.txtItemNotes)
        Me.pnlMeetingItemsSub.Controls.Add(Me.lblItemTime)
        Me.pnlMeetingItemsSub.Controls.Add(Me.lblItemNotes)
        Me.pnlMeetingItemsSub.Controls.Add(Me.lstMeetingItems)
        Me.pnlMeetingItemsSub.Controls.Add(Me.lblItemHeader)
        Me.pnlMeetingItemsSub.Controls.Add(Me.lblTimeHeader)
        Me.pnlMeetingItemsSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMeetingItemsSub.Location = New System.Drawing.Point(2, 92)
        Me.pnlMeetingItemsSub.Name = "pnlMeetingItemsSub"
        Me.pnlMeetingItemsSub.Size = New System.Drawing.Size(196, 233)
        Me.pnlMeetingItemsSub.TabIndex = 23
        'tsMeetingItem
        Me.tsMeetingItem.BackColor = System.Drawing.SystemColors.Window
        Me.tsMeetingItem.Location = New System.Drawing.Point(40, 55)
        Me.tsMeetingItem.Margin = New System.Windows.Forms.Padding(4)
        Me.tsMeetingItem.Name = "tsMeetingItem"
        Me.tsMeetingItem.Size = New System.Drawing.Size(49, 58)
        Me.tsMeetingItem.TabIndex = 14
        Me.tsMeetingItem.Value = "00:00:00"
        Me.tsMeetingItem.Visible = False
        'txtItemEdit
        Me.txtItemEdit.BibleReference = False
        Me.txtItemEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemEdit.DataFieldName = Nothing
        Me.txtItemEdit.DateField = False
        Me.txtItemEdit.Key = False
        Me.txtItemEdit.Location = New System.Drawing.Point(2, 150)
        Me.txtItemEdit.MaxLength = 100
        Me.txtItemEdit.Name = "txtItemEdit"
        Me.txtItemEdit.NumberField = False
        Me.txtItemEdit.Size = New System.Drawing.Size(100, 21)
        Me.txtItemEdit.TabIndex = 18
        Me.txtItemEdit.UseKeyboardShortCuts = True
        Me.txtItemEdit.Visible = False
        'lblTimeTotal
        Me.lblTimeTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTimeTotal.AutoSize = True
        Me.lblTimeTotal.Location = New System.Drawing.Point(2, 215)
        Me.lblTimeTotal.Name = "lblTimeTotal"
        Me.lblTimeTotal.Size = New System.Drawing.Size(0, 13)
        Me.lblTimeTotal.TabIndex = 14
        'txtItemNotes
        Me.txtItemNotes.BibleReference = False
        Me.txtItemNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemNotes.DataFieldName = Nothing
        Me.txtItemNotes.DateField = False
        Me.txtItemNotes.Key = False
        Me.txtItemNotes.Location = New System.Drawing.Point(38, 179)
        Me.txtItemNotes.Multiline = True
        Me.txtItemNotes.Name = "txtItemNotes"
        Me.txtItemNotes.NumberField = False
        Me.txtItemNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemNotes.Size = New System.Drawing.Size(100, 20)
        Me.txtItemNotes.TabIndex = 13
        Me.txtItemNotes.UseKeyboardShortCuts = True
        Me.txtItemNotes.Visible = False
        'lstMeetingItems
        Me.lstMeetingItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMeetingItems.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstMeetingItems.ExtraField = ""
        Me.lstMeetingItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMeetingItems.FormattingEnabled = True
        Me.lstMeetingItems.HighlightItem = -1
        Me.lstMeetingItems.IntegralHeight = False
        Me.lstMeetingItems.ItemHeight = 15
        Me.lstMeetingItems.ListDisplayExtra = Nothing
        Me.lstMeetingItems.Location = New System.Drawing.Point(0, 2)
        Me.lstMeetingItems.LyricEdit = False
        Me.lstMeetingItems.Name = "lstMeetingItems"
        Me.lstMeetingItems.PopupType = 0
        Me.lstMeetingItems.RecordList = Nothing
        Me.lstMeetingItems.Size = New System.Drawing.Size(163, 227)
        Me.lstMeetingItems.TabIndex = 13
        'lblItemHeader
        Me.lblItemHeader.AutoSize = True
        Me.lblItemHeader.Location = New System.Drawing.Point(63, 2)
        Me.lblItemHeader.Name = "lblItemHeader"
        Me.lblItemHeader.Size = New System.Drawing.Size(61, 13)
        Me.lblItemHeader.TabIndex = 16
        Me.lblItemHeader.Text = "Item/Notes"
        Me.lblItemHeader.Visible = False
        'lblTimeHeader
        Me.lblTimeHeader.AutoSize = True
        Me.lblTimeHeader.Location = New System.Drawing.Point(2, 2)
        Me.lblTimeHeader.Name = "lblTimeHeader"
        Me.lblTimeHeader.Size = New System.Drawing.Size(29, 13)
        Me.lblTimeHeader.TabIndex = 15
        Me.lblTimeHeader.Text = "Time"
        Me.lblTimeHeader.Visible = False
        'pnlMeetingNewItems
        Me.pnlMeetingNewItems.Controls.Add(Me.cboCustomMessages)
        Me.pnlMeetingNewItems.Controls.Add(Me.cboItemType)
        Me.pnlMeetingNewItems.Controls.Add(Me.txtItem)
        Me.pnlMeetingNewItems.Controls.Add(Me.cmdAddItem)
        Me.pnlMeetingNewItems.Controls.Add(Me.lblInfo35)
        Me.pnlMeetingNewItems.Controls.Add(Me.lblInfo34)
        Me.pnlMeetingNewItems.Controls.Add(Me.lblMeetingTitle1)
        Me.pnlMeetingNewItems.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMeetingNewItems.Location = New System.Drawing.Point(2, 22)
        Me.pnlMeetingNewItems.Name = "pnlMeetingNewItems"
        Me.pnlMeetingNewItems.Size = New System.Drawing.Size(196, 70)
        Me.pnlMeetingNewItems.TabIndex = 37
        'cboCustomMessages
        Me.cboCustomMessages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCustomMessages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomMessages.FormattingEnabled = True
        Me.cboCustomMessages.Location = New System.Drawing.Point(69, 41)
        Me.cboCustomMessages.Name = "cboCustomMessages"
        Me.cboCustomMessages.Size = New System.Drawing.Size(94, 21)
        Me.cboCustomMessages.TabIndex = 90
        Me.cboCustomMessages.Visible = False
        'cboItemType
        Me.cboItemType.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItemType.Location = New System.Drawing.Point(69, 19)
        Me.cboItemType.MaxDropDownItems = 20
        Me.cboItemType.Name = "cboItemType"
        Me.cboItemType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItemType.Size = New System.Drawing.Size(125, 21)
        Me.cboItemType.TabIndex = 8
        Me.cboItemType.Tag = "SaveExclude"
        'txtItem
        Me.txtItem.AcceptsReturn = True
        Me.txtItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtItem.BackColor = System.Drawing.SystemColors.Window
        Me.txtItem.BibleReference = False
        Me.txtItem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItem.DataFieldName = Nothing
        Me.txtItem.DateField = False
        Me.txtItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItem.Key = False
        Me.txtItem.Location = New System.Drawing.Point(69, 41)
        Me.txtItem.MaxLength = 100
        Me.txtItem.Name = "txtItem"
        Me.txtItem.NumberField = False
        Me.txtItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItem.Size = New System.Drawing.Size(92, 21)
        Me.txtItem.TabIndex = 9
        Me.txtItem.UseKeyboardShortCuts = True
        'lblInfo35
        Me.lblInfo35.AutoSize = True
        Me.lblInfo35.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo35.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo35.Location = New System.Drawing.Point(3, 44)
        Me.lblInfo35.Name = "lblInfo35"
        Me.lblInfo35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo35.Size = New System.Drawing.Size(60, 13)
        Me.lblInfo35.TabIndex = 89
        Me.lblInfo35.Text = "Description"
        'lblInfo34
        Me.lblInfo34.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo34.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo34.Location = New System.Drawing.Point(3, 23)
        Me.lblInfo34.Name = "lblInfo34"
        Me.lblInfo34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo34.Size = New System.Drawing.Size(53, 19)
        Me.lblInfo34.TabIndex = 88
        Me.lblInfo34.Text = "Type"
        'lblMeetingTitle1
        Me.lblMeetingTitle1.BackColor = System.Drawing.Color.DimGray
        Me.lblMeetingTitle1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMeetingTitle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeetingTitle1.ForeColor = System.Drawing.Color.White
        Me.lblMeetingTitle1.Image = CType(resources.GetObject("lblMeetingTitle1.Image"), System.Drawing.Image)
        Me.lblMeetingTitle1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMeetingTitle1.Location = New System.Drawing.Point(0, 0)
        Me.lblMeetingTitle1.Name = "lblMeetingTitle1"
        Me.lblMeetingTitle1.Size = New System.Drawing.Size(196, 17)
        Me.lblMeetingTitle1.TabIndex = 85
        Me.lblMeetingTitle1.Tag = ""
        Me.lblMeetingTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblItemTitle
        Me.lblItemTitle.BackColor = System.Drawing.Color.Wheat
        Me.lblItemTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblItemTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblItemTitle.ForeColor = System.Drawing.Color.Black
        Me.lblItemTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblItemTitle.Name = "lblItemTitle"
        Me.lblItemTitle.Size = New System.Drawing.Size(196, 20)
        Me.lblItemTitle.TabIndex = 5
        Me.lblItemTitle.Text = "Meeting Items"
        Me.lblItemTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tbrMeetingTeam
        Me.tbrMeetingTeam.AutoSize = False
        Me.tbrMeetingTeam.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbrMeetingTeam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMeetingTeam.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMeetingTeam.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdMeetingTeamSave, Me.cmdDeleteTeamMember, Me.cmdClearTeamList, Me.ToolStripSeparator10, Me.cmdMoveTeamMemberUp, Me.cmdMoveTeamMemberDown, Me.ToolStripSeparator17, Me.cmdBookmarkContacts})
        Me.tbrMeetingTeam.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrMeetingTeam.Location = New System.Drawing.Point(166, 39)
        Me.tbrMeetingTeam.Name = "tbrMeetingTeam"
        Me.tbrMeetingTeam.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.tbrMeetingTeam.Size = New System.Drawing.Size(32, 291)
        Me.tbrMeetingTeam.TabIndex = 17
        Me.tbrMeetingTeam.Text = "ToolStrip2"
        'cmdMeetingTeamSave
        Me.cmdMeetingTeamSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingTeamSave.Image = CType(resources.GetObject("cmdMeetingTeamSave.Image"), System.Drawing.Image)
        Me.cmdMeetingTeamSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingTeamSave.Name = "cmdMeetingTeamSave"
        Me.cmdMeetingTeamSave.Size = New System.Drawing.Size(31, 20)
        Me.cmdMeetingTeamSave.Text = "Save meeting"
        'cmdDeleteTeamMember
        Me.cmdDeleteTeamMember.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDeleteTeamMember.Image = CType(resources.GetObject("cmdDeleteTeamMember.Image"), System.Drawing.Image)
        Me.cmdDeleteTeamMember.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteTeamMember.Name = "cmdDeleteTeamMember"
        Me.cmdDeleteTeamMember.Size = New System.Drawing.Size(31, 20)
        Me.cmdDeleteTeamMember.Text = "Delete team member"
        'cmdClearTeamList
        Me.cmdClearTeamList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdClearTeamList.Image = CType(resources.GetObject("cmdClearTeamList.Image"), System.Drawing.Image)
        Me.cmdClearTeamList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClearTeamList.Name = "cmdClearTeamList"
        Me.cmdClearTeamList.Size = New System.Drawing.Size(31, 20)
        Me.cmdClearTeamList.Text = "Clear team member list"
        'ToolStripSeparator10
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(31, 6)
        'cmdMoveTeamMemberUp
        Me.cmdMoveTeamMemberUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMoveTeamMemberUp.Image = CType(resources.GetObject("cmdMoveTeamMemberUp.Image"), System.Drawing.Image)
        Me.cmdMoveTeamMemberUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMoveTeamMemberUp.Name = "cmdMoveTeamMemberUp"
        Me.cmdMoveTeamMemberUp.Size = New System.Drawing.Size(31, 20)
        Me.cmdMoveTeamMemberUp.Text = "Move team member up"
        'cmdMoveTeamMemberDown
        Me.cmdMoveTeamMemberDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMoveTeamMemberDown.Image = CType(resources.GetObject("cmdMoveTeamMemberDown.Image"), System.Drawing.Image)
        Me.cmdMoveTeamMemberDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMoveTeamMemberDown.Name = "cmdMoveTeamMemberDown"
        Me.cmdMoveTeamMemberDown.Size = New System.Drawing.Size(31, 20)
        Me.cmdMoveTeamMemberDown.Text = "Move team member down"
        'ToolStripSeparator17
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(31, 6)
        'cmdBookmarkContacts
        Me.cmdBookmarkContacts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBookmarkContacts.Image = CType(resources.GetObject("cmdBookmarkContacts.Image"), System.Drawing.Image)
        Me.cmdBookmarkContacts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBookmarkContacts.Name = "cmdBookmarkContacts"
        Me.cmdBookmarkContacts.Size = New System.Drawing.Size(31, 20)
        Me.cmdBookmarkContacts.Text = "Bookmark all contacts in this meeting"
        'lblMeetingTitle2
        Me.lblMeetingTitle2.BackColor = System.Drawing.Color.DimGray
        Me.lblMeetingTitle2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMeetingTitle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeetingTitle2.ForeColor = System.Drawing.Color.White
        Me.lblMeetingTitle2.Location = New System.Drawing.Point(2, 22)
        Me.lblMeetingTitle2.Name = "lblMeetingTitle2"
        Me.lblMeetingTitle2.Size = New System.Drawing.Size(196, 17)
        Me.lblMeetingTitle2.TabIndex = 7
        Me.lblMeetingTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lstMeetingTeam
        Me.lstMeetingTeam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMeetingTeam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstMeetingTeam.ExtraField = ""
        Me.lstMeetingTeam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMeetingTeam.FormattingEnabled = True
        Me.lstMeetingTeam.HighlightItem = -1
        Me.lstMeetingTeam.IntegralHeight = False
        Me.lstMeetingTeam.ItemHeight = 15
        Me.lstMeetingTeam.ListDisplayExtra = Nothing
        Me.lstMeetingTeam.Location = New System.Drawing.Point(2, 41)
        Me.lstMeetingTeam.LyricEdit = False
        Me.lstMeetingTeam.Name = "lstMeetingTeam"
        Me.lstMeetingTeam.PopupType = 0
        Me.lstMeetingTeam.RecordList = Nothing
        Me.lstMeetingTeam.Size = New System.Drawing.Size(163, 213)
        Me.lstMeetingTeam.TabIndex = 107
        'lblTeamTitle
        Me.lblTeamTitle.BackColor = System.Drawing.Color.Wheat
        Me.lblTeamTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTeamTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeamTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTeamTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTeamTitle.Name = "lblTeamTitle"
        Me.lblTeamTitle.Size = New System.Drawing.Size(196, 20)
        Me.lblTeamTitle.TabIndex = 4
        Me.lblTeamTitle.Text = "Meeting Team"
        Me.lblTeamTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'mnuSongPopup
        Me.mnuSongPopup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSongPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSongPopupBibleRef, Me.mnuSongPopupSource, Me.mnuSongPopupSongNumber, Me.mnuSongPopupOverhead, Me.ToolStripMenuItem7, Me.mnuSongPopupUsage, Me.mnuSongPopupLyrics})
        Me.mnuSongPopup.Name = "mnuSongPopup"
        Me.mnuSongPopup.Size = New System.Drawing.Size(154, 142)
        'mnuSongPopupBibleRef
        Me.mnuSongPopupBibleRef.Image = CType(resources.GetObject("mnuSongPopupBibleRef.Image"), System.Drawing.Image)
        Me.mnuSongPopupBibleRef.Name = "mnuSongPopupBibleRef"
        Me.mnuSongPopupBibleRef.Size = New System.Drawing.Size(153, 22)
        Me.mnuSongPopupBibleRef.Text = "Bible Ref:"
        'mnuSongPopupSource
        Me.mnuSongPopupSource.Name = "mnuSongPopupSource"
        Me.mnuSongPopupSource.Size = New System.Drawing.Size(153, 22)
        Me.mnuSongPopupSource.Text = "Source:"
        'mnuSongPopupSongNumber
        Me.mnuSongPopupSongNumber.Name = "mnuSongPopupSongNumber"
        Me.mnuSongPopupSongNumber.Size = New System.Drawing.Size(153, 22)
        Me.mnuSongPopupSongNumber.Text = "Song #:"
        'mnuSongPopupOverhead
        Me.mnuSongPopupOverhead.Name = "mnuSongPopupOverhead"
        Me.mnuSongPopupOverhead.Size = New System.Drawing.Size(153, 22)
        Me.mnuSongPopupOverhead.Text = "Overhead #:"
        'ToolStripMenuItem7
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(150, 6)
        'mnuSongPopupUsage
        Me.mnuSongPopupUsage.Image = CType(resources.GetObject("mnuSongPopupUsage.Image"), System.Drawing.Image)
        Me.mnuSongPopupUsage.Name = "mnuSongPopupUsage"
        Me.mnuSongPopupUsage.Size = New System.Drawing.Size(153, 22)
        Me.mnuSongPopupUsage.Text = "Display Usage..."
        'mnuSongPopupLyrics
        Me.mnuSongPopupLyrics.Image = CType(resources.GetObject("mnuSongPopupLyrics.Image"), System.Drawing.Image)
        Me.mnuSongPopupLyrics.Name = "mnuSongPopupLyrics"
        Me.mnuSongPopupLyrics.Size = New System.Drawing.Size(153, 22)
        Me.mnuSongPopupLyrics.Text = "Display Lyrics..."
        'ErrorProvider1
        Me.ErrorProvider1.ContainerControl = Me
        'mnuContactPopup
        Me.mnuContactPopup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuContactPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContactPopupPhone, Me.mnuContactPopupMobile, Me.mnuContactPopupEmail})
        Me.mnuContactPopup.Name = "mnuContactPopup"
        Me.mnuContactPopup.Size = New System.Drawing.Size(109, 70)
        'mnuContactPopupPhone
        Me.mnuContactPopupPhone.Image = CType(resources.GetObject("mnuContactPopupPhone.Image"), System.Drawing.Image)
        Me.mnuContactPopupPhone.Name = "mnuContactPopupPhone"
        Me.mnuContactPopupPhone.Size = New System.Drawing.Size(108, 22)
        Me.mnuContactPopupPhone.Text = "Phone:"
        'mnuContactPopupMobile
        Me.mnuContactPopupMobile.Image = CType(resources.GetObject("mnuContactPopupMobile.Image"), System.Drawing.Image)
        Me.mnuContactPopupMobile.Name = "mnuContactPopupMobile"
        Me.mnuContactPopupMobile.Size = New System.Drawing.Size(108, 22)
        Me.mnuContactPopupMobile.Text = "Mobile:"
        'mnuContactPopupEmail
        Me.mnuContactPopupEmail.Image = CType(resources.GetObject("mnuContactPopupEmail.Image"), System.Drawing.Image)
        Me.mnuContactPopupEmail.Name = "mnuContactPopupEmail"
        Me.mnuContactPopupEmail.Size = New System.Drawing.Size(108, 22)
        Me.mnuContactPopupEmail.Text = "Email:"
        'imlAttach
        Me.imlAttach.ImageStream = CType(resources.GetObject("imlAttach.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlAttach.TransparentColor = System.Drawing.Color.Transparent
        Me.imlAttach.Images.SetKeyName(0, "saveHS.png")
        Me.imlAttach.Images.SetKeyName(1, "delete.ico")
        Me.imlAttach.Images.SetKeyName(2, "attachment.ico")
        Me.imlAttach.Images.SetKeyName(3, "attachment_tick.ico")
        Me.imlAttach.Images.SetKeyName(4, "glyphright.bmp")
        Me.imlAttach.Images.SetKeyName(5, "glyphleft.bmp")
        Me.imlAttach.Images.SetKeyName(6, "piano.ico")
        Me.imlAttach.Images.SetKeyName(7, "piano_tick.ico")
        Me.imlAttach.Images.SetKeyName(8, "picture.ico")
        Me.imlAttach.Images.SetKeyName(9, "picture_tick.ico")
        'pnlResourceList
        Me.pnlResourceList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlResourceList.Controls.Add(Me.ctlResourceControl)
        Me.pnlResourceList.Controls.Add(Me.lblResourceListHeader)
        Me.pnlResourceList.Location = New System.Drawing.Point(12, 314)
        Me.pnlResourceList.Name = "pnlResourceList"
        Me.pnlResourceList.Size = New System.Drawing.Size(219, 103)
        Me.pnlResourceList.TabIndex = 5
        'ctlResourceControl
        Me.ctlResourceControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlResourceControl.Location = New System.Drawing.Point(0, 25)
        Me.ctlResourceControl.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.ctlResourceControl.Name = "ctlResourceControl"
        Me.ctlResourceControl.Size = New System.Drawing.Size(219, 78)
        Me.ctlResourceControl.TabIndex = 23
        'pnlContactList
        Me.pnlContactList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContactList.Controls.Add(Me.ctlContactControl)
        Me.pnlContactList.Controls.Add(Me.lblContactListHeader)
        Me.pnlContactList.Location = New System.Drawing.Point(12, 203)
        Me.pnlContactList.Name = "pnlContactList"
        Me.pnlContactList.Size = New System.Drawing.Size(219, 105)
        Me.pnlContactList.TabIndex = 4
        'ctlContactControl
        Me.ctlContactControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlContactControl.Location = New System.Drawing.Point(0, 25)
        Me.ctlContactControl.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.ctlContactControl.Name = "ctlContactControl"
        Me.ctlContactControl.Size = New System.Drawing.Size(219, 80)
        Me.ctlContactControl.TabIndex = 23
        'pnlMeetingList
        Me.pnlMeetingList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMeetingList.Controls.Add(Me.ctlMeetingControl)
        Me.pnlMeetingList.Controls.Add(Me.lblMeetingListHeader)
        Me.pnlMeetingList.Location = New System.Drawing.Point(12, 105)
        Me.pnlMeetingList.Name = "pnlMeetingList"
        Me.pnlMeetingList.Size = New System.Drawing.Size(219, 92)
        Me.pnlMeetingList.TabIndex = 3
        'ctlMeetingControl
        Me.ctlMeetingControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMeetingControl.Location = New System.Drawing.Point(0, 25)
        Me.ctlMeetingControl.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.ctlMeetingControl.Name = "ctlMeetingControl"
        Me.ctlMeetingControl.Size = New System.Drawing.Size(219, 67)
        Me.ctlMeetingControl.TabIndex = 23
        'pnlSongList
        Me.pnlSongList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSongList.Controls.Add(Me.ctlSongControl)
        Me.pnlSongList.Controls.Add(Me.lblSongListHeader)
        Me.pnlSongList.Location = New System.Drawing.Point(3, 10)
        Me.pnlSongList.Name = "pnlSongList"
        Me.pnlSongList.Size = New System.Drawing.Size(219, 89)
        Me.pnlSongList.TabIndex = 2
        'ctlSongControl
        Me.ctlSongControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlSongControl.Location = New System.Drawing.Point(0, 25)
        Me.ctlSongControl.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.ctlSongControl.Name = "ctlSongControl"
        Me.ctlSongControl.Size = New System.Drawing.Size(219, 64)
        Me.ctlSongControl.TabIndex = 23
        'imlGlyphs
        Me.imlGlyphs.ImageStream = CType(resources.GetObject("imlGlyphs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGlyphs.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGlyphs.Images.SetKeyName(0, "glyphright_trans.png")
        Me.imlGlyphs.Images.SetKeyName(1, "glyphleft_trans.png")
        Me.imlGlyphs.Images.SetKeyName(2, "up_white")
        Me.imlGlyphs.Images.SetKeyName(3, "down_white")
        'tmrPostStart
        Me.tmrPostStart.Interval = 10
        'pnlLists
        Me.pnlLists.Controls.Add(Me.StackView1)
        Me.pnlLists.Controls.Add(Me.pnlResourceList)
        Me.pnlLists.Controls.Add(Me.pnlSongList)
        Me.pnlLists.Controls.Add(Me.pnlContactList)
        Me.pnlLists.Controls.Add(Me.pnlMeetingList)
        Me.pnlLists.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLists.Location = New System.Drawing.Point(0, 24)
        Me.pnlLists.Name = "pnlLists"
        Me.pnlLists.Size = New System.Drawing.Size(244, 664)
        Me.pnlLists.TabIndex = 18
        'StackView1
        Me.StackView1.AutoSize = True
        Me.StackView1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StackView1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StackView1.Location = New System.Drawing.Point(0, 547)
        Me.StackView1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.StackView1.Name = "StackView1"
        Me.StackView1.Size = New System.Drawing.Size(244, 117)
        Me.StackView1.TabIndex = 6
        'Splitter1
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter1.Location = New System.Drawing.Point(244, 24)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 664)
        Me.Splitter1.TabIndex = 19
        Me.Splitter1.TabStop = False
        'pnlMeetingDetails
        Me.pnlMeetingDetails.Controls.Add(Me.SplitContainer3)
        Me.pnlMeetingDetails.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlMeetingDetails.Location = New System.Drawing.Point(698, 24)
        Me.pnlMeetingDetails.Name = "pnlMeetingDetails"
        Me.pnlMeetingDetails.Size = New System.Drawing.Size(200, 664)
        Me.pnlMeetingDetails.TabIndex = 20
        'Splitter2
        Me.Splitter2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Location = New System.Drawing.Point(694, 24)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(4, 664)
        Me.Splitter2.TabIndex = 21
        Me.Splitter2.TabStop = False
        'mnuMeetingPopup
        Me.mnuMeetingPopup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMeetingPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMeetingPopupType, Me.mnuMeetingPopupDate, Me.mnuMeetingPopupDescription, Me.mnuMeetingPopupTheme, Me.mnuMeetingPopupBibleRef, Me.mnuMeetingPopupSep1, Me.mnuMeetingPopupItems, Me.mnuMeetingPopupTeam})
        Me.mnuMeetingPopup.Name = "mnuMeetingPopup"
        Me.mnuMeetingPopup.Size = New System.Drawing.Size(128, 164)
        'mnuMeetingPopupType
        Me.mnuMeetingPopupType.Name = "mnuMeetingPopupType"
        Me.mnuMeetingPopupType.Size = New System.Drawing.Size(127, 22)
        Me.mnuMeetingPopupType.Text = "Type"
        'mnuMeetingPopupDate
        Me.mnuMeetingPopupDate.Image = CType(resources.GetObject("mnuMeetingPopupDate.Image"), System.Drawing.Image)
        Me.mnuMeetingPopupDate.Name = "mnuMeetingPopupDate"
        Me.mnuMeetingPopupDate.Size = New System.Drawing.Size(127, 22)
        Me.mnuMeetingPopupDate.Text = "Date"
        'mnuMeetingPopupDescription
        Me.mnuMeetingPopupDescription.Name = "mnuMeetingPopupDescription"
        Me.mnuMeetingPopupDescription.Size = New System.Drawing.Size(127, 22)
        Me.mnuMeetingPopupDescription.Text = "Description"
        'mnuMeetingPopupTheme
        Me.mnuMeetingPopupTheme.Name = "mnuMeetingPopupTheme"
        Me.mnuMeetingPopupTheme.Size = New System.Drawing.Size(127, 22)
        Me.mnuMeetingPopupTheme.Text = "Theme"
        'mnuMeetingPopupBibleRef
        Me.mnuMeetingPopupBibleRef.Image = CType(resources.GetObject("mnuMeetingPopupBibleRef.Image"), System.Drawing.Image)
        Me.mnuMeetingPopupBibleRef.Name = "mnuMeetingPopupBibleRef"
        Me.mnuMeetingPopupBibleRef.Size = New System.Drawing.Size(127, 22)
        Me.mnuMeetingPopupBibleRef.Text = "Bible Ref:"
        'mnuMeetingPopupSep1
        Me.mnuMeetingPopupSep1.Name = "mnuMeetingPopupSep1"
        Me.mnuMeetingPopupSep1.Size = New System.Drawing.Size(124, 6)
        'mnuMeetingPopupItems
        Me.mnuMeetingPopupItems.Name = "mnuMeetingPopupItems"
        Me.mnuMeetingPopupItems.Size = New System.Drawing.Size(127, 22)
        Me.mnuMeetingPopupItems.Text = "Items"
        'mnuMeetingPopupTeam
        Me.mnuMeetingPopupTeam.Name = "mnuMeetingPopupTeam"
        Me.mnuMeetingPopupTeam.Size = New System.Drawing.Size(127, 22)
        Me.mnuMeetingPopupTeam.Text = "Team"
        'mnuMediaPopup
        Me.mnuMediaPopup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMediaPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaPopupStart, Me.mnuMediaPopupEnd})
        Me.mnuMediaPopup.Name = "mnuMediaPopup"
        Me.mnuMediaPopup.Size = New System.Drawing.Size(151, 48)
        'mnuMediaPopupStart
        Me.mnuMediaPopupStart.Name = "mnuMediaPopupStart"
        Me.mnuMediaPopupStart.Size = New System.Drawing.Size(150, 22)
        Me.mnuMediaPopupStart.Text = "Start Time (sec)"
        'mnuMediaPopupEnd
        Me.mnuMediaPopupEnd.Name = "mnuMediaPopupEnd"
        Me.mnuMediaPopupEnd.Size = New System.Drawing.Size(150, 22)
        Me.mnuMediaPopupEnd.Text = "End Time (sec)"
        'frmMDIMain
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(898, 710)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.pnlMeetingDetails)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlLists)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.sbrStatus)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMDIMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Church Music Organiser"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.sbrStatus.ResumeLayout(False)
        Me.sbrStatus.PerformLayout()
        Me.tbrMeetingItems.ResumeLayout(False)
        Me.tbrMeetingItems.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.pnlMeetingItemsSub.ResumeLayout(False)
        Me.pnlMeetingItemsSub.PerformLayout()
        Me.pnlMeetingNewItems.ResumeLayout(False)
        Me.pnlMeetingNewItems.PerformLayout()
        Me.tbrMeetingTeam.ResumeLayout(False)
        Me.tbrMeetingTeam.PerformLayout()
        Me.mnuSongPopup.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuContactPopup.ResumeLayout(False)
        Me.pnlResourceList.ResumeLayout(False)
        Me.pnlContactList.ResumeLayout(False)
        Me.pnlMeetingList.ResumeLayout(False)
        Me.pnlSongList.ResumeLayout(False)
        Me.pnlLists.ResumeLayout(False)
        Me.pnlLists.PerformLayout()
        Me.pnlMeetingDetails.ResumeLayout(False)
        Me.mnuMeetingPopup.ResumeLayout(False)
        Me.mnuMediaPopup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

Partial Class frmMDIMain
    Inherits LANBEZA.frmBaseForm

    Friend WithEvents ctlSongControl As LANBEZA.ctlListControl
    Friend WithEvents ctlMeetingControl As LANBEZA.ctlListControl
    Friend WithEvents ctlContactControl As LANBEZA.ctlListControl
    Friend WithEvents ctlResourceControl As LANBEZA.ctlListControl
    Friend WithEvents mnuMeetingPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMeetingPopupDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingPopupDescription As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingPopupType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingPopupTheme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingPopupBibleRef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingPopupSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMeetingPopupItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingPopupTeam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminDBReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlMeetingItemsSub As System.Windows.Forms.Panel
    Friend WithEvents pnlMeetingNewItems As System.Windows.Forms.Panel
    Public WithEvents cboItemType As System.Windows.Forms.ComboBox
    Public WithEvents txtItem As LANBEZA.ctlTextBoxPlus
    Public WithEvents cmdAddItem As System.Windows.Forms.Button
    Public WithEvents lblInfo35 As System.Windows.Forms.Label
    Public WithEvents lblInfo34 As System.Windows.Forms.Label
    Friend WithEvents lblMeetingTitle1 As System.Windows.Forms.Label
    Friend WithEvents lblSyncDB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuFileSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSyncProcess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSyncOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSyncSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdTemplate As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuTemplateSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTemplateClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileDataBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileDataRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminTests As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminBibleImportText As System.Windows.Forms.ToolStripMenuItem
End Class

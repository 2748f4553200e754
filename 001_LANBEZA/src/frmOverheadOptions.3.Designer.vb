Partial Class frmOverheadOptions
    Inherits frmBaseForm

    Public WithEvents cmdColourAuthor As System.Windows.Forms.Button
    Public WithEvents cmdColourLyrics As System.Windows.Forms.Button
    Public WithEvents cmdColourChorus As System.Windows.Forms.Button
    Public WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents lblOtherOptions As System.Windows.Forms.Label
    Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkIncludeReadings As System.Windows.Forms.CheckBox
    Public WithEvents chkStretchImages As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOtherOptions As LANBEZA.ctlCustomPanel
    Public WithEvents chkKeyboard As System.Windows.Forms.CheckBox

    Public WithEvents cboMinFontSize As System.Windows.Forms.ComboBox

    Public WithEvents lblMinFont As System.Windows.Forms.Label

    Public WithEvents cboMaxFontSize As System.Windows.Forms.ComboBox

    Public WithEvents lblMaxFont As System.Windows.Forms.Label

    Friend WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents ctlFontCopyright As LANBEZA.ctlFontSelector
    Public WithEvents cboCopyrightMinFont As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents cboCopyrightMaxFont As System.Windows.Forms.ComboBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents pbColourCopyright As System.Windows.Forms.PictureBox
    Public WithEvents chkCopyrightIncludeTitle As System.Windows.Forms.CheckBox
    Public WithEvents cmdColourCopyright As System.Windows.Forms.Button
    Public WithEvents chkCopyrightIncludeCCLINumber As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCopyrightDetails As System.Windows.Forms.Panel
    Public WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents pnlCopyright As LANBEZA.ctlCustomPanel
    Public WithEvents lblChorus As System.Windows.Forms.Label
    Friend WithEvents pnlSample As LANBEZA.ctlCustomPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents ctlCustomAlign As LANBEZA.ctlAlignment
	Friend WithEvents ctlBibleAlign As LANBEZA.ctlAlignment
	Friend WithEvents ctlLyricAlign As LANBEZA.ctlAlignment
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
	Friend WithEvents pnlSampleSelect As LANBEZA.ctlCustomPanel
	Friend WithEvents optCustomMessage As System.Windows.Forms.RadioButton
	Friend WithEvents optBible As System.Windows.Forms.RadioButton
	Friend WithEvents optSongEnding As System.Windows.Forms.RadioButton
	Friend WithEvents optSongPreChorus As System.Windows.Forms.RadioButton
	Friend WithEvents optSongBridge As System.Windows.Forms.RadioButton
	Friend WithEvents optSongChorus As System.Windows.Forms.RadioButton
	Friend WithEvents optSongLyrics As System.Windows.Forms.RadioButton
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents pnlColours As LANBEZA.ctlCustomPanel
	Friend WithEvents lblColours As System.Windows.Forms.Label
	Friend WithEvents CtlCustomPanel8 As LANBEZA.ctlCustomPanel
	Friend WithEvents CtlCustomPanel7 As LANBEZA.ctlCustomPanel
	Friend WithEvents CtlCustomPanel6 As LANBEZA.ctlCustomPanel
	Friend WithEvents CtlCustomPanel5 As LANBEZA.ctlCustomPanel
End Class

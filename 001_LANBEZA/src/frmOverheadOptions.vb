<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOverheadOptions
    Inherits frmBaseForm

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents CtlCustomPanel11 As ctlCustomPanel
    Friend WithEvents CtlCustomPanel10 As ctlCustomPanel
    Friend WithEvents CtlCustomPanel9 As ctlCustomPanel
    Friend WithEvents ctlTitleAlign As ctlAlignment
    Friend WithEvents ctlCopyrightAlign As ctlAlignment
    Friend WithEvents chkBlackDefault As System.Windows.Forms.CheckBox
    Friend WithEvents ctlBibleTitleAlign As ctlAlignment
    Friend WithEvents ctlFontBibleVersion As ctlFontSelector
    Friend WithEvents ctlFontBibleTitle As ctlFontSelector
    Friend WithEvents ctlCustomTitleAlign As ctlAlignment
    Friend WithEvents ctlFontCustomSubtitle As ctlFontSelector
    Friend WithEvents lblProfile As Label
    Friend WithEvents cboProfiles As ComboBox
    Friend WithEvents cmdLoadProfile As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents cmdDeleteProfile As Button
    Friend WithEvents txtProfileName As ctlTextBoxPlus
    Friend WithEvents cmdCreateProfile As Button
    Friend WithEvents cboCopyFrom As ComboBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents pnlProfile As ctlCustomPanel
    Friend WithEvents chkCustomMessageTitleLine As CheckBox
    Friend WithEvents chkBibleTitleLine As CheckBox
    Friend WithEvents chkSongFooterLine As CheckBox
    Friend WithEvents chkSongTitleLine As CheckBox
    Friend WithEvents cboMediaPlayback As ComboBox
    Friend WithEvents lblMediaPlayback As Label
    Friend WithEvents lblTitleSize As Label
    Friend WithEvents lblLyricsSize As Label
    Friend WithEvents cboTitleDisplay As ComboBox
    Friend WithEvents cboAuthorDisplay As ComboBox
#End Region

    Private mblnSampleBible As Boolean
    ''' <summary>
    ''' No instance is created here, so this field is Nothing until code assigns a settings object.
    ''' </summary>
    Private mtINI As clsSettings
    ''' <summary>
    ''' Starts True when the form is constructed, unlike the Boolean default of False.
    ''' </summary>
    Private mblnLoading As Boolean = True

End Class

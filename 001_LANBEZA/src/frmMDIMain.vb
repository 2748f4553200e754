' Part of the main MDI window class, which derives from frmBaseForm. It declares designer-created
' menu items, a context menu and a combo box as WithEvents fields. It also imports two user32
' window-style functions with their constants. The remaining private fields hold the form's state:
' loading and updating flags, a search string, the selected section, a thread, references to child
' forms and a list of import definitions.
Imports System.Windows.Forms
Imports System.Threading
Imports System.Threading.Thread
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlTypes
Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Collections.Generic
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMDIMain
    Inherits frmBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents mnuAdminBibleImportXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpInstallNewVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMediaPopupStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaPopupEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboCustomMessages As System.Windows.Forms.ComboBox
    Friend WithEvents mnuViewCustomMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpInstallSampleSongs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminConvertSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminBulkDataUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertSMMDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpSendException As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' GetWindowLong reads a window's 32-bit style value and SetWindowLong replaces it. With
    ''' GWL_EXSTYLE they act on the extended style, where WS_EX_CLIENTEDGE (&amp;H200) is the
    ''' sunken-border bit, so clearing that bit with And Not turns a value of &amp;H210 into
    ''' &amp;H10.
    ''' </summary>
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal handle As IntPtr, ByVal nIndex As Integer) As Integer
    Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal handle As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Private Const GWL_EXSTYLE As Int32 = (-20)
    Private Const WS_EX_CLIENTEDGE As Int32 = &H200

    Private mlngUnspecifiedType As Integer
    Private mstrSearchWords As String
    Private mblnLyricEditing As Boolean
    Private mblnMeetingDetailsHidden As Boolean
    Private mintSelectedSection As ListTypes
    Private mblnUpdating As Boolean
    Private mintProcessKeyPressType As Integer
    Private mblnCheckVersionType As Boolean
    Private mblnLoading As Boolean

    Private gthrThumbnails As System.Threading.Thread

    ''' <summary>
    ''' Each field keeps one reference to a child form of its type.
    ''' </summary>
    Private mfrmSong As frmSong
    Private mfrmMeeting As frmMeeting
    Private mfrmContact As frmContact
    Private mfrmResource As frmResource
    Private mfrmOHD As frmOverheadDisplay

    Private mImportList As List(Of clsImportDefinition)
    Private glyphOffset As Single

End Class

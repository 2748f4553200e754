<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOverheadDisplay
    Inherits frmBaseForm

    ''' <summary>
    ''' InitializeComponent must run before anything touches the controls, because every control
    ''' field below is Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed, and its window handle released,
        ' even if disposing the component container throws.
        Try
            ' The component container is only disposed on an explicit Dispose call. On the
            ' finalizer path (disposing = False), other managed objects may already have been
            ' collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rtfVerse As System.Windows.Forms.RichTextBox
    Friend WithEvents mnuMediaPopupVolume As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaPopupStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMediaPopupEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Friend WithEvents tmrDisplayDouble As System.Windows.Forms.Timer
    Friend WithEvents imlGlyphs As System.Windows.Forms.ImageList
    Friend WithEvents mnuBackgroundClearDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundAllClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundSongClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBackgroundAllDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundSongDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBackgroundDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgrounds As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuBackgroundSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkGlobalImage As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrShowMediaControls As System.Windows.Forms.Timer
    Friend WithEvents cmdShowMediaThumbnail As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblRemaining As System.Windows.Forms.Label
    Friend WithEvents lblPosition As System.Windows.Forms.Label

    'I'm separating the media player controls into their own form
    'it was becoming unwieldly, with the code all together.

    Private miInc As Integer = 1               ' used to switch controls for screen updating
    ' this is to avoid flicker on form loading.
    Private mlngMeetingID As Integer           ' current loaded record
    Private mlngSongID As Integer              ' current loaded song ID
    Private mlngSelected As Integer            ' currently selected page
    Private mblnDisplaying As Boolean          ' are we projecting?
    Private cControls As ControlsCollection    ' used to store the controls on
    ' a sequence - clone these...
    Private mintIndex As Integer
    Private mblnBlackChanging As Boolean
    Private mblnChanging As Boolean
    ''' <summary>
    ''' Neither display list is created at declaration. Both stay Nothing until something assigns
    ''' them.
    ''' </summary>
    Private maDisplay As List(Of frmDisplay)   ' collection of displays
    Private maInterrupt As List(Of frmInterruptMessage)    ' collection of interrupts
    Private mblnNoReactivate As Boolean        ' don't track activating when this is raised
    Private mblnOverride As Boolean            ' don't change variations
    Private mblnSelectionPopup As Boolean      ' flag to prevent frmDisplay control
    ' from calling back on the this
    ' form when initialising another copy
    ' of the song seq.

    'set up the image detail.
    Private miPreviewHeight As Integer = 211
    ''' <summary>
    ''' Together with the height of 211, this keeps the preview close to 4:3 (282 x 3 / 4 = 211.5).
    ''' Change both values together or the preview shape drifts.
    ''' </summary>
    Private miPreviewWidth As Integer = 282
    Private mcImage As ImageControl

    ' monitor control
    Private miPos As Integer
    ''' <summary>
    ''' Starts False, so the form begins with this flag cleared.
    ''' </summary>
    Private mblnSecondary As Boolean = False

    'message options

    'bible reference fields
    Private mblnNoMediaChange As Boolean = False


    ''' <summary>
    ''' The two leading spaces are part of the value. Any text compared with this marker, or
    ''' stripped of it, must include them or the match fails.
    ''' </summary>
    Private Const mstrBlackPage As String = "  (black page)"
    Private mintMsgID As Integer
    Private mblnMsgChanged As Boolean = False
    Private miGCCounter As Integer


    Private mcMeeting As clsMeeting
    ''' <summary>
    ''' Created with the form, so unlike the display lists it starts as an empty list rather than
    ''' Nothing.
    ''' </summary>
    Private maList As New List(Of String)

    ''' <summary>
    ''' Starts at zero, so any size worked out from it adds nothing until it is set.
    ''' </summary>
    Private mintMarkerHeight As Integer = 0
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyncSetup
    Inherits LANBEZA.frmBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSyncSetup))
        Me.pnlSteps = New System.Windows.Forms.Panel()
        Me.lblPage6Icon = New System.Windows.Forms.Label()
        Me.imlGlyphs = New System.Windows.Forms.ImageList(Me.components)
        Me.lblPage6Text = New System.Windows.Forms.Label()
        Me.lblPage5Icon = New System.Windows.Forms.Label()
        Me.lblPage5Text = New System.Windows.Forms.Label()
        Me.lblPage4Icon = New System.Windows.Forms.Label()
        Me.lblPage4Text = New System.Windows.Forms.Label()
        Me.lblPage3Icon = New System.Windows.Forms.Label()
        Me.lblPage3Text = New System.Windows.Forms.Label()
        Me.lblPage2Icon = New System.Windows.Forms.Label()
        Me.lblPage1Icon = New System.Windows.Forms.Label()
        Me.lblPage2Text = New System.Windows.Forms.Label()
        Me.lblPage1Text = New System.Windows.Forms.Label()
        Me.pnlPage1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlPage2 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlPage3 = New System.Windows.Forms.Panel()
        Me.chkOfflineSync = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdFolder = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtReplicationFolder = New LANBEZA.ctlTextBoxPlus()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlPage4 = New System.Windows.Forms.Panel()
        Me.chkAllowUpdates = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtBaselineDB = New LANBEZA.ctlTextBoxPlus()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlPage5 = New System.Windows.Forms.Panel()
        Me.txtEmailSubject = New LANBEZA.ctlTextBoxPlus()
        Me.lblEmailSubject = New System.Windows.Forms.Label()
        Me.lblEmailBody = New System.Windows.Forms.Label()
        Me.txtEmailBody = New LANBEZA.ctlTextBoxPlus()
        Me.chkSendEmail = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnlPage6 = New System.Windows.Forms.Panel()
        Me.lstProgress = New System.Windows.Forms.ListBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.cmdFinish = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.pnlSteps.SuspendLayout()
        Me.pnlPage1.SuspendLayout()
        Me.pnlPage2.SuspendLayout()
        Me.pnlPage3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPage4.SuspendLayout()
        Me.pnlPage5.SuspendLayout()
        Me.pnlPage6.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSteps
        '
        Me.pnlSteps.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSteps.Controls.Add(Me.lblPage6Icon)
        Me.pnlSteps.Controls.Add(Me.lblPage6Text)
        Me.pnlSteps.Controls.Add(Me.lblPage5Icon)
        Me.pnlSteps.Controls.Add(Me.lblPage5Text)
        Me.pnlSteps.Controls.Add(Me.lblPage4Icon)
        Me.pnlSteps.Controls.Add(Me.lblPage4Text)
        Me.pnlSteps.Controls.Add(Me.lblPage3Icon)
        Me.pnlSteps.Controls.Add(Me.lblPage3Text)
        Me.pnlSteps.Controls.Add(Me.lblPage2Icon)
        Me.pnlSteps.Controls.Add(Me.lblPage1Icon)
        Me.pnlSteps.Controls.Add(Me.lblPage2Text)
        Me.pnlSteps.Controls.Add(Me.lblPage1Text)
        Me.pnlSteps.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSteps.Location = New System.Drawing.Point(0, 64)
        Me.pnlSteps.Name = "pnlSteps"
        Me.pnlSteps.Size = New System.Drawing.Size(164, 369)
        Me.pnlSteps.TabIndex = 3
        '
        'lblPage6Icon
        '
        Me.lblPage6Icon.ImageKey = "(none)"
        Me.lblPage6Icon.ImageList = Me.imlGlyphs
        Me.lblPage6Icon.Location = New System.Drawing.Point(12, 104)
        Me.lblPage6Icon.Name = "lblPage6Icon"
        Me.lblPage6Icon.Size = New System.Drawing.Size(17, 16)
        Me.lblPage6Icon.TabIndex = 11
        '
        'imlGlyphs
        '
        Me.imlGlyphs.ImageStream = CType(resources.GetObject("imlGlyphs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGlyphs.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGlyphs.Images.SetKeyName(0, "current")
        Me.imlGlyphs.Images.SetKeyName(1, "complete")
        '
        'lblPage6Text
        '
        Me.lblPage6Text.AutoSize = True
        Me.lblPage6Text.Location = New System.Drawing.Point(30, 106)
        Me.lblPage6Text.Name = "lblPage6Text"
        Me.lblPage6Text.Size = New System.Drawing.Size(42, 13)
        Me.lblPage6Text.TabIndex = 10
        Me.lblPage6Text.Text = "Finalise"
        '
        'lblPage5Icon
        '
        Me.lblPage5Icon.ImageKey = "(none)"
        Me.lblPage5Icon.ImageList = Me.imlGlyphs
        Me.lblPage5Icon.Location = New System.Drawing.Point(12, 86)
        Me.lblPage5Icon.Name = "lblPage5Icon"
        Me.lblPage5Icon.Size = New System.Drawing.Size(17, 16)
        Me.lblPage5Icon.TabIndex = 9
        '
        'lblPage5Text
        '
        Me.lblPage5Text.AutoSize = True
        Me.lblPage5Text.Location = New System.Drawing.Point(30, 88)
        Me.lblPage5Text.Name = "lblPage5Text"
        Me.lblPage5Text.Size = New System.Drawing.Size(65, 13)
        Me.lblPage5Text.TabIndex = 8
        Me.lblPage5Text.Text = "Email details"
        '
        'lblPage4Icon
        '
        Me.lblPage4Icon.ImageKey = "(none)"
        Me.lblPage4Icon.ImageList = Me.imlGlyphs
        Me.lblPage4Icon.Location = New System.Drawing.Point(12, 68)
        Me.lblPage4Icon.Name = "lblPage4Icon"
        Me.lblPage4Icon.Size = New System.Drawing.Size(17, 16)
        Me.lblPage4Icon.TabIndex = 7
        '
        'lblPage4Text
        '
        Me.lblPage4Text.AutoSize = True
        Me.lblPage4Text.Location = New System.Drawing.Point(30, 70)
        Me.lblPage4Text.Name = "lblPage4Text"
        Me.lblPage4Text.Size = New System.Drawing.Size(98, 13)
        Me.lblPage4Text.TabIndex = 6
        Me.lblPage4Text.Text = "Create Baseline DB"
        '
        'lblPage3Icon
        '
        Me.lblPage3Icon.ImageKey = "(none)"
        Me.lblPage3Icon.ImageList = Me.imlGlyphs
        Me.lblPage3Icon.Location = New System.Drawing.Point(12, 50)
        Me.lblPage3Icon.Name = "lblPage3Icon"
        Me.lblPage3Icon.Size = New System.Drawing.Size(17, 16)
        Me.lblPage3Icon.TabIndex = 5
        '
        'lblPage3Text
        '
        Me.lblPage3Text.AutoSize = True
        Me.lblPage3Text.Location = New System.Drawing.Point(30, 52)
        Me.lblPage3Text.Name = "lblPage3Text"
        Me.lblPage3Text.Size = New System.Drawing.Size(82, 13)
        Me.lblPage3Text.TabIndex = 4
        Me.lblPage3Text.Text = "Set Sync Folder"
        '
        'lblPage2Icon
        '
        Me.lblPage2Icon.ImageKey = "(none)"
        Me.lblPage2Icon.ImageList = Me.imlGlyphs
        Me.lblPage2Icon.Location = New System.Drawing.Point(12, 32)
        Me.lblPage2Icon.Name = "lblPage2Icon"
        Me.lblPage2Icon.Size = New System.Drawing.Size(17, 16)
        Me.lblPage2Icon.TabIndex = 3
        '
        'lblPage1Icon
        '
        Me.lblPage1Icon.ImageKey = "current"
        Me.lblPage1Icon.ImageList = Me.imlGlyphs
        Me.lblPage1Icon.Location = New System.Drawing.Point(12, 13)
        Me.lblPage1Icon.Name = "lblPage1Icon"
        Me.lblPage1Icon.Size = New System.Drawing.Size(17, 16)
        Me.lblPage1Icon.TabIndex = 2
        '
        'lblPage2Text
        '
        Me.lblPage2Text.AutoSize = True
        Me.lblPage2Text.Location = New System.Drawing.Point(30, 34)
        Me.lblPage2Text.Name = "lblPage2Text"
        Me.lblPage2Text.Size = New System.Drawing.Size(63, 13)
        Me.lblPage2Text.TabIndex = 1
        Me.lblPage2Text.Text = "Information"
        '
        'lblPage1Text
        '
        Me.lblPage1Text.AutoSize = True
        Me.lblPage1Text.Location = New System.Drawing.Point(30, 16)
        Me.lblPage1Text.Name = "lblPage1Text"
        Me.lblPage1Text.Size = New System.Drawing.Size(50, 13)
        Me.lblPage1Text.TabIndex = 0
        Me.lblPage1Text.Text = "Welcome"
        '
        'pnlPage1
        '
        Me.pnlPage1.Controls.Add(Me.Label2)
        Me.pnlPage1.Controls.Add(Me.Label1)
        Me.pnlPage1.Location = New System.Drawing.Point(190, 68)
        Me.pnlPage1.Name = "pnlPage1"
        Me.pnlPage1.Size = New System.Drawing.Size(513, 78)
        Me.pnlPage1.TabIndex = 4
        Me.pnlPage1.Tag = "Welcome to the Synchronisation Setup Wizard!"
        Me.pnlPage1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Click Next to continue."
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(487, 42)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "This wizard will walk you through the steps involved in setting up your database " & _
            "for synchronisation via a replicated folder."
        '
        'pnlPage2
        '
        Me.pnlPage2.Controls.Add(Me.Label24)
        Me.pnlPage2.Controls.Add(Me.Label23)
        Me.pnlPage2.Controls.Add(Me.Label21)
        Me.pnlPage2.Controls.Add(Me.Label22)
        Me.pnlPage2.Controls.Add(Me.Label20)
        Me.pnlPage2.Controls.Add(Me.Label19)
        Me.pnlPage2.Controls.Add(Me.Label7)
        Me.pnlPage2.Controls.Add(Me.Label6)
        Me.pnlPage2.Controls.Add(Me.Label5)
        Me.pnlPage2.Controls.Add(Me.Label4)
        Me.pnlPage2.Controls.Add(Me.Label3)
        Me.pnlPage2.Location = New System.Drawing.Point(170, 68)
        Me.pnlPage2.Name = "pnlPage2"
        Me.pnlPage2.Size = New System.Drawing.Size(513, 260)
        Me.pnlPage2.TabIndex = 5
        Me.pnlPage2.Tag = "Synchronisation Information"
        Me.pnlPage2.Visible = False
        '
        'Label24
        '
        Me.Label24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.Location = New System.Drawing.Point(12, 199)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(487, 32)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "This folder needs to be set up before you start. If you haven't set it up yet, it" & _
            " would be better to do that first, then come back and continue with this setup w" & _
            "izard."
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(12, 234)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(149, 13)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "What is going to happen?"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(12, 84)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(127, 13)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "Why should I do this?"
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Location = New System.Drawing.Point(12, 102)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(487, 31)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "If you have a team of people who need to use Church Music Organiser, and you want" & _
            " to keep everyone's database up-to-date as easily as possible, then synchronisat" & _
            "ion is for you."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(99, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "What do I need?"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 17)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "What is this?"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 328)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Click Next to continue."
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(12, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(487, 45)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(12, 292)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(487, 33)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "That means, if other people already have Church Music Organiser installed and are " & _
            "using it, they will need a new database file (called the Baseline DB), which will" & _
            " be created shortly."
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(12, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(487, 32)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "By starting this wizard, you are establishing your current database as the initia" & _
            "l source of truth for everyone else who will use this database."
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(12, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(487, 43)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'pnlPage3
        '
        Me.pnlPage3.Controls.Add(Me.chkOfflineSync)
        Me.pnlPage3.Controls.Add(Me.Label10)
        Me.pnlPage3.Controls.Add(Me.cmdFolder)
        Me.pnlPage3.Controls.Add(Me.Label9)
        Me.pnlPage3.Controls.Add(Me.txtReplicationFolder)
        Me.pnlPage3.Controls.Add(Me.Label8)
        Me.pnlPage3.Controls.Add(Me.Label27)
        Me.pnlPage3.Location = New System.Drawing.Point(179, 106)
        Me.pnlPage3.Name = "pnlPage3"
        Me.pnlPage3.Size = New System.Drawing.Size(529, 250)
        Me.pnlPage3.TabIndex = 6
        Me.pnlPage3.Tag = "Setup the Synchronisation Folder"
        Me.pnlPage3.Visible = False
        '
        'chkOfflineSync
        '
        Me.chkOfflineSync.AutoSize = True
        Me.chkOfflineSync.Location = New System.Drawing.Point(15, 210)
        Me.chkOfflineSync.Name = "chkOfflineSync"
        Me.chkOfflineSync.Size = New System.Drawing.Size(162, 17)
        Me.chkOfflineSync.TabIndex = 9
        Me.chkOfflineSync.Text = "Allow offline synchronisation"
        Me.chkOfflineSync.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(12, 67)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(503, 34)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Because each computer is setup differently, each user of the sync DB will be aske" & _
            "d to set this folder when they first open the sync database."
        '
        'cmdFolder
        '
        Me.cmdFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFolder.Image = CType(resources.GetObject("cmdFolder.Image"), System.Drawing.Image)
        Me.cmdFolder.Location = New System.Drawing.Point(477, 103)
        Me.cmdFolder.Name = "cmdFolder"
        Me.cmdFolder.Size = New System.Drawing.Size(38, 24)
        Me.cmdFolder.TabIndex = 4
        Me.cmdFolder.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 109)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Select folder"
        '
        'txtReplicationFolder
        '
        Me.txtReplicationFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReplicationFolder.BibleReference = False
        Me.txtReplicationFolder.DataFieldName = Nothing
        Me.txtReplicationFolder.DateField = False
        Me.txtReplicationFolder.Key = False
        Me.txtReplicationFolder.Location = New System.Drawing.Point(97, 106)
        Me.txtReplicationFolder.Name = "txtReplicationFolder"
        Me.txtReplicationFolder.NumberField = False
        Me.txtReplicationFolder.Size = New System.Drawing.Size(374, 21)
        Me.txtReplicationFolder.TabIndex = 2
        Me.txtReplicationFolder.UseKeyboardShortCuts = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(12, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(503, 53)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = resources.GetString("Label8.Text")
        '
        'Label27
        '
        Me.Label27.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.Location = New System.Drawing.Point(13, 142)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(503, 71)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = resources.GetString("Label27.Text")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'pnlPage4
        '
        Me.pnlPage4.Controls.Add(Me.chkAllowUpdates)
        Me.pnlPage4.Controls.Add(Me.Label17)
        Me.pnlPage4.Controls.Add(Me.txtBaselineDB)
        Me.pnlPage4.Controls.Add(Me.Label12)
        Me.pnlPage4.Controls.Add(Me.Label11)
        Me.pnlPage4.Controls.Add(Me.Label13)
        Me.pnlPage4.Location = New System.Drawing.Point(170, 150)
        Me.pnlPage4.Name = "pnlPage4"
        Me.pnlPage4.Size = New System.Drawing.Size(513, 230)
        Me.pnlPage4.TabIndex = 7
        Me.pnlPage4.Tag = "Baseline DB"
        '
        'chkAllowUpdates
        '
        Me.chkAllowUpdates.AutoSize = True
        Me.chkAllowUpdates.Checked = True
        Me.chkAllowUpdates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllowUpdates.Location = New System.Drawing.Point(15, 193)
        Me.chkAllowUpdates.Name = "chkAllowUpdates"
        Me.chkAllowUpdates.Size = New System.Drawing.Size(173, 17)
        Me.chkAllowUpdates.TabIndex = 7
        Me.chkAllowUpdates.Text = "Allow updates to the database"
        Me.chkAllowUpdates.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(12, 141)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(487, 48)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = resources.GetString("Label17.Text")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 108)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(105, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Baseline DB filename"
        '
        'txtBaselineDB
        '
        Me.txtBaselineDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBaselineDB.BibleReference = False
        Me.txtBaselineDB.DataFieldName = Nothing
        Me.txtBaselineDB.DateField = False
        Me.txtBaselineDB.Key = False
        Me.txtBaselineDB.Location = New System.Drawing.Point(123, 105)
        Me.txtBaselineDB.Name = "txtBaselineDB"
        Me.txtBaselineDB.NumberField = False
        Me.txtBaselineDB.Size = New System.Drawing.Size(376, 21)
        Me.txtBaselineDB.TabIndex = 4
        Me.txtBaselineDB.Text = "lanbeza_baseline.db"
        Me.txtBaselineDB.UseKeyboardShortCuts = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(12, 65)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(487, 31)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Each user will need to copy this file to their local computer. Do not use the Bas" & _
            "eline database from the synchronisation folder directly!"
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(12, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(487, 44)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = resources.GetString("Label11.Text")
        '
        'pnlPage5
        '
        Me.pnlPage5.Controls.Add(Me.txtEmailSubject)
        Me.pnlPage5.Controls.Add(Me.lblEmailSubject)
        Me.pnlPage5.Controls.Add(Me.lblEmailBody)
        Me.pnlPage5.Controls.Add(Me.txtEmailBody)
        Me.pnlPage5.Controls.Add(Me.chkSendEmail)
        Me.pnlPage5.Controls.Add(Me.Label14)
        Me.pnlPage5.Location = New System.Drawing.Point(170, 177)
        Me.pnlPage5.Name = "pnlPage5"
        Me.pnlPage5.Size = New System.Drawing.Size(513, 239)
        Me.pnlPage5.TabIndex = 8
        Me.pnlPage5.Tag = "Send email to contacts"
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailSubject.BibleReference = False
        Me.txtEmailSubject.DataFieldName = Nothing
        Me.txtEmailSubject.DateField = False
        Me.txtEmailSubject.Key = False
        Me.txtEmailSubject.Location = New System.Drawing.Point(77, 84)
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.NumberField = False
        Me.txtEmailSubject.Size = New System.Drawing.Size(422, 21)
        Me.txtEmailSubject.TabIndex = 6
        Me.txtEmailSubject.Text = "New synchronisation system for Church Music Organiser"
        Me.txtEmailSubject.UseKeyboardShortCuts = True
        Me.txtEmailSubject.Visible = False
        '
        'lblEmailSubject
        '
        Me.lblEmailSubject.AutoSize = True
        Me.lblEmailSubject.Location = New System.Drawing.Point(12, 87)
        Me.lblEmailSubject.Name = "lblEmailSubject"
        Me.lblEmailSubject.Size = New System.Drawing.Size(43, 13)
        Me.lblEmailSubject.TabIndex = 5
        Me.lblEmailSubject.Text = "Subject"
        Me.lblEmailSubject.Visible = False
        '
        'lblEmailBody
        '
        Me.lblEmailBody.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmailBody.Location = New System.Drawing.Point(12, 116)
        Me.lblEmailBody.Name = "lblEmailBody"
        Me.lblEmailBody.Size = New System.Drawing.Size(487, 17)
        Me.lblEmailBody.TabIndex = 4
        Me.lblEmailBody.Text = "Email text    (Note: use ""<filename>"" as a placeholder for the Baseline DB)"
        Me.lblEmailBody.Visible = False
        '
        'txtEmailBody
        '
        Me.txtEmailBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailBody.BibleReference = False
        Me.txtEmailBody.DataFieldName = Nothing
        Me.txtEmailBody.DateField = False
        Me.txtEmailBody.Key = False
        Me.txtEmailBody.Location = New System.Drawing.Point(15, 136)
        Me.txtEmailBody.Multiline = True
        Me.txtEmailBody.Name = "txtEmailBody"
        Me.txtEmailBody.NumberField = False
        Me.txtEmailBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmailBody.Size = New System.Drawing.Size(484, 86)
        Me.txtEmailBody.TabIndex = 3
        Me.txtEmailBody.UseKeyboardShortCuts = True
        Me.txtEmailBody.Visible = False
        '
        'chkSendEmail
        '
        Me.chkSendEmail.AutoSize = True
        Me.chkSendEmail.Location = New System.Drawing.Point(15, 18)
        Me.chkSendEmail.Name = "chkSendEmail"
        Me.chkSendEmail.Size = New System.Drawing.Size(209, 17)
        Me.chkSendEmail.TabIndex = 2
        Me.chkSendEmail.Text = "Send instructions to contacts via email"
        Me.chkSendEmail.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(12, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(487, 34)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "The email will include instructions on what they need to do next in order to use " & _
            "the synchronised database. It will be sent to all active contacts with an email " & _
            "address."
        '
        'pnlPage6
        '
        Me.pnlPage6.Controls.Add(Me.lstProgress)
        Me.pnlPage6.Controls.Add(Me.Label16)
        Me.pnlPage6.Location = New System.Drawing.Point(170, 297)
        Me.pnlPage6.Name = "pnlPage6"
        Me.pnlPage6.Size = New System.Drawing.Size(513, 132)
        Me.pnlPage6.TabIndex = 9
        Me.pnlPage6.Tag = "Confirmation and Finalisation"
        '
        'lstProgress
        '
        Me.lstProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstProgress.FormattingEnabled = True
        Me.lstProgress.IntegralHeight = False
        Me.lstProgress.Location = New System.Drawing.Point(15, 37)
        Me.lstProgress.Name = "lstProgress"
        Me.lstProgress.Size = New System.Drawing.Size(484, 82)
        Me.lstProgress.TabIndex = 2
        Me.lstProgress.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Location = New System.Drawing.Point(12, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(487, 144)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Summary of actions:"
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Location = New System.Drawing.Point(0, 62)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(691, 2)
        Me.Label15.TabIndex = 10
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label18.Location = New System.Drawing.Point(0, 433)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(691, 2)
        Me.Label18.TabIndex = 11
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdPrevious.Enabled = False
        Me.cmdPrevious.Location = New System.Drawing.Point(401, 12)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(61, 26)
        Me.cmdPrevious.TabIndex = 0
        Me.cmdPrevious.Text = "Previous"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(618, 12)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.DarkGray
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Gainsboro
        Me.CtlCustomPanel2.Controls.Add(Me.Label26)
        Me.CtlCustomPanel2.Controls.Add(Me.lblTitle)
        Me.CtlCustomPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(0, 0)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(691, 62)
        Me.CtlCustomPanel2.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.Image = CType(resources.GetObject("Label26.Image"), System.Drawing.Image)
        Me.Label26.Location = New System.Drawing.Point(615, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(68, 53)
        Me.Label26.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(15, 22)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(314, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Welcome to the Synchronisation Setup Wizard!"
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.SystemColors.ControlLight
        Me.CtlCustomPanel1.Controls.Add(Me.cmdCancel)
        Me.CtlCustomPanel1.Controls.Add(Me.cmdFinish)
        Me.CtlCustomPanel1.Controls.Add(Me.cmdNext)
        Me.CtlCustomPanel1.Controls.Add(Me.cmdPrevious)
        Me.CtlCustomPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(0, 435)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(691, 52)
        Me.CtlCustomPanel1.TabIndex = 1
        '
        'cmdFinish
        '
        Me.cmdFinish.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdFinish.Enabled = False
        Me.cmdFinish.Location = New System.Drawing.Point(551, 12)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(61, 26)
        Me.cmdFinish.TabIndex = 3
        Me.cmdFinish.Text = "Finish"
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdNext.Location = New System.Drawing.Point(468, 12)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(61, 26)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.Text = "Next"
        '
        'frmSyncSetup
        '
        Me.AcceptButton = Me.cmdNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(691, 487)
        Me.Controls.Add(Me.pnlPage4)
        Me.Controls.Add(Me.pnlPage2)
        Me.Controls.Add(Me.pnlPage6)
        Me.Controls.Add(Me.pnlPage5)
        Me.Controls.Add(Me.pnlPage1)
        Me.Controls.Add(Me.pnlSteps)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.pnlPage3)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSyncSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Synchronisation Setup Wizard"
        Me.pnlSteps.ResumeLayout(False)
        Me.pnlSteps.PerformLayout()
        Me.pnlPage1.ResumeLayout(False)
        Me.pnlPage1.PerformLayout()
        Me.pnlPage2.ResumeLayout(False)
        Me.pnlPage2.PerformLayout()
        Me.pnlPage3.ResumeLayout(False)
        Me.pnlPage3.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPage4.ResumeLayout(False)
        Me.pnlPage4.PerformLayout()
        Me.pnlPage5.ResumeLayout(False)
        Me.pnlPage5.PerformLayout()
        Me.pnlPage6.ResumeLayout(False)
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlSteps As System.Windows.Forms.Panel
    Friend WithEvents lblPage6Icon As System.Windows.Forms.Label
    Friend WithEvents imlGlyphs As System.Windows.Forms.ImageList
    Friend WithEvents lblPage6Text As System.Windows.Forms.Label
    Friend WithEvents lblPage5Icon As System.Windows.Forms.Label
    Friend WithEvents lblPage5Text As System.Windows.Forms.Label
    Friend WithEvents lblPage4Icon As System.Windows.Forms.Label
    Friend WithEvents lblPage4Text As System.Windows.Forms.Label
    Friend WithEvents lblPage3Icon As System.Windows.Forms.Label
    Friend WithEvents lblPage3Text As System.Windows.Forms.Label
    Friend WithEvents lblPage2Icon As System.Windows.Forms.Label
    Friend WithEvents lblPage1Icon As System.Windows.Forms.Label
    Friend WithEvents lblPage2Text As System.Windows.Forms.Label
    Friend WithEvents lblPage1Text As System.Windows.Forms.Label
    Friend WithEvents pnlPage1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlPage2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlPage3 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtReplicationFolder As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdFolder As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents pnlPage4 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtBaselineDB As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlPage5 As System.Windows.Forms.Panel
    Friend WithEvents chkSendEmail As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblEmailBody As System.Windows.Forms.Label
    Friend WithEvents txtEmailBody As LANBEZA.ctlTextBoxPlus
    Friend WithEvents pnlPage6 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lstProgress As System.Windows.Forms.ListBox
    Friend WithEvents chkAllowUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtEmailSubject As LANBEZA.ctlTextBoxPlus
    Friend WithEvents lblEmailSubject As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkOfflineSync As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
End Class

''' <summary>
''' Collects a file path plus optional start and end points, and optionally a volume, for a caller
''' that reads the read-only properties after the dialog returns OK. Setting FilterIndex before
''' showing the form picks PowerPoint mode (3), which hides and clears the point boxes, or media
''' mode (4), which shows them. The same index preselects the file type when cmdSelectFile opens its
''' picker. For editing, Populate fills the fields from a pipe-delimited record and locks the
''' filename, so only the points or volume can change.
''' </summary>
Public Class frmSelectMedia
    Inherits frmBaseForm

    ''' <summary>
    ''' The default of 3 matches the third filter pair in cmdSelectFile (PowerPoint Files), because
    ''' OpenFileDialog filter indexes start at 1.
    ''' </summary>
    Private mintFilterIndex As Integer = 3

    Public Property FilterIndex() As Integer
        Get
            Return mintFilterIndex
        End Get
        Set(value As Integer)
            mintFilterIndex = value
            ' Any value other than 3 or 4 is stored but leaves the title and fields as they were.
            Select Case mintFilterIndex
                Case 3
                    Me.Text = "Select PowerPoint File"
                    lblStartPoint.Visible = False
                    lblEndPoint.Visible = False
                    txtStartPoint.Visible = False
                    txtStartPoint.Text = ""
                    txtEndPoint.Visible = False
                    txtEndPoint.Text = ""
                Case 4
                    Me.Text = "Select Media File"
                    lblStartPoint.Visible = True
                    lblEndPoint.Visible = True
                    txtStartPoint.Visible = True
                    txtEndPoint.Visible = True
            End Select
        End Set
    End Property

    Public ReadOnly Property Filename() As String
        Get
            Return txtFilename.Text
        End Get
    End Property

    Public ReadOnly Property StartPoint() As Integer
        Get
            ' Blank or whitespace text gives 0, but non-numeric text makes CInt throw
            ' InvalidCastException. EndPoint follows the same rule.
            If txtStartPoint.Text.Trim() <> "" Then
                Return CInt(txtStartPoint.Text)
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property EndPoint() As Integer
        Get
            If txtEndPoint.Text.Trim <> "" Then
                Return CInt(txtEndPoint.Text)
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Volume() As Integer
        Get
            ' NumericUpDown.Value is a Decimal, and Convert.ToInt32 rounds it to the nearest whole
            ' number.
            Return Convert.ToInt32(udVolume.Value)
        End Get
    End Property

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Public Sub Populate(psMedia As String)
        ' This procedure should only be called with a string that contains '|' as delimiter
        Dim strArray() As String
        strArray = psMedia.Split("|"c)
        txtFilename.Text = strArray(0)
        txtStartPoint.Text = strArray(1)
        txtEndPoint.Text = strArray(2)
        txtFilename.Enabled = False
        cmdSelectFile.Enabled = False
        ' A substring test, so ".pptx" also matches. Clearing the boxes makes StartPoint and
        ' EndPoint return 0.
        If strArray(0).ToLowerInvariant().Contains(".ppt") Then
            lblStartPoint.Visible = False
            lblEndPoint.Visible = False
            txtStartPoint.Visible = False
            txtStartPoint.Text = ""
            txtEndPoint.Visible = False
            txtEndPoint.Text = ""
        End If
    End Sub

    Public Sub Populate(psMedia As String, pblnVolume As Boolean)
        Me.Height = 128
        ' The record is split again below, because the one-argument overload does not keep its
        ' array.
        Populate(psMedia)
        ' This overload needs a fourth field, so a three-field record throws here.
        udVolume.Value = modGeneral.ValInt(psMedia.Split("|"c)(3))
        lblVolume.Visible = True
        udVolume.Visible = True
    End Sub

    Private Sub cmdSelectFile_Click(sender As Object, e As EventArgs) Handles cmdSelectFile.Click
        Dim wmpDlg As New OpenFileDialog
        wmpDlg.Title = "Select Media File"
        wmpDlg.AutoUpgradeEnabled = True
        wmpDlg.CheckPathExists = True
        wmpDlg.CheckFileExists = True
        wmpDlg.ShowReadOnly = False
        wmpDlg.Filter = "All Files (*.*)|*.*|All media/PowerPoint files|*.ppt;*.pptx;*.asf;*.asx;*.wav;*.wax;*.wvx;*.wpl;*.wma;*.wm;*.dvr-ms;*.wmd;*.wmv;*.avi;*.mpg;*.mpeg;*.m1v;*.mp2;*.mp3;*.mp4;*.mpa;*.mpe;*.mpv2;*.m3u;*.mid;*.midi;*.rmi;*.aif;*.aifc;*.aiff;*.au;*.snd;*.cda;*.ivf;|PowerPoint Files (*.ppt;*.pptx)|*.ppt;*.pptx|Windows Media Files (*.asf;*.asx;*.wav;*.wax;*.wvx;*.wpl;*.wma;*.wm;*.dvr-ms;*.wmd;*.wmv;*.avi;*.mpg;*.mpeg;*.m1v;*.mp2;*.mp3;*.mp4;*.mpa;*.mpe;*.mpv2;*.m3u;*.mid;*.midi;*.rmi;*.aif;*.aifc;*.aiff;*.au;*.snd;*.cda;*.ivf;)|*.asf;*.asx;*.wav;*.wax;*.wvx;*.wpl;*.wma;*.wm;*.dvr-ms;*.wmd;*.wmv;*.avi;*.mpg;*.mpeg;*.m1v;*.mp2;*.mp3;*.mp4;*.mpa;*.mpe;*.mpv2;*.m3u;*.mid;*.midi;*.rmi;*.aif;*.aifc;*.aiff;*.au;*.snd;*.cda;*.ivf;"
        ' The picker opens on the filter for the current mode.
        wmpDlg.FilterIndex = mintFilterIndex

        If wmpDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFilename.Text = wmpDlg.FileName
            ' The file actually chosen decides whether points are shown, whatever FilterIndex was
            ' set to.
            If txtFilename.Text.ToLowerInvariant().Contains(".ppt") Then
                lblStartPoint.Visible = False
                lblEndPoint.Visible = False
                txtStartPoint.Visible = False
                txtStartPoint.Text = ""
                txtEndPoint.Visible = False
                txtEndPoint.Text = ""
            Else
                lblStartPoint.Visible = True
                lblEndPoint.Visible = True
                txtStartPoint.Visible = True
                txtEndPoint.Visible = True
            End If
            txtStartPoint.Focus()
        End If
        ' The dialog holds unmanaged resources, so it is disposed on both the OK and the cancel
        ' path.
        wmpDlg.Dispose()
        wmpDlg = Nothing
    End Sub
End Class

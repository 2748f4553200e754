' Stands in for Microsoft PowerPoint's automation object "PowerPoint.Application" (late-bound
' COM), a host program that cannot be had here. CreateObject("PowerPoint.Application") finds this
' class by its ProgId. It keeps only the members clsPowerpoint reaches by name through
' InvokeMember: Visible, WindowState, Version, Presentations.Open, Assistant.On/Visible,
' SlideShowWindows.Count, Quit; Presentation.SlideShowSettings (ShowWithAnimation, Run),
' Presentation.SlideShowWindow (Left, Top, Width, Height in points) and Presentation.Close.
' It does not draw slides: SlideShowSettings.Run opens a full-screen "PowerPoint Slide Show"
' window naming the file, which the presenter ends with Esc or a click, as PowerPoint's own show
' ends; SlideShowWindows.Count is 1 while it is open and 0 afterwards.

Imports System.Runtime.InteropServices

Namespace PowerPoint

    <ComVisible(True), ProgId("PowerPoint.Application")>
    Public Class Application
        Private mcPresentations As Presentations
        Private mcAssistant As New Assistant

        Public Sub New()
            mcPresentations = New Presentations(Me)
        End Sub

        Public Property Visible As Boolean

        ''' <summary>
        ''' 1 normal, 2 minimised, 3 maximised (ppWindowState).
        ''' </summary>
        Public Property WindowState As Integer = 1

        Public ReadOnly Property Version As String
            Get
                Return "16.0"
            End Get
        End Property

        Public ReadOnly Property Presentations As Presentations
            Get
                Return mcPresentations
            End Get
        End Property

        Public ReadOnly Property Assistant As Assistant
            Get
                Return mcAssistant
            End Get
        End Property

        Public ReadOnly Property SlideShowWindows As SlideShowWindows
            Get
                Return New SlideShowWindows(mcPresentations.OpenShows)
            End Get
        End Property

        ''' <summary>
        ''' Closes every open presentation and its slide show.
        ''' </summary>
        Public Sub Quit()
            For Each cPresentation As Presentation In mcPresentations.Items.ToArray
                cPresentation.Close()
            Next
        End Sub
    End Class

    Public Class Presentations
        Private mcApp As Application
        Friend Items As New List(Of Presentation)

        Friend Sub New(ByVal pcApp As Application)
            mcApp = pcApp
        End Sub

        ''' <summary>
        ''' Opens a presentation file. The flags are ReadOnly, Untitled and WithWindow (msoTriState).
        ''' </summary>
        Public Function Open(ByVal FileName As String, Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Untitled As Object = Nothing, Optional ByVal WithWindow As Object = Nothing) As Presentation
            If Not IO.File.Exists(FileName) Then Throw New IO.FileNotFoundException("PowerPoint could not open the file.", FileName)
            Dim cPresentation As New Presentation(Me, FileName)
            Items.Add(cPresentation)
            Return cPresentation
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Friend ReadOnly Property OpenShows As Integer
            Get
                Dim intCount As Integer = 0
                For Each cPresentation As Presentation In Items
                    If cPresentation.ShowOpen Then intCount += 1
                Next
                Return intCount
            End Get
        End Property
    End Class

    Public Class Presentation
        Private mcOwner As Presentations
        Private mcSettings As SlideShowSettings
        Private mcWindow As SlideShowWindow
        Public ReadOnly FullName As String

        Friend Sub New(ByVal pcOwner As Presentations, ByVal pstrFile As String)
            mcOwner = pcOwner
            FullName = pstrFile
            mcWindow = New SlideShowWindow(Me)
            mcSettings = New SlideShowSettings(mcWindow)
        End Sub

        Public ReadOnly Property SlideShowSettings As SlideShowSettings
            Get
                Return mcSettings
            End Get
        End Property

        ''' <summary>
        ''' The window of the running show, or Nothing when no show runs (as in PowerPoint).
        ''' </summary>
        Public ReadOnly Property SlideShowWindow As SlideShowWindow
            Get
                Return If(mcWindow.IsOpen, mcWindow, Nothing)
            End Get
        End Property

        Friend ReadOnly Property ShowOpen As Boolean
            Get
                Return mcWindow.IsOpen
            End Get
        End Property

        Public Sub Close()
            mcWindow.CloseShow()
            mcOwner.Items.Remove(Me)
        End Sub
    End Class

    Public Class SlideShowSettings
        Private mcWindow As SlideShowWindow

        Friend Sub New(ByVal pcWindow As SlideShowWindow)
            mcWindow = pcWindow
        End Sub

        ''' <summary>
        ''' msoTrue (-1) plays animations.
        ''' </summary>
        Public Property ShowWithAnimation As Integer = -1

        ''' <summary>
        ''' Starts the slide show.
        ''' </summary>
        Public Function Run() As SlideShowWindow
            mcWindow.OpenShow()
            Return mcWindow
        End Function
    End Class

    ''' <summary>
    ''' The slide show window. Left, Top, Width and Height are in points (pixels * 0.75).
    ''' </summary>
    Public Class SlideShowWindow
        Private mcPresentation As Presentation
        Private WithEvents mfrmShow As Form

        Friend Sub New(ByVal pcPresentation As Presentation)
            mcPresentation = pcPresentation
        End Sub

        Friend ReadOnly Property IsOpen As Boolean
            Get
                Return mfrmShow IsNot Nothing AndAlso Not mfrmShow.IsDisposed
            End Get
        End Property

        Friend Sub OpenShow()
            If IsOpen Then Exit Sub
            mfrmShow = New Form
            With mfrmShow
                .Text = "PowerPoint Slide Show"
                .FormBorderStyle = FormBorderStyle.None
                .StartPosition = FormStartPosition.Manual
                .BackColor = Color.Black
                .ForeColor = Color.White
                .KeyPreview = True
                .ShowInTaskbar = False
                .Bounds = Screen.PrimaryScreen.Bounds
            End With
            Dim lblFile As New Label
            lblFile.Dock = DockStyle.Fill
            lblFile.TextAlign = ContentAlignment.MiddleCenter
            lblFile.Font = New Font(FontFamily.GenericSansSerif, 24)
            lblFile.Text = IO.Path.GetFileName(mcPresentation.FullName) & Environment.NewLine & Environment.NewLine & "(slide show: Esc or click to end)"
            AddHandler lblFile.Click, Sub() CloseShow()
            mfrmShow.Controls.Add(lblFile)
            mfrmShow.Show()
        End Sub

        Friend Sub CloseShow()
            If IsOpen Then mfrmShow.Close()
            mfrmShow = Nothing
        End Sub

        Private Sub mfrmShow_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mfrmShow.KeyDown
            If e.KeyCode = Keys.Escape Then CloseShow()
        End Sub

        Private Sub mfrmShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mfrmShow.Click
            CloseShow()
        End Sub

        Public Property Left As Double
            Get
                Return If(IsOpen, mfrmShow.Left * 0.75, 0)
            End Get
            Set(ByVal value As Double)
                If IsOpen Then mfrmShow.Left = CInt(value / 0.75)
            End Set
        End Property

        Public Property Top As Double
            Get
                Return If(IsOpen, mfrmShow.Top * 0.75, 0)
            End Get
            Set(ByVal value As Double)
                If IsOpen Then mfrmShow.Top = CInt(value / 0.75)
            End Set
        End Property

        Public Property Width As Double
            Get
                Return If(IsOpen, mfrmShow.Width * 0.75, 0)
            End Get
            Set(ByVal value As Double)
                If IsOpen Then mfrmShow.Width = CInt(value / 0.75)
            End Set
        End Property

        Public Property Height As Double
            Get
                Return If(IsOpen, mfrmShow.Height * 0.75, 0)
            End Get
            Set(ByVal value As Double)
                If IsOpen Then mfrmShow.Height = CInt(value / 0.75)
            End Set
        End Property
    End Class

    Public Class SlideShowWindows
        Private mintCount As Integer

        Friend Sub New(ByVal pintCount As Integer)
            mintCount = pintCount
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mintCount
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The Office Assistant of PowerPoint versions before 14.
    ''' </summary>
    Public Class Assistant
        Public Property [On] As Boolean
        Public Property Visible As Boolean
    End Class

End Namespace

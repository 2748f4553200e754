Imports System.ComponentModel
Imports System.Runtime.InteropServices

''' <summary>
''' A WebBrowser that raises NewWindowExtended, with the address of the page, before a link opens
''' a new window, so that the caller can load it where it wants and cancel the new window.
''' </summary>
Public Class ExtendedWebBrowser
    Inherits WebBrowser

    Private mobjCookie As AxHost.ConnectionPointCookie
    Private mobjEvents As BrowserEvents

    Public Event NewWindowExtended(ByVal sender As Object, ByVal e As WebBrowserNewWindowExtendedEventArgs)

    Protected Overrides Sub CreateSink()
        MyBase.CreateSink()
        ' Listens to the browser's own events beside those that WebBrowser passes on.
        Try
            mobjEvents = New BrowserEvents(Me)
            mobjCookie = New AxHost.ConnectionPointCookie(Me.ActiveXInstance, mobjEvents, GetType(DWebBrowserEvents2))
        Catch ex As Exception
            mobjCookie = Nothing
        End Try
    End Sub

    Protected Overrides Sub DetachSink()
        If mobjCookie IsNot Nothing Then
            mobjCookie.Disconnect()
            mobjCookie = Nothing
        End If
        MyBase.DetachSink()
    End Sub

    Protected Overridable Sub OnNewWindowExtended(ByVal e As WebBrowserNewWindowExtendedEventArgs)
        RaiseEvent NewWindowExtended(Me, e)
    End Sub

    ''' <summary>
    ''' Receives the browser's NewWindow3 event and hands it on as NewWindowExtended.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)>
    Private Class BrowserEvents
        Inherits StandardOleMarshalObject
        Implements DWebBrowserEvents2

        Private mobjBrowser As ExtendedWebBrowser

        Public Sub New(ByVal pobjBrowser As ExtendedWebBrowser)
            mobjBrowser = pobjBrowser
        End Sub

        Public Sub NewWindow3(ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As UInteger, ByVal bstrUrlContext As String, ByVal bstrUrl As String) Implements DWebBrowserEvents2.NewWindow3
            Dim objArgs As New WebBrowserNewWindowExtendedEventArgs(New Uri(bstrUrl), CType(dwFlags, NWMF))
            mobjBrowser.OnNewWindowExtended(objArgs)
            Cancel = objArgs.Cancel
        End Sub
    End Class

    <ComImport(), Guid("34A715A0-6587-11D0-924A-0020AFC7AC4D"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden)>
    Private Interface DWebBrowserEvents2
        <DispId(273)>
        Sub NewWindow3(<InAttribute(), Out(), MarshalAs(UnmanagedType.IDispatch)> ByRef ppDisp As Object, <InAttribute(), Out()> ByRef Cancel As Boolean, <InAttribute()> ByVal dwFlags As UInteger, <InAttribute(), MarshalAs(UnmanagedType.BStr)> ByVal bstrUrlContext As String, <InAttribute(), MarshalAs(UnmanagedType.BStr)> ByVal bstrUrl As String)
    End Interface
End Class

''' <summary>
''' The address that a page wants to open in a new window; set Cancel to stop the new window.
''' </summary>
Public Class WebBrowserNewWindowExtendedEventArgs
    Inherits CancelEventArgs

    Private mobjUrl As Uri
    Private mintFlags As NWMF

    Public Sub New(ByVal pobjUrl As Uri, ByVal pintFlags As NWMF)
        mobjUrl = pobjUrl
        mintFlags = pintFlags
    End Sub

    Public ReadOnly Property Url() As Uri
        Get
            Return mobjUrl
        End Get
    End Property

    Public ReadOnly Property Flags() As NWMF
        Get
            Return mintFlags
        End Get
    End Property
End Class

''' <summary>
''' Powers of two, so values combine as bit flags.
''' </summary>
Public Enum NWMF As Integer

    NWMF_UNLOADING = 1
    NWMF_USERINITED = 2
    NWMF_FIRST_USERINITED = 4
    NWMF_OVERRIDEKEY = 8
    NWMF_SHOWHELP = 16
    NWMF_HTMLDIALOG = 32
    NWMF_FROMPROXY = 64
End Enum

Imports System.Runtime.InteropServices

''' <summary>
''' Switches Internet Explorer browser features for this process through urlmon.dll. The CCLI
''' windows use it to silence the click IE makes on every navigation of their hidden browsers.
''' Where urlmon.dll is not there (Mono on Linux) the call does nothing, so the window that
''' calls it carries on.
''' </summary>
Public Class URLSecurityZoneAPI

    ''' <summary>
    ''' The INTERNETFEATURELIST values of urlmon.h.
    ''' </summary>
    Public Enum InternetFeaturelist
        OBJECT_CACHING = 0
        ZONE_ELEVATION = 1
        MIME_HANDLING = 2
        MIME_SNIFFING = 3
        WINDOW_RESTRICTIONS = 4
        WEBOC_POPUPMANAGEMENT = 5
        BEHAVIORS = 6
        DISABLE_MK_PROTOCOL = 7
        LOCALMACHINE_LOCKDOWN = 8
        SECURITYBAND = 9
        RESTRICT_ACTIVEXINSTALL = 10
        VALIDATE_NAVIGATE_URL = 11
        RESTRICT_FILEDOWNLOAD = 12
        ADDON_MANAGEMENT = 13
        PROTOCOL_LOCKDOWN = 14
        HTTP_USERNAME_PASSWORD_DISABLE = 15
        SAFE_BINDTOOBJECT = 16
        UNC_SAVEDFILECHECK = 17
        GET_URL_DOM_FILEPATH_UNENCODED = 18
        TABBED_BROWSING = 19
        SSLUX = 20
        DISABLE_NAVIGATION_SOUNDS = 21
        DISABLE_LEGACY_COMPRESSION = 22
        FORCE_ADDR_AND_STATUS = 23
        XMLHTTP = 24
        DISABLE_TELNET_PROTOCOL = 25
        FEEDS = 26
        BLOCK_INPUT_PROMPTS = 27
    End Enum

    ''' <summary>
    ''' The SET_FEATURE_ON_* flags of urlmon.h: where the setting applies.
    ''' </summary>
    <Flags()> _
    Public Enum SetFeatureOn
        THREAD = &H1
        PROCESS = &H2
        REGISTRY = &H4
        THREAD_LOCALMACHINE = &H8
        THREAD_INTRANET = &H10
        THREAD_TRUSTED = &H20
        THREAD_INTERNET = &H40
        THREAD_RESTRICTED = &H80
    End Enum

    <DllImport("urlmon.dll", EntryPoint:="CoInternetSetFeatureEnabled")> _
    Private Shared Function CoInternetSetFeatureEnabled(ByVal FeatureEntry As Integer, <MarshalAs(UnmanagedType.U4)> ByVal dwFlags As Integer, ByVal fEnable As Boolean) As Integer
    End Function

    ''' <summary>
    ''' Turns a browser feature on or off. Returns False when it could not be set, for example
    ''' where there is no urlmon.dll.
    ''' </summary>
    Public Shared Function InternetSetFeatureEnabled(ByVal pFeature As InternetFeaturelist, ByVal pFlags As SetFeatureOn, ByVal pblnEnable As Boolean) As Boolean
        Try
            ' S_OK is 0; S_FALSE (1) means the value was already set.
            Return CoInternetSetFeatureEnabled(CInt(pFeature), CInt(pFlags), pblnEnable) >= 0
        Catch ex As DllNotFoundException
            Return False
        Catch ex As EntryPointNotFoundException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

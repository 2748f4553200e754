Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Keeps the screen saver and sleep away while the overheads are shown: PowerSaveOff when the
''' display starts, PowerSaveOn when it ends. On Windows it tells the system the display is in use
''' (SetThreadExecutionState); elsewhere it resets the X screen saver every 30 seconds through
''' xdg-screensaver while the display runs.
''' </summary>
Public Class PowerManager

    Private Const ES_CONTINUOUS As UInteger = &H80000000UI
    Private Const ES_SYSTEM_REQUIRED As UInteger = &H1UI
    Private Const ES_DISPLAY_REQUIRED As UInteger = &H2UI

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function SetThreadExecutionState(ByVal esFlags As UInteger) As UInteger
    End Function

    Private Shared WithEvents mtmrReset As Timer
    Private Shared mblnNoResetTool As Boolean

    ''' <summary>
    ''' Stops the screen saver and sleep until PowerSaveOn.
    ''' </summary>
    Public Shared Sub PowerSaveOff()
        If IsWindows() Then
            Try
                SetThreadExecutionState(ES_CONTINUOUS Or ES_SYSTEM_REQUIRED Or ES_DISPLAY_REQUIRED)
            Catch ex As Exception
            End Try
        Else
            If mtmrReset Is Nothing Then
                mtmrReset = New Timer
                mtmrReset.Interval = 30000
            End If
            ResetScreenSaver()
            mtmrReset.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the screen saver and sleep work again.
    ''' </summary>
    Public Shared Sub PowerSaveOn()
        If IsWindows() Then
            Try
                SetThreadExecutionState(ES_CONTINUOUS)
            Catch ex As Exception
            End Try
        ElseIf mtmrReset IsNot Nothing Then
            mtmrReset.Enabled = False
        End If
    End Sub

    Private Shared Function IsWindows() As Boolean
        Return Environment.OSVersion.Platform = PlatformID.Win32NT
    End Function

    Private Shared Sub mtmrReset_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrReset.Tick
        ResetScreenSaver()
    End Sub

    Private Shared Sub ResetScreenSaver()
        If mblnNoResetTool Then Exit Sub
        Try
            Dim psiReset As New ProcessStartInfo("xdg-screensaver", "reset")
            psiReset.UseShellExecute = False
            psiReset.CreateNoWindow = True
            Using prcReset As Process = Process.Start(psiReset)
            End Using
        Catch ex As Exception
            ' No xdg-screensaver on this machine: nothing to keep awake, so it is not tried again.
            mblnNoResetTool = True
        End Try
    End Sub

End Class

' Enables or disables desktop composition through dwmapi's DwmEnableComposition, but only on the
' versions that getWindowsVersion codes as 3 or 4. getWindowsVersion maps Environment.OSVersion to
' a coarse integer, and ControlAero checks that integer first, so the native call is made only for
' those two codes.
#Region "Imports"

Imports System
Imports System.Runtime.InteropServices
Imports System.ComponentModel
#End Region

Public Class C_dwm

#Region "Constants"

    ''' <summary>
    ''' Action codes for DwmEnableComposition: 0 turns composition off, 1 turns it on.
    ''' </summary>
    Private ReadOnly DWM_EC_DISABLECOMPOSITION As IntPtr = &H0
    Private ReadOnly DWM_EC_ENABLECOMPOSITION As IntPtr = &H1
#End Region

#Region "Win32 Calls"

    <DllImport("dwmapi.dll", EntryPoint:="DwmEnableComposition")> _
    Private Shared Function Win32DwmEnableComposition(ByVal uCompositionAction As IntPtr) As IntPtr
    End Function

#End Region

    ''' <summary>
    ''' Returns True once the native call has run without throwing; the value the call returns is
    ''' not examined. A code other than 3 or 4 gives False, as does any exception from the call. For
    ''' example, 6.2 is coded as 5 and so gives False.
    ''' </summary>
    Public Function ControlAero(ByVal flag As Boolean) As Boolean
        Dim rtn As Integer
        rtn = getWindowsVersion()

        'Windows Vistaか7でなければfalse
        If rtn <> 3 AndAlso rtn <> 4 Then Return False
        Try
            If flag = True Then
                Win32DwmEnableComposition(DWM_EC_ENABLECOMPOSITION)
            Else
                Win32DwmEnableComposition(DWM_EC_DISABLECOMPOSITION)
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Codes: 1 for the 9x line, NT 4 and anything unmatched (e.g. major 10), 2 for NT 5.x, 3 for
    ''' 6.0, 4 for 6.1, 5 for 6.2.
    ''' </summary>
    Public Function getWindowsVersion() As Integer

        Dim os As OperatingSystem

        'OSバージョンの取得
        os = Environment.OSVersion

        Dim msg As String = "不明"
        Dim rtn As Integer = 1

        Select Case os.Platform
            Case PlatformID.Win32Windows
                If os.Version.Major = 4 Then
                    Select Case os.Version.Minor
                        Case 0
                            msg = "Windows 95"
                            rtn = 1
                        Case 10
                            msg = "Windows 98"
                            rtn = 1
                        Case 90
                            msg = "Windows Me"
                            rtn = 1
                    End Select
                End If
            Case PlatformID.Win32NT
                If os.Version.Major = 4 Then
                    msg = "Windows NT 4.0"
                    rtn = 1
                ElseIf os.Version.Major = 5 Then
                    rtn = 2
                    Select Case os.Version.Minor
                        Case 0
                            msg = "Windows 2000"
                            rtn = 2
                        Case 1
                            msg = "Windows XP"
                            rtn = 2
                        Case 2
                            msg = "Windows Server 2003"
                            rtn = 2
                    End Select
                ElseIf os.Version.Major = 6 Then
                    ' Set before the minor check so unlisted 6.x minors such as 6.3 stay coded 3,
                    ' which ControlAero accepts.
                    rtn = 3
                    Select Case os.Version.Minor
                        Case 0
                            msg = "Windows Vista"
                            rtn = 3
                        Case 1
                            msg = "Windows 7"
                            rtn = 4
                        Case 2
                            msg = "Windows 8"
                            rtn = 5

                    End Select
                End If
        End Select
        Return rtn
    End Function

End Class

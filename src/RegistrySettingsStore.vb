' Loads and saves startup settings in the current user's Software\SigfoxGw registry key: the
' auto-start flag, the settings file path and the initial id. LoadSettings never throws and falls
' back to defaults for a missing key or value. SaveSettings only writes to a key that already
' exists, and LoadSettings reads back the same three value names.
Option Explicit On
Option Strict On

Imports Microsoft.Win32

Public NotInheritable Class RegistrySettingsStore
    Inherits StartupSettingsStore

    Public Overrides Function LoadSettings() As StartupSettings
        Dim reg As RegistryKey = Nothing
        Dim isEnableAuto As Boolean = False
        Dim savedPath As String = String.Empty
        Dim initId As Integer = 0

        Try
            reg = Registry.CurrentUser.OpenSubKey("Software\SigfoxGw")
            If IsNothing(reg) Then
                ' GoTo leaves the Try block, so the Finally block still runs with reg still
                ' Nothing, and the defaults (False, empty path, 0) are returned.
                GoTo E_EXIT
            End If

            Dim objIsEnable As Object = reg.GetValue("isEnableAuto")
            Dim objPath As Object = reg.GetValue("currentParameterPath")
            Dim objInitId As Object = reg.GetValue("initialId")

            '自動ロードするか否か
            If Not IsNothing(objIsEnable) Then
                Dim enableValue As Integer = 0
                ' The stored value is parsed as text, and any positive number enables auto-start.
                ' For example "1" or "2" gives True, while "0" or unparsable text leaves
                ' enableValue at 0 and the flag False.
                Integer.TryParse(CStr(objIsEnable), enableValue)
                If 0 < enableValue Then
                    isEnableAuto = True
                End If
            End If

            '現在のパラメータファイルの格納パス。
            If Not IsNothing(objPath) Then
                savedPath = objPath.ToString()
            End If

            If Not IsNothing(objInitId) Then
                ' If parsing fails, TryParse writes 0, so a corrupt id loads as 0.
                Integer.TryParse(CStr(objInitId), initId)
            End If


        Catch

        Finally
            If Not IsNothing(reg) Then
                reg.Close()
            End If
        End Try

E_EXIT:
        ' Whatever was parsed before an exception is kept, because the empty Catch block swallows
        ' it and control falls through to here.
        Return New StartupSettings(isEnableAuto, savedPath, initId)
    End Function

    Public Overrides Function SaveSettings(ByVal data As StartupSettings) As Boolean
        Dim reg As RegistryKey = Nothing

        Try
            ' The key is opened for writing but OpenSubKey does not create it, so saving fails
            ' with False until the key exists.
            reg = Registry.CurrentUser.OpenSubKey("Software\SigfoxGw", True)
            If IsNothing(reg) Then
                Return False
            End If

            ' CInt(False) is 0, and True is written as 1, which LoadSettings's positive check
            ' turns back into True.
            Dim enable As Integer = CInt(False)
            If data.GetAutoStart() = True Then
                enable = 1
            End If

            '自動ロードするか否か
            reg.SetValue("isEnableAuto", enable)
            '現在のパラメータファイルの格納パス。
            reg.SetValue("currentParameterPath", data.GetSettingsPath())
            ' The integer is stored as a registry number, and LoadSettings turns it back to text
            ' with CStr before parsing.
            reg.SetValue("initialId", data.GetInitialId())

        Catch
            Return False
        Finally
            If Not IsNothing(reg) Then
                reg.Close()
            End If
        End Try

        Return True
    End Function
End Class

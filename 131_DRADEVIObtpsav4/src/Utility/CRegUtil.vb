' Reads SDK tuning values from the registry under HKEY_LOCAL_MACHINE, one named value per getter,
' each returned as a string for the caller to parse.
Imports Microsoft.Win32
Imports System.IO

Namespace Utility
''' <summary>SDKのレジストリユーティリティーです。</summary>
Public Class CRegUtil
    ''' <summary>
    ''' Every getter opens this key read-only and closes it within the call, so nothing is cached
    ''' and a changed value is seen on the next call.
    ''' </summary>
    Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
    Private Const DEBUG_KEY_NAME As String = "DebugLog"
    Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
    Private Const DELAY_KEY_NAME As String = "ApiDelay"
    Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

    ''' <summary>debug レジストリー値を取得します。</summary>
    ''' <returns>デバッグレジストリーの値、または空文字</returns>
    Public Shared Function getDebugRegistry() As String
        Dim res As String
        ' A missing key returns an empty string at once.
        Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If regKey Is Nothing Then
            Return ""
        End If
        ' Convert.ToString turns a missing value into an empty string, so a missing key and a
        ' missing value look the same to callers; a numeric value 3 comes back as "3".
        res = Convert.ToString(regKey.GetValue(DEBUG_KEY_NAME))
        regKey.Close()
        Return res
    End Function

    ''' <summary>レジストリーからAPI Retry回数を取得します。</summary>
    ''' <returns>API Retry回数</returns>
    Public Shared Function getApiRetryRegistry() As String
        Dim res As String
        Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If regKey Is Nothing Then
            Return ""
        End If
        res = Convert.ToString(regKey.GetValue(RETRY_KEY_NAME))
        regKey.Close()
        Return res
    End Function

    ''' <summary>レジストリーからAPI Delayを取得します。</summary>
    ''' <returns>API Delay</returns>
    Public Shared Function getApiDelayRegistry() As String
        Dim res As String
        Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If regKey Is Nothing Then
            Return ""
        End If
        res = Convert.ToString(regKey.GetValue(DELAY_KEY_NAME))
        regKey.Close()
        Return res
    End Function

    ''' <summary>レジストリーからFile Write Thresholdを取得します。</summary>
    ''' <returns>File Write Threshold</returns>
    Public Shared Function getFileWriteThresholdRegistry() As String
        Dim res As String
        Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If regKey Is Nothing Then
            Return ""
        End If
        res = Convert.ToString(regKey.GetValue(FILE_WRITE_KEY_NAME))
        regKey.Close()
        Return res
    End Function

End Class
End Namespace

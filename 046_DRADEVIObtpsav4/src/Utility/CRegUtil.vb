' Reads single settings from the HKEY_LOCAL_MACHINE key PATH_REG_KEY and returns them as strings,
' with one shared function for each value name. Each call opens the key read-only, reads one
' value, closes the key and returns the text, leaving parsing to the caller.
Imports Microsoft.Win32
Imports System.Data

Namespace Utility
Public Class CRegUtil

    Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
    Private Const DEBUG_KEY_NAME As String = "DebugLog"
    Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
    Private Const DELAY_KEY_NAME As String = "ApiDelay"
    Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

    ''' <summary>
    ''' Debug( Registry )
    ''' </summary>
    ''' <returns>value of registry</returns>
    Public Shared Function getDebugRegistry() As String

        ' The key is opened on every call and nothing is cached, so registry edits show up on the
        ' next read.
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If key Is Nothing Then
            ' A missing key gives an empty string, the same result as a missing value.
            Return ""
        End If
        Dim rtn As String
        ' Convert.ToString turns a missing value (Nothing) into an empty string, and other stored
        ' types, such as a DWORD, into their text.
        rtn = Convert.ToString(key.GetValue(DEBUG_KEY_NAME))
        key.Close()
        Return rtn

    End Function
    ''' <summary>
    ''' ApiRetryCnt( Registry )
    ''' </summary>
    ''' <returns>value of registry</returns>
    Public Shared Function getApiRetryRegistry() As String
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If key Is Nothing Then
            Return ""
        End If
        Dim rtn As String
        ' The same pattern as getDebugRegistry, reading ApiRetryCnt.
        rtn = Convert.ToString(key.GetValue(RETRY_KEY_NAME))
        key.Close()
        Return rtn
    End Function
    ''' <summary>
    ''' ApiDelay( Registry )
    ''' </summary>
    ''' <returns>value of registry</returns>
    Public Shared Function getApiDelayRegistry() As String
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If key Is Nothing Then
            Return ""
        End If
        Dim rtn As String
        ' The same pattern, reading ApiDelay.
        rtn = Convert.ToString(key.GetValue(DELAY_KEY_NAME))
        key.Close()
        Return rtn
    End Function
    ''' <summary>
    ''' FileWriteThreshold( Registry )
    ''' </summary>
    ''' <returns>value of registry</returns>
    Public Shared Function getFileWriteThresholdRegistry() As String
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If key Is Nothing Then
            Return ""
        End If
        Dim rtn As String
        ' The same pattern, reading FWThreshold.
        rtn = Convert.ToString(key.GetValue(FILE_WRITE_KEY_NAME))
        key.Close()
        Return rtn
    End Function
End Class
End Namespace

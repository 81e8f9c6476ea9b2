' Reads four optional tuning values from one fixed key under HKEY_LOCAL_MACHINE, with one function
' per value name. Each function opens the key read-only, reads its value as text and closes the
' key, so every call is a fresh read. A missing key and a missing value both give an empty string,
' and callers parse and validate the text themselves.
Imports Microsoft.Win32
Imports System

Namespace Utility
    Public Class CRegUtil
        Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
        Private Const DEBUG_KEY_NAME As String = "DebugLog"
        Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Private Const DELAY_KEY_NAME As String = "ApiDelay"
        Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

        Public Shared Function getDebugRegistry() As String
            Dim registryKey As Microsoft.Win32.RegistryKey
            ' With writable set to False only read access is needed, and OpenSubKey returns
            ' Nothing when the key is absent.
            registryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If registryKey Is Nothing Then
                Return ""
            End If
            ' Convert.ToString turns a missing value (Nothing) into an empty string and a DWORD
            ' value into its decimal text, so 3 becomes "3".
            Dim value As String = Convert.ToString(registryKey.GetValue(DEBUG_KEY_NAME))
            registryKey.Close()
            Return value
        End Function

        Public Shared Function getApiRetryRegistry() As String
            Dim registryKey As Microsoft.Win32.RegistryKey
            registryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If registryKey Is Nothing Then
                Return ""
            End If
            Dim value As String = Convert.ToString(registryKey.GetValue(RETRY_KEY_NAME))
            registryKey.Close()
            Return value
        End Function

        Public Shared Function getApiDelayRegistry() As String
            Dim registryKey As Microsoft.Win32.RegistryKey
            registryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If registryKey Is Nothing Then
                Return ""
            End If
            Dim value As String = Convert.ToString(registryKey.GetValue(DELAY_KEY_NAME))
            registryKey.Close()
            Return value
        End Function

        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim registryKey As Microsoft.Win32.RegistryKey
            registryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If registryKey Is Nothing Then
                Return ""
            End If
            Dim value As String = Convert.ToString(registryKey.GetValue(FILE_WRITE_KEY_NAME))
            registryKey.Close()
            Return value
        End Function
    End Class
End Namespace

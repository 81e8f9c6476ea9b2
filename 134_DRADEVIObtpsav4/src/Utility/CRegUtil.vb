' Reads debug tuning values from one fixed key under HKEY_LOCAL_MACHINE. Each getter opens the key
' read-only, reads a single named value, closes the key, and returns the value as text. A missing
' key or a missing value both yield "", so callers must handle empty text and parse any numbers
' themselves.
Imports System.Security.AccessControl
Imports Microsoft.Win32

Namespace Utility
    Public Class CRegUtil

        ''' <summary>
        ''' This path is relative to HKEY_LOCAL_MACHINE.
        ''' </summary>
        Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"

        ''' <summary>Debug>Debug Log output</summary>
        Private Const DEBUG_KEY_NAME As String = "DebugLog"

        ''' <summary>Debug>Debug setting value.API retry count.</summary>
        Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"

        ''' <summary>Debug>Debug setting value.API retry interval.</summary>
        Private Const DELAY_KEY_NAME As String = "ApiDelay"

        ''' <summary>Debug>Debug setting value.File write retry count.</summary>
        Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"


        Public Shared Function getDebugRegistry() As String
            ' False opens the key read-only, so no write access to the machine hive is needed.
            Dim openKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If openKey Is Nothing Then
                Return ""
            End If

            ' The value has to be read before Close, because a closed RegistryKey can no longer be
            ' queried.
            Dim obj As Object = openKey.GetValue(DEBUG_KEY_NAME)
            openKey.Close()
            ' A missing value comes back as Nothing, which Convert.ToString turns into "".
            Return Convert.ToString(obj)

        End Function

        Public Shared Function getApiRetryRegistry() As String
            Dim openKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If openKey Is Nothing Then
                Return ""
            End If

            Dim obj As Object = openKey.GetValue(RETRY_KEY_NAME)
            openKey.Close()
            ' A numeric registry value comes back as its decimal text.
            Return Convert.ToString(obj)

        End Function

        Public Shared Function getApiDelayRegistry() As String
            Dim openKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If openKey Is Nothing Then
                Return ""
            End If

            Dim obj As Object = openKey.GetValue(DELAY_KEY_NAME)
            openKey.Close()
            Return Convert.ToString(obj)
        End Function

        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim openKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If openKey Is Nothing Then
                Return ""
            End If

            Dim obj As Object = openKey.GetValue(FILE_WRITE_KEY_NAME)
            openKey.Close()
            Return Convert.ToString(obj)
        End Function

    End Class
End Namespace

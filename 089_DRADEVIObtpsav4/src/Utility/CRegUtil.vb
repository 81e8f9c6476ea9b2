' Supplies string values for debug logging, API retry count, API delay and a file-write threshold.
' Each is read from its own value name under one HKEY_LOCAL_MACHINE key, which is opened read-only
' on every call and closed after the read.
Imports Microsoft.Win32


Namespace Utility
    ''' <summary>
    ''' open the registry and get the parameters
    ''' </summary>
    Public Class CRegUtil
        Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
        Private Const DEBUG_KEY_NAME As String = "DebugLog"
        Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Private Const DELAY_KEY_NAME As String = "ApiDelay"
        Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

        ''' <summary>
        ''' A missing key returns "". A missing value also returns "" through Convert.ToString of
        ''' Nothing, so an empty result can mean either case.
        ''' </summary>
        Public Shared Function getDebugRegistry() As String
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If regKey Is Nothing Then
                Return ""
            End If
            Dim ret As String = Convert.ToString(regKey.GetValue(DEBUG_KEY_NAME))
            regKey.Close()

            Return ret
        End Function

        ''' <summary>
        ''' Numeric registry data is returned as text, so a DWORD of 3 comes back as "3". Parsing is
        ''' left to the caller.
        ''' </summary>
        Public Shared Function getApiRetryRegistry() As String
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If regKey Is Nothing Then
                Return ""
            End If
            Dim ret As String = Convert.ToString(regKey.GetValue(RETRY_KEY_NAME))
            regKey.Close()

            Return ret
        End Function

        Public Shared Function getApiDelayRegistry() As String
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If regKey Is Nothing Then
                Return ""
            End If
            Dim ret As String = Convert.ToString(regKey.GetValue(DELAY_KEY_NAME))
            regKey.Close()

            Return ret
        End Function

        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If regKey Is Nothing Then
                Return ""
            End If
            Dim ret As String = Convert.ToString(regKey.GetValue(FILE_WRITE_KEY_NAME))
            regKey.Close()

            Return ret
        End Function
    End Class
End Namespace

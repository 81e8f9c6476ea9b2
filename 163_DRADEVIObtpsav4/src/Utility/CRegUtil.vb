' Reads four string settings (debug log, API retry count, API delay and file-write threshold) from
' one fixed subkey under HKEY_LOCAL_MACHINE. Each function opens the subkey read-only, reads one
' named value, closes the subkey and returns the value as a string. Nothing is cached, so each
' call goes to the registry again. Callers receive the raw text and must parse it themselves.
Imports Microsoft.Win32

Namespace Utility
    Public Class CRegUtil
        Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"

        Private Const DEBUG_KEY_NAME As String = "DebugLog"
        Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Private Const DELAY_KEY_NAME As String = "ApiDelay"
        Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

        ''' <summary>
        ''' デバッグ用レジストリの値を取得する
        ''' </summary>
        Public Shared Function getDebugRegistry() As String
            Dim rgkKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            ' A missing subkey gives "", the same result as a missing value.
            If rgkKey Is Nothing Then
                Return ""
            End If

            ' 値の取得
            Dim value As String = Convert.ToString(rgkKey.GetValue(DEBUG_KEY_NAME))
            rgkKey.Close()
            Return value

        End Function

        ''' <summary>
        ''' API Retry用レジストリの取得
        ''' </summary>
        Public Shared Function getApiRetryRegistry() As String
            Dim rgkKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If rgkKey Is Nothing Then
                Return ""
            End If

            ' 値の取得
            Dim value As String = Convert.ToString(rgkKey.GetValue(RETRY_KEY_NAME))
            rgkKey.Close()
            Return value
        End Function

        ''' <summary>
        ''' API Delay用レジストリの取得
        ''' </summary>
        Public Shared Function getApiDelayRegistry() As String
            Dim rgkKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If rgkKey Is Nothing Then
                Return ""
            End If

            ' 値の取得
            Dim value As String = Convert.ToString(rgkKey.GetValue(DELAY_KEY_NAME))
            rgkKey.Close()
            Return value

        End Function

        ''' <summary>
        ''' File書き込み閾値レジストリの取得
        ''' </summary>
        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim rgkKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If rgkKey Is Nothing Then
                Return ""
            End If

            ' 値の取得
            Dim value As String = Convert.ToString(rgkKey.GetValue(FILE_WRITE_KEY_NAME))
            rgkKey.Close()
            Return value
        End Function

    End Class
End Namespace

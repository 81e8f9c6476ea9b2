' Reads four settings from one fixed subkey of HKEY_LOCAL_MACHINE and returns them as strings.
' Each getter opens the key read-only, reads its own value and closes the key before returning. A
' missing key returns an empty string, and so does a missing value, because Convert.ToString turns
' Nothing into an empty string. Callers therefore cannot tell an absent key from an absent value,
' and must parse the text themselves. Each call opens the key again, so a registry change shows up
' on the next call.
Imports System.Windows.Forms
Imports Microsoft.Win32

Namespace Utility
 
	Public Class CRegUtil

        ''' <summary>
        ''' The path is relative to HKEY_LOCAL_MACHINE and is shared by all four getters.
        ''' </summary>
        Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
        Private Const DEBUG_KEY_NAME As String = "DebugLog"
        Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Private Const DELAY_KEY_NAME As String = "ApiDelay"
        Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"
        ''' <summary>
        ''' レジストリからデバッグ値を取得
        ''' </summary>
        ''' <returns>レジストリから取得した設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function getDebugRegistry() As String
            ' Passing False opens the key read-only, so the process needs only read access.
            Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regkey Is Nothing Then
                Return ""
            Else
                ' A DWORD value comes back as its decimal text, for example 1 becomes "1".
                Dim ReturnVaue As String = Convert.ToString(regkey.GetValue(DEBUG_KEY_NAME))
                regkey.Close()
                Return ReturnVaue
            End If

        End Function
        ''' <summary>
        ''' レジストリからAPIのリトライ回数を取得
        ''' </summary>
        ''' <returns>
        ''' レジストリから取得した設定値
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function getApiRetryRegistry() As String
            Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regkey Is Nothing Then
                Return ""
            Else
                ' The retry count is returned as raw text; "" means the key or value is absent.
                Dim ReturnVaue As String = Convert.ToString(regkey.GetValue(RETRY_KEY_NAME))
                regkey.Close()
                Return ReturnVaue
            End If

        End Function

        ''' <summary>
        ''' レジストリからAPIの待機時間を取得
        ''' </summary>
        ''' <returns>
        ''' レジストリから取得した設定値
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function getApiDelayRegistry() As String
            Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regkey Is Nothing Then
                Return ""
            Else
                ' No unit conversion happens here; the stored delay is returned as text.
                Dim ReturnVaue As String = Convert.ToString(regkey.GetValue(DELAY_KEY_NAME))
                regkey.Close()
                Return ReturnVaue
            End If

        End Function

        ''' <summary>
        ''' レジストリからFileWriteの容量リミット（単位：MB）を取得
        ''' </summary>
        ''' <returns>
        ''' レジストリから取得した設定値
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

            If regkey Is Nothing Then
                Return ""
            Else
                ' The threshold is in MB per the summary and is returned unparsed, for example
                ' "10".
                Dim ReturnVaue As String = Convert.ToString(regkey.GetValue(FILE_WRITE_KEY_NAME))
                regkey.Close()
                Return ReturnVaue
            End If
        End Function

	End Class
End Namespace

' Reads four settings as text from one subkey of HKEY_LOCAL_MACHINE: the debug-log flag, the API
' retry count, the API retry delay and the file-write threshold. Each getter opens the key
' read-only, reads its one value, closes the key and returns the text, leaving parsing and
' defaults to the caller. A missing key gives "". A missing value also gives "", because
' Convert.ToString turns Nothing into an empty string, and a numeric registry value arrives as its
' decimal text.
Imports System.Windows.Forms
Imports Microsoft.Win32
Namespace Utility
Public Class CRegUtil
    ''' <summary>
    ''' レジストリのパス
    ''' </summary>
    ''' <remarks></remarks>
    Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
    ''' <summary>
    ''' デバッグログ有効文字のキーの名前
    ''' </summary>
    ''' <remarks></remarks>
    Private Const DEBUG_KEY_NAME As String = "DebugLog"
    ''' <summary>
    ''' API リトライ回数のキーの名前
    ''' </summary>
    ''' <remarks></remarks>
    Private Const RETRY_KEY_NAME As String = "ApiRetryCnt"
    ''' <summary>
    ''' API リトライまでの待ち秒数のキーの名前
    ''' </summary>
    ''' <remarks></remarks>
    Private Const DELAY_KEY_NAME As String = "ApiDelay"
    ''' <summary>
    ''' ファイル書き込み閾値秒数のキーの名前
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

    ''' <summary>
    ''' デバッグログ有効文字のレジストリをよみこみます
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getDebugRegistry() As String

        ' Opening with False requests read access only. The key is opened and closed on every
        ' call, so a value changed in the registry is seen by the next call without restarting.
        Dim reg = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If reg Is Nothing Then
            Return ""
        End If
        Dim objReg = Convert.ToString(reg.GetValue(DEBUG_KEY_NAME))
        reg.Close()
        Return objReg
    End Function
    ''' <summary>
    ''' API リトライ回数のレジストリをよみこみます
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getApiRetryRegistry() As String

        Dim reg = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If reg Is Nothing Then
            Return ""
        End If
        Dim objReg = Convert.ToString(reg.GetValue(RETRY_KEY_NAME))
        reg.Close()
        Return objReg

    End Function
    ''' <summary>
    ''' API リトライまでの待ち秒数のレジストリをよみこみます
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getApiDelayRegistry() As String

        Dim reg = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If reg Is Nothing Then
            Return ""
        End If
        Dim objReg = Convert.ToString(reg.GetValue(DELAY_KEY_NAME))
        reg.Close()
        Return objReg

    End Function
    ''' <summary>
    ''' ファイル書き込み閾値秒数のレジストリをよみこみます
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getFileWriteThresholdRegistry() As String

        Dim reg = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If reg Is Nothing Then
            Return ""
        End If
        Dim objReg = Convert.ToString(reg.GetValue(FILE_WRITE_KEY_NAME))
        reg.Close()
        Return objReg

    End Function
End Class
End Namespace

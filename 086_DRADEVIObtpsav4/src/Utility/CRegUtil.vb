' Reads four optional settings as text from the HKEY_LOCAL_MACHINE key SOFTWARE\DRADEVIO\PSDAV2.
' Each getter opens the key read-only and returns "" when the key is missing. Otherwise it reads
' its named value, closes the key and converts the value to a string. The getters are compiled
' only when _WINDOW_TEST is not defined. Parsing the numbers is left to the caller.
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.Security.AccessControl

Imports Microsoft.Win32

Namespace Utility
    Public Class CRegUtil
        ''' <summary>
        ''' Subkey under HKEY_LOCAL_MACHINE shared by all four getters; the constants below name the
        ''' values read inside it.
        ''' </summary>
        Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
        Const DEBUG_KEY_NAME As String = "DebugLog"
        Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Const DELAY_KEY_NAME As String = "ApiDelay"
        Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

#If Not _WINDOW_TEST Then
        ''' <summary>
        '''   Š?Ä¸ƒŠƒOƒŒƒxƒ‹?][ãØª¼ó•t]
        ''' </summary>
        ''' <returns>ƒŒƒxƒ‹iª¶s—Í”GÂj</returns>

        Public Overloads Shared Function getDebugRegistry() As String

            Dim oSubKey As Microsoft.Win32.RegistryKey
            ' Opened with write access False, so reading needs only read permission on the key.
            oSubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (oSubKey Is Nothing) Then
                Return ""
            End If
            ' GetValue returns Nothing when the value does not exist, and that becomes "" in the
            ' conversion below.
            Dim obj As Object = oSubKey.GetValue(DEBUG_KEY_NAME)
            oSubKey.Close()
            ' Convert.ToString turns Nothing into "" and a DWORD into decimal text. For example, a
            ' stored 1 becomes "1".
            Dim ret As String = System.Convert.ToString(obj)
            Return ret
        End Function

        '''<summary>
        ''' ChÄ¸ƒŠƒgƒ‰ƒCŒÂ$‰ƒŒƒWƒXƒgƒŠŽæ“¾
        ''' </summary>
        ''' <returns>ƒŒƒWƒXƒgƒŠ‚Ì’Ç‰Á‚ª‚È‚¢ê‡‚Ü‚½“Ç‚Å‚«‚È‚¢ê‡""</returns>
        Public Overloads Shared Function getApiRetryRegistry() As String
            Dim oSubKey As Microsoft.Win32.RegistryKey
            oSubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (oSubKey Is Nothing) Then
                Return ""
            End If
            ' Same steps as the debug getter, but for the ApiRetryCnt value.
            Dim obj As Object = oSubKey.GetValue(RETRY_KEY_NAME)
            oSubKey.Close()
            Dim ret As String = System.Convert.ToString(obj)
            Return ret
        End Function

        '''<summary>
        ''' API·¶Š‘Ň•³@è¥Ro[h]‰ƒŒƒWƒXƒgƒŠŽæ“¾
        ''' </summary>
        ''' <returns>ƒŒƒWƒXƒgƒŠ‚Ì’Ç‰Á‚ª‚È‚¢ê‡‚Ü‚½“Ç‚Å‚«‚È‚¢ê‡""</returns>
        Public Overloads Shared Function getApiDelayRegistry() As String
            Dim oSubKey As Microsoft.Win32.RegistryKey
            oSubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (oSubKey Is Nothing) Then
                Return ""
            End If
            ' Reads ApiDelay the same way; a missing key or value both come back as "".
            Dim obj As Object = oSubKey.GetValue(DELAY_KEY_NAME)
            oSubKey.Close()
            Dim ret As String = System.Convert.ToString(obj)
            Return ret
        End Function

        '''<summary>
        ''' ƒtƒ@ƒCƒ‹˜‘‚ÝÆŒÀª“Ç‚Ý‚±‚Ý‚ÅWƒŒƒWƒXƒgƒŠŽæ“¾
        ''' </summary>
        ''' <returns>ƒŒƒWƒXƒgƒŠ‚Ì’Ç‰Á‚ª‚È‚¢ê‡‚Ü‚½“Ç‚Å‚«‚È‚¢ê‡""</returns>
        Public Overloads Shared Function getFileWriteThresholdRegistry() As String
            Dim oSubKey As Microsoft.Win32.RegistryKey
            oSubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If (oSubKey Is Nothing) Then
                Return ""
            End If
            ' Reads FWThreshold. The caller has to parse the text and handle "" itself.
            Dim obj As Object = oSubKey.GetValue(FILE_WRITE_KEY_NAME)
            oSubKey.Close()
            Dim ret As String = System.Convert.ToString(obj)
            Return ret
        End Function

#End If


    End Class
End Namespace

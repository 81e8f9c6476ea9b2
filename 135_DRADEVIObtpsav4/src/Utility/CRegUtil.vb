' Reads four diagnostic and tuning values from one registry key under LocalMachine and returns
' each as a string for callers to parse. Each getter opens the key read-only, reads one value,
' closes the key, and returns "" when the key is absent.
Imports Microsoft.Win32

Namespace Utility
    Public Class CRegUtil

#Region " Constants "

        ''' <summary>
        ''' Because the key is opened under LocalMachine, these values are shared by every user of
        ''' the machine.
        ''' </summary>
        Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
        Const DEBUG_KEY_NAME As String = "DebugLog"
        Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Const DELAY_KEY_NAME As String = "ApiDelay"
        Const FILE_WRITE_KEY_NAME As String = "FWThreshold"       ' PG連携時を想定してここで定義する

#End Region

#Region " Constructor "

        Sub New()

        End Sub

#End Region

#Region " Static Method "

        ''' <summary>
        ''' A missing key and a missing value both give "", since Convert.ToString turns Nothing
        ''' into an empty string; a numeric value such as DWORD 3 comes back as "3".
        ''' </summary>
        Public Shared Function getDebugRegistry() As String
            Dim reg As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If reg Is Nothing Then
                Return ""
            End If

            Dim val As String = Convert.ToString(reg.GetValue(DEBUG_KEY_NAME))
            reg.Close()
            Return val
        End Function

        Public Shared Function getApiRetryRegistry() As String
            Dim reg As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If reg Is Nothing Then
                Return ""
            End If

            Dim val As String = Convert.ToString(reg.GetValue(RETRY_KEY_NAME))
            reg.Close()
            Return val
        End Function

        Public Shared Function getApiDelayRegistry() As String
            Dim reg As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If reg Is Nothing Then
                Return ""
            End If

            Dim val As String = Convert.ToString(reg.GetValue(DELAY_KEY_NAME))
            reg.Close()
            Return val
        End Function

        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim reg As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If reg Is Nothing Then
                Return ""
            End If

            Dim val As String = Convert.ToString(reg.GetValue(FILE_WRITE_KEY_NAME))
            reg.Close()
            Return val
        End Function

#End Region

    End Class
End Namespace

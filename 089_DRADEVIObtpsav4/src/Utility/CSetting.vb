' Returns the device request port and the SSL port, both kept as strings under the "Com" subkey
' through CRegistry. Invalid entries are overwritten with defaults. GetDevReqPortSSL calls
' GetDevReqPort first, which can update the plain port too.
Imports DRADEVIO.bt.psa.v2.Library.AppSetting

Namespace Utility
    ''' <summary>
    ''' class for setting/retrieving application setting in registry
    ''' </summary>
    Public Class CSetting

        Private Const REG_SUB_KEY As String = "Com"
        Private Const DEF_CALLBACK_PORT = 51987
        Private Const DEF_CALLBACK_PORT_SSL = 51988

        ''' <summary>
        ''' get Delvice Request port
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function GetDevReqPort() As Integer
            Dim reg As CRegistry = New CRegistry(REG_SUB_KEY)
            Dim port As String = Convert.ToString(reg.GetValue("DevReqPort"))
            ' Integer.TryParse gets Nothing as a throwaway result and only decides validity. Text
            ' such as "1.5", or a number beyond the Int32 range, fails and is replaced by 51987,
            ' so the Convert.ToInt32 below is given a value it accepts.
            If port = "" OrElse Not Integer.TryParse(port, Nothing) Then
                port = DEF_CALLBACK_PORT.ToString
                reg.SetValue("DevReqPort", port)
            End If
            Return Convert.ToInt32(port)
        End Function

        ''' <summary>
        ''' get Delvice Request port SSL
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function GetDevReqPortSSL() As Integer
            Dim reg As CRegistry = New CRegistry(REG_SUB_KEY)
            Dim portSSL As String = Convert.ToString(reg.GetValue("DevReqPortSSL"))
            If portSSL = "" OrElse Not Integer.TryParse(portSSL, Nothing) Then
                portSSL = DEF_CALLBACK_PORT_SSL.ToString
                reg.SetValue("DevReqPortSSL", portSSL)
            Else
                Dim port As String = Convert.ToString(GetDevReqPort())
                ' Example: DevReqPort and DevReqPortSSL both set to 51987 makes the SSL port
                ' 51988, which is stored. Both set to 60000 stay unchanged.
                If portSSL.Equals(port) AndAlso portSSL.Equals(DEF_CALLBACK_PORT.ToString) Then
                    portSSL = DEF_CALLBACK_PORT_SSL.ToString
                    reg.SetValue("DevReqPortSSL", portSSL)
                End If
            End If

            Return Convert.ToInt32(portSSL)
        End Function

    End Class
End Namespace

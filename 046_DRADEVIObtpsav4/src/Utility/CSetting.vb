Imports DRADEVIO.bt.psa.v2.Library.AppSetting

Namespace Utility
''' <summary>
''' Application Setting
''' </summary>
Public Class CSetting
    Private Const REG_SUB_KEY As String = "Com"
    Private Const DEF_CALLBACK_PORT As Integer = 51987
    Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

    Public Shared Function GetDevReqPort() As Integer

        Dim reg As New CRegistry(REG_SUB_KEY)
        Dim tmpReqPort As String = Convert.ToString(reg.GetValue("DevReqPort"))
        ' An empty or non-numeric value is replaced by the default and written back, so later
        ' reads find it.
        If "".Equals(tmpReqPort) OrElse Not Integer.TryParse(tmpReqPort, Nothing) Then
            tmpReqPort = DEF_CALLBACK_PORT.ToString()
            reg.SetValue("DevReqPort", tmpReqPort)
        End If
        Return Convert.ToInt32(tmpReqPort)

    End Function

    Public Shared Function GetDevReqPortSSL() As Integer

        Dim reg As New CRegistry(REG_SUB_KEY)
        Dim tmpReqPort As String = Convert.ToString(reg.GetValue("DevReqPortSSL"))
        Dim tmpReqPort_NO_SSL As String

        ' As in GetDevReqPort, an empty or non-numeric value falls back to the default and is
        ' stored.
        If "".Equals(tmpReqPort) OrElse Not Integer.TryParse(tmpReqPort, Nothing) Then
            tmpReqPort = DEF_CALLBACK_PORT_SSL.ToString()
            reg.SetValue("DevReqPortSSL", tmpReqPort)
        Else
            ' Reading the non-SSL port may itself write that port's default to the registry.
            tmpReqPort_NO_SSL = Convert.ToString(GetDevReqPort) 'Check If SSL port is equal to Non-SSL port then set SSL port manually to avoid Booting issue of PF in case user set SSL port equal to Non-SSL port
            If tmpReqPort.Equals(tmpReqPort_NO_SSL) Then
                ' A clash moves the SSL port to its default, or to the non-SSL default when the
                ' clash is at the SSL default.
                If tmpReqPort.Equals(DEF_CALLBACK_PORT_SSL.ToString) Then
                    tmpReqPort = DEF_CALLBACK_PORT.ToString
                Else
                    tmpReqPort = DEF_CALLBACK_PORT_SSL.ToString
                End If
                reg.SetValue("DevReqPortSSL", tmpReqPort)
            End If
        End If
        Return Convert.ToInt32(tmpReqPort)

    End Function

End Class
End Namespace

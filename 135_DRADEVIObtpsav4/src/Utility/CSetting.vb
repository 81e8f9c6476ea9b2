Imports DRADEVIO.bt.psa.v2.Library.AppSetting

Namespace Utility
    ''' <summary>
    ''' レジストリから設定値を取得するクラス
    ''' </summary>
    Public Class CSetting

        ' Registry
        Private Const REG_SUB_KEY As String = "Com"

        ' Default Port
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        ''' <summary>
        ''' The HTTPS default is the HTTP default plus one, so the two defaults never share a port.
        ''' </summary>
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        ''' <summary>
        ''' [HTTP] コールバック用 Web Listen Port の取得
        ''' </summary>
        Public Shared Function GetDevReqPort() As Integer
            Dim reg As New CRegistry(REG_SUB_KEY)
            Dim str As String = Convert.ToString(reg.GetValue("DevReqPort"))

            ' An empty or non-numeric value is replaced by the default and written back, so later
            ' calls read the stored value.
            If "".Equals(str) OrElse Not Integer.TryParse(str, Nothing) Then
                ' if not exist port then set default port number
                str = CType(DEF_CALLBACK_PORT, Integer).ToString()
                reg.SetValue("DevReqPort", str)
            End If

            Return Convert.ToInt32(str)
        End Function

        ''' <summary>
        ''' [HTTPS] コールバック用 Web Listen Port の取得
        ''' </summary>
        Public Shared Function GetDevReqPortSSL() As Integer
            Dim reg As New CRegistry(REG_SUB_KEY)
            Dim str As String = Convert.ToString(reg.GetValue("DevReqPortSSL"))

            If "".Equals(str) OrElse Not Integer.TryParse(str, Nothing) Then
                ' if not exist port then set default port number
                Dim temp As Integer = DEF_CALLBACK_PORT_SSL
                str = temp.ToString()
                reg.SetValue("DevReqPortSSL", str)

            Else
                ' Check ssl port is same as non-ssl port
                Dim portNoSSL As String = Convert.ToString(GetDevReqPort())
                ' The SSL port is reset only when it equals both the HTTP port and the HTTP
                ' default. 51987 and 51987 become 51988, while 8080 and 8080 stay 8080.
                If str.Equals(portNoSSL) AndAlso str.Equals(DEF_CALLBACK_PORT.ToString()) Then
                    ' if same then set to default ssl port number
                    Dim temp As Integer = DEF_CALLBACK_PORT_SSL
                    str = temp.ToString()
                    reg.SetValue("DevReqPortSSL", str)
                End If
            End If

            Return Convert.ToInt32(str)
        End Function

    End Class
End Namespace

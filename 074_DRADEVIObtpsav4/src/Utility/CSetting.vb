' Reads the two ports, plain and SSL, used for messages from the main component to PSDA, from the
' "Com" subkey through CRegistry. An empty or non-integer stored value is replaced by the default,
' 51987 or 51988, and that default is passed to SetValue before being returned. For example, a
' stored "abc" yields 51987.
Imports DRADEVIO.bt.psa.v2.Library.AppSetting

Namespace Utility
Public Class CSetting
    Private Const REG_SUB_KEY As String = "Com"

    ' Shares Define
    Private Const DEF_CALLBACK_PORT As Integer = 51987
    '4.4.0.20111031 Ver.10.12
    Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

    ''' <summary>
    ''' メインコンポーネントからPSDAへ向けるメッセージの送信ポートを読み込みます
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDevReqPort() As Integer
        Dim reg As New CRegistry(REG_SUB_KEY)
        Dim port As String = Convert.ToString(reg.GetValue("DevReqPort"))
        If ("".Equals(port)) OrElse (Not Integer.TryParse(port, Nothing)) Then
            port = DEF_CALLBACK_PORT.ToString
            reg.SetValue("DevReqPort", port)
        End If

        Return Convert.ToInt32(port)
    End Function

    ''' <summary>
    ''' 4.4.0.20111031 ^V10.12/Ver.10.12
    ''' メインコンポーネントからPSDAへ向けるメッセージの送信ポート(SSL)を読み込みます
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDevReqPortSSL() As Integer
        Dim reg As New CRegistry(REG_SUB_KEY)
        Dim port As String = Convert.ToString(reg.GetValue("DevReqPortSSL"))
        If ("".Equals(port)) OrElse (Not Integer.TryParse(port, Nothing)) Then
            port = DEF_CALLBACK_PORT_SSL.ToString
            reg.SetValue("DevReqPortSSL", port)
        Else
            ' 値はセットされていた場合DevReqPort値と同じ場合
            If port.Equals(Convert.ToString(GetDevReqPort)) Then
                If port.Equals(DEF_CALLBACK_PORT.ToString) Then
                    port = DEF_CALLBACK_PORT_SSL.ToString
                    reg.SetValue("DevReqPortSSL", port)
                End If
            End If
        End If
        Return Convert.ToInt32(port)
    End Function
End Class
End Namespace

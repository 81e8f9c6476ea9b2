' Supplies the resend callback port numbers, which are read from the "Com" sub key through
' CRegistry and repaired when missing or unusable. A default is written back whenever one is used,
' so the next read finds a valid number. GetDevReqPortSSL calls GetDevReqPort, so reading the SSL
' port can also reset the plain port.
Namespace Utility

    Public Class CSetting

        ' ***********************************************************************************
        '  Registry
        ' ***********************************************************************************
        ' レジストリのサブキー（Sub key under PSDAV2）
        Private Const REG_SUB_KEY As String = "Com"
        ' レジストリのサブキーの値は以下に固定する
        ' ・再送ポート
        ' ・再送SSLポート
        ' ***********************************************************************************

        ' ***********************************************************************************
        '  Regsitry “DevReqPort”
        ' ***********************************************************************************
        ' デフォルトの再送ポート番号
        ' “DevReqPort”キーで設定が取得できない場合と設定ポート番号が正しくない場合は以下の値をセットする
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        ' ***********************************************************************************

        ' ***********************************************************************************
        '  Regsitry “DevReqPortSSL”
        ' ***********************************************************************************
        ' デフォルトの再送SSLポート番号
        ' “DevReqPortSSL”キーで設定が取得できない場合と設定ポート番号が正しくない場合は以下の値をセットする
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988
        ' ***********************************************************************************


        Public Shared Function GetDevReqPort() As Integer
            Dim reg As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            '' 再送ポートを読み込み
            Dim sDevReqPort As String
            ' An empty or non-integer value such as "abc" is replaced by 51987 and saved. Any text
            ' that Integer.TryParse accepts is returned as it is.
            sDevReqPort = Convert.ToString(reg.GetValue("DevReqPort"))
            ''デフォルト値の設定
            If ("".Equals(sDevReqPort) OrElse Not Integer.TryParse(sDevReqPort, Nothing)) Then
                sDevReqPort = DEF_CALLBACK_PORT.ToString()
                ''設定のリセット
                reg.SetValue("DevReqPort", sDevReqPort)
            End If
            Return Convert.ToInt32(sDevReqPort)
        End Function


        ''' <summary>
        ''' When the stored SSL text is empty or not an integer, 51988 is saved and returned.
        ''' </summary>
        Public Shared Function GetDevReqPortSSL() As Integer
            Dim reg As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            '' 再送SSLポートを読み込み
            Dim sDevReqPort As String
            Dim sDevReqPortSSL As String
            Dim nDevReqPortSSL As Integer
            sDevReqPortSSL = Convert.ToString(reg.GetValue("DevReqPortSSL"))
            ''デフォルト値の設定
            If ("".Equals(sDevReqPortSSL) OrElse Not Integer.TryParse(sDevReqPortSSL, Nothing)) Then
                nDevReqPortSSL = DEF_CALLBACK_PORT_SSL
                sDevReqPortSSL = nDevReqPortSSL.ToString()
                ''設定のリセット
                reg.SetValue("DevReqPortSSL", sDevReqPortSSL)
            Else
                '' 再送ポートを取得
                sDevReqPort = Convert.ToString(GetDevReqPort())
                '' 再送ポートと再送SSLポートの値が同じであればデフォルト再送SSLポート値に変更する
                If sDevReqPortSSL.Equals(sDevReqPort) AndAlso sDevReqPortSSL.Equals(DEF_CALLBACK_PORT.ToString()) Then
                    ' Only a clash on the default is resolved: when both ports read "51987", the
                    ' SSL port moves to 51988, but two equal custom ports such as "6000" are
                    ' returned unchanged. The test compares text, so "051987" does not count as
                    ' equal to 51987.
                    sDevReqPortSSL = DEF_CALLBACK_PORT_SSL.ToString()
                    reg.SetValue("DevReqPortSSL", sDevReqPortSSL)
                End If
            End If
            ' Convert.ToInt32 sees integer text on every path, because the value was either
            ' checked by TryParse or set from a default.
            Return Convert.ToInt32(sDevReqPortSSL)
        End Function

    End Class

End Namespace

' Reads the device-to-PrintManagement callback port numbers from the application's registry subkey
' through CRegistry, falling back to fixed defaults. Each getter writes the default back over a
' missing or non-numeric value, so later reads find a stored number.
Imports DRADEVIO.bt.psa.v2.Library.AppSetting

Namespace Utility
    ''' <summary>
    ''' AppSetting(Registory現在値)操作クラス
    ''' </summary>
    Public Class CSetting
        ''' <summary>RegistryのサブキーコードMFP群固有値(SDKの固有値として開発者で設定される)</summary>
        Private Const REG_SUB_KEY As String = "Com"
        ' ADD 2013/10/10 V5.0.0 デフォルトのコールバックポート番号を定数に移行 -------------------------------->>>>>
        ''' <summary>デフォルトコールバックポート番号（通常ポート）</summary>
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        ''' <summary>デフォルトコールバックポート番号（SSLポート）</summary>
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988
        ' ADD 2013/10/10 ------------------------------------------------------------------------------------<<<<<

        ''' <summary>
        ''' 管理者設定で設定された「デバイス⇒PrintManagement通信用ポート番号」を取得
        ''' </summary>
        ''' <returns>設定された「デバイス⇒PrintManagement通信用ポート番号」、設定されていない場合は51987</returns>
        Public Shared Function GetDevReqPort() As Integer
            ' Registoryのオブジェクトを生成
            Dim vRegistry As New CRegistry(REG_SUB_KEY)

            ' Registory現在値を取得
            Dim vKeyvalue As String = Convert.ToString(vRegistry.GetValue("DevReqPort"))

            ' 初期値を設定
            If "".Equals(vKeyvalue) OrElse Not Integer.TryParse(vKeyvalue, Nothing) Then
                ' Example: a stored value of "abc", or no value (which Convert.ToString turns into
                ' ""), fails TryParse, so "51987" is written to DevReqPort and 51987 is returned.
                ' Any value that parses as an Int32 is returned as stored.
                vKeyvalue = DEF_CALLBACK_PORT.ToString
                ' Registoryに「デバイス⇒PrintManagement通信用ポート番号」を書き込む
                vRegistry.SetValue("DevReqPort", vKeyvalue)
            End If

            ' By this point the string is either a stored value that TryParse accepted or the
            ' default, so the conversion succeeds.
            Return Convert.ToInt32(vKeyvalue)

        End Function

        ''' <summary>
        ''' 管理者設定で設定された「デバイス⇒PrintManagement通信用SSLポート番号」を取得
        ''' </summary>
        ''' <returns>設定された「デバイス⇒PrintManagement通信用SSLポート番号」、設定されていない場合は51988</returns>
        Public Shared Function GetDevReqPortSSL() As Integer
            ' Registoryのオブジェクトを生成
            Dim vRegistry As New CRegistry(REG_SUB_KEY)

            ' Registory現在値を取得
            Dim vKeyvalue As String = Convert.ToString(vRegistry.GetValue("DevReqPortSSL"))

            ' 初期値を設定
            ' デフォルト値国際化対応機体による「PrintManagement通信用ポート (SSL)」の変更 2013/02/28 (V4.2対応) START
            If "".Equals(vKeyvalue) OrElse Not Integer.TryParse(vKeyvalue, Nothing) Then
                ' Same replacement for the SSL port, writing "51988" to DevReqPortSSL; the two
                ' values are stored and defaulted independently.
                vKeyvalue = DEF_CALLBACK_PORT_SSL.ToString
                ' Registoryに「デバイス⇒PrintManagement通信用SSLポート番号」を書き込む
                vRegistry.SetValue("DevReqPortSSL", vKeyvalue)
            End If
            ' デフォルト値国際化対応機体による「PrintManagement通信用ポート (SSL)」の変更 2013/02/28 (V4.2対応) END

            Return Convert.ToInt32(vKeyvalue)

        End Function

    End Class

End Namespace

' Resolves device-request listening ports from the "Com" settings through CRegistry, falling back
' to built-in defaults. If a stored value is missing or not an integer, the default is written
' back so later reads find it. The encrypted-port getter also checks against the plain port and
' moves itself to its own default when both sit on the plain default, so the two listeners do not
' share that port.
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports Microsoft.Win32


Namespace Utility
  ''' <summary>レジストリ設定クラス</summary>
  Public Class CSetting

    ''' <summary>アプリケーション管理共通情報</summary>
    Private Const REG_SUB_KEY As String = "Com"
    ''' <summary>デバイスリクエスト待受ポート(非暗号)</summary>
    Private Const DEF_CALLBACK_PORT As Integer = 51987
    ''' <summary>デバイスリクエスト待受ポート(暗号)</summary>
    Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

    ''' <summary>[Get プロパティ] デバイスリクエスト待受ポート</summary>
    Public Shared Function GetDevReqPort() As Integer
      Dim oReg As New CRegistry(REG_SUB_KEY)
      Dim iCallback As String = Convert.ToString(oReg.GetValue("DevReqPort"))
      '0:未設定, 文字列未設定
      If "".Equals(iCallback) OrElse Integer.TryParse(iCallback, Nothing) = False Then
        'レジストリが登録されていない。
        iCallback = DEF_CALLBACK_PORT.ToString
        ' The default is written back so the registry holds a valid value from now on.
        oReg.SetValue("DevReqPort", iCallback)
      End If
      ' The value cannot fail to convert here, because it either passed TryParse or is the
      ' default.
      Return Convert.ToInt32(iCallback)
    End Function


    ''' <summary>[Get プロパティ] デバイスリクエスト待受ポート(暗号化通信)</summary>
    Public Shared Function GetDevReqPortSSL() As Integer

      Dim oReg As New CRegistry(REG_SUB_KEY)
      Dim iCallbackSSL As String = Convert.ToString(oReg.GetValue("DevReqPortSSL"))
      If "".Equals(iCallbackSSL) OrElse Integer.TryParse(iCallbackSSL, Nothing) = False Then
        'レジストリが登録されていない。
        iCallbackSSL = DEF_CALLBACK_PORT_SSL.ToString
        oReg.SetValue("DevReqPortSSL", iCallbackSSL)

      Else
        ' This call can itself write the plain-port default into the registry.
        Dim iCallback As String = Convert.ToString(GetDevReqPort)
        If iCallbackSSL.Equals(iCallback) Then
          ' Example: both ports 51987 makes the encrypted port 51988, which is then saved; both
          ' ports 6000 stay unchanged and both getters return 6000.
          If iCallbackSSL.Equals(DEF_CALLBACK_PORT.ToString) Then
            'SSL番号が読み取り通知で使われるポート番号(通常)かつ待受ポート(通常)と同じ場合
            '待受を異なるポート番号とする
            iCallbackSSL = DEF_CALLBACK_PORT_SSL.ToString
            oReg.SetValue("DevReqPortSSL", iCallbackSSL)
          End If
        End If
      End If

      Return Convert.ToInt32(iCallbackSSL)
    End Function

  End Class
End Namespace

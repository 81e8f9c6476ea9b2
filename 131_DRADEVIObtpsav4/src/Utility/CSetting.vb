' Supplies the ports the device calls back on, reading them through CRegistry and writing the
' default back whenever the stored value is empty or not an integer, so later calls read that
' default.
Imports DRADEVIO.bt.psa.v2.Library.AppSetting

Namespace Utility
''' <summary>SDK 設定値取得などを扱います。</summary>
Public Class CSetting
    Private Const REG_SUB_KEY As String = "Com"
    Private Const DEF_CALLBACK_PORT As Integer = 51987
    Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

    ''' <summary>デバイスからのコールバック先ポートを取得します</summary> 
    Public Shared Function GetDevReqPort() As Integer
        Dim reg As CRegistry
        Dim retVal As String

        reg = New CRegistry(REG_SUB_KEY)
        retVal = Convert.ToString(reg.GetValue("DevReqPort"))
        ' Any text Integer.TryParse accepts is returned as is; otherwise 51987 is stored and
        ' returned.
        If retVal = "" OrElse Integer.TryParse(retVal, Nothing) = False Then
            retVal = DEF_CALLBACK_PORT.ToString
            reg.SetValue("DevReqPort", retVal)
        End If
        Return Convert.ToInt32(retVal)
    End Function

    ''' <summary>デバイスからのコールバック先SSLポート番号を取得します</summary> 
    ''' <returns>SSLコールバックポート</returns>
    Public Shared Function GetDevReqPortSSL() As Integer
        Dim reg As CRegistry
        Dim retVal As String

        reg = New CRegistry(REG_SUB_KEY)
        retVal = Convert.ToString(reg.GetValue("DevReqPortSSL"))
        If retVal = "" OrElse Integer.TryParse(retVal, Nothing) = False Then
            retVal = DEF_CALLBACK_PORT_SSL.ToString
            reg.SetValue("DevReqPortSSL", retVal)
        Else
            ' PortとPortSSL の競合チェックを行う
            Dim tempPort As String = Convert.ToString(GetDevReqPort)
            ' GetDevReqPort may itself store its default first. When both ports equal the plain
            ' default 51987, SSL is moved to 51988; equal non-default values, e.g. both 6000, are
            ' kept and both return 6000.
            If retVal.Equals(tempPort) Then
                ' 値が同じ場合デフォルト値が使用されているかチェック
                If retVal.Equals(DEF_CALLBACK_PORT.ToString) Then
                    ' デフォルト値なので、競合が解消されるまで新しい値で上書き
                    retVal = DEF_CALLBACK_PORT_SSL.ToString
                    reg.SetValue("DevReqPortSSL", retVal)
                End If
            End If
        End If

        Return Convert.ToInt32(retVal)
    End Function

End Class
End Namespace

' Supplies the port numbers on which the PC receives requests from devices, one for plain traffic
' and one for SSL. Both are read through CRegistry under the "Com" subkey. When a stored value is
' missing or not numeric, the default is returned and also written back. Reading the SSL port also
' reads, and may repair, the plain port.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Library.AppSetting


Namespace Utility
    Public Class CSetting

        Private Const REG_SUB_KEY As String = "Com"

        Private Const DEF_CALLBACK_PORT As Integer = 51987
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        ''' <summary>
        ''' クライアント（PC）がデバイスから情報の要求を受信するのに使用するポート番号を取得する
        ''' </summary>
        ''' <returns>レジストリに設定されているポート番号<br/>
        ''' 設定されていない場合、ポートの初期値（=51987）を返す</returns>
        Public Shared Function GetDevReqPort() As Integer
            Dim reg As New CRegistry(REG_SUB_KEY)
            Dim DevReqPort As String = Convert.ToString(reg.GetValue("DevReqPort"))

            'プロパティが作られていなかったり、数値では無い場合、デフォルト値を設定
            If DevReqPort.Equals("") OrElse Not Integer.TryParse(DevReqPort, Nothing) Then
                DevReqPort = DEF_CALLBACK_PORT.ToString()
                reg.SetValue("DevReqPort", DevReqPort)
            End If

            ' At this point the string has either passed TryParse or been set to the default, so
            ' this conversion yields that number.
            Return Convert.ToInt32((DevReqPort))
        End Function


        ''' <summary>
        ''' SSL通信の場合にクライアント（PC）がデバイスから情報の要求を受信するのに使用するポート番号を取得する
        ''' </summary>
        ''' <returns>レジストリに設定されているポート番号<br/>
        ''' 設定されていない場合、ポートの初期値（=51988）を返す</returns>
        ''' <remarks>SSL用、非SSL用で返すポート番号を異なるものにする</remarks>
        Public Shared Function GetDevReqPortSSL() As Integer
            Dim reg As New CRegistry(REG_SUB_KEY)
            Dim DevReqPortSSL As String = Convert.ToString(reg.GetValue("DevReqPortSSL"))
            'プロパティが作られていなかったり、数値では無い場合、デフォルト値を設定
            If DevReqPortSSL.Equals("") OrElse Not Integer.TryParse(DevReqPortSSL, Nothing) Then
                DevReqPortSSL = DEF_CALLBACK_PORT_SSL.ToString()
                reg.SetValue("DevReqPortSSL", DevReqPortSSL)
            Else
                ' This call can itself write the plain-port default to the registry.
                Dim DevReqPort As String = Convert.ToString(GetDevReqPort())
                If DevReqPortSSL.Equals(DevReqPort) Then
                    ' The SSL port is moved only when both ports still hold the plain default. For
                    ' example, with both set to "51987" the SSL port becomes 51988, but with both
                    ' set to "6000" it stays 6000.
                    If DevReqPortSSL.Equals(DEF_CALLBACK_PORT.ToString()) Then
                        '初期値しか登録されていない場合、デフォルト値を設定
                        DevReqPortSSL = DEF_CALLBACK_PORT_SSL.ToString()
                        reg.SetValue("DevReqPortSSL", DevReqPortSSL)
                    End If
                End If
            End If
            Return Convert.ToInt32((DevReqPortSSL))
        End Function
    End Class

End Namespace

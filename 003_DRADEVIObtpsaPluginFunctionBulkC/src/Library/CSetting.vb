' Reads two callback port numbers from the "Com" registry sub key through CRegistry and returns
' them as integers. When a value is absent or not an integer, its default (51987 or 51988) is
' written back to the registry and returned, so the next read finds a stored value.
Namespace Library
    '2011.08.25
    ''' <summary>
    ''' アプリケーション設定情報管理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSetting
        Private Const REG_SUB_KEY As String = "Com"
        'constant of default value
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        '
        ' Functions
        '

        ''' <summary>
        ''' DevReqPort key Get || default set
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevReqPort() As Integer
            '
            'set callbackport number from registory
            Dim oRegistory As v2.Library.AppSetting.CRegistry
            Dim sCallbackPort As String
            oRegistory = New v2.Library.AppSetting.CRegistry(REG_SUB_KEY)

            ' Convert.ToString turns a missing value (Nothing) into "", which the next check
            ' treats as absent.
            sCallbackPort = Convert.ToString(oRegistory.GetValue("DevReqPort"))
            If "".Equals(sCallbackPort) OrElse Not Integer.TryParse(sCallbackPort, Nothing) Then
                sCallbackPort = DEF_CALLBACK_PORT.ToString
                oRegistory.SetValue("DevReqPort", sCallbackPort)
            End If

            ' At this point the text has either passed TryParse or is the default, so this
            ' conversion does not fail.
            Return Convert.ToInt32(sCallbackPort)
        End Function

        ''' <summary>
        ''' DevReqPortSSL key Get || default set
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevReqPortSSL() As Integer
            'set callbackport number from registory
            Dim oRegistory As v2.Library.AppSetting.CRegistry
            Dim sCallbackPortSSL As String
            oRegistory = New v2.Library.AppSetting.CRegistry(REG_SUB_KEY)

            sCallbackPortSSL = Convert.ToString(oRegistory.GetValue("DevReqPortSSL"))
            ' Same rule as GetDevReqPort, with 51988 as the default.
            If "".Equals(sCallbackPortSSL) OrElse Not Integer.TryParse(sCallbackPortSSL, Nothing) Then
                sCallbackPortSSL = DEF_CALLBACK_PORT_SSL.ToString
                oRegistory.SetValue("DevReqPortSSL", sCallbackPortSSL)
            End If

            Return Convert.ToInt32(sCallbackPortSSL)
        End Function

    End Class
End Namespace

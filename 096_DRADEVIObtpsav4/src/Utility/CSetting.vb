' Returns the plain and SSL device-request ports kept in the "Com" registry section through
' CRegistry. An empty or non-integer stored value is replaced by its default, and the default is
' written back so later reads find it. The SSL getter also reads the plain port, which may itself
' write the plain default. When both ports are stored as 51987, the SSL port is moved to 51988.
Namespace Utility
Public Class CSetting
    ' CSetting.vb

    ' "Com"セクションの"DevReqPort"は
    ' "DevReqPort"以降のデータは、エミュレータ、装置登録APIで使います。
    Private Const REG_SUB_KEY As String = "Com"
    Private Const DEF_CALLBACK_PORT As Integer = 51987
    Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988

    Public Shared Function GetDevReqPort() As Integer

        Dim reg As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
        Dim KEY_NAME As String = "DevReqPort"

        Dim retVal As String = Convert.ToString(reg.GetValue(KEY_NAME))

        ' For example, a stored "abc" or an absent value becomes 51987 and is saved.
        If "".Equals(retVal) OrElse Not Integer.TryParse(retVal, Nothing) Then
            retVal = DEF_CALLBACK_PORT.ToString
            reg.SetValue(KEY_NAME, retVal)
        End If

        Return Convert.ToInt32(retVal)

    End Function

    Public Shared Function GetDevReqPortSSL() As Integer

        Dim reg As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
        Dim KEY_NAME As String = "DevReqPortSSL"

        Dim retVal As String = Convert.ToString(reg.GetValue(KEY_NAME))
        If "".Equals(retVal) OrElse Not Integer.TryParse(retVal, Nothing) Then
            retVal = DEF_CALLBACK_PORT_SSL.ToString
            reg.SetValue(KEY_NAME, retVal)
        Else
            ' This call can write DevReqPort's default as a side effect.
            Dim devReqPort As String = Convert.ToString(GetDevReqPort())
            If retVal.Equals(devReqPort) Then
                ' Only the default clash is resolved: if both ports are 51987, SSL becomes 51988,
                ' but if both are 60000 they are returned unchanged.
                If retVal.Equals(DEF_CALLBACK_PORT.ToString) Then
                    retVal = DEF_CALLBACK_PORT_SSL.ToString
                    reg.SetValue(KEY_NAME, retVal)
                End If
            End If
        End If

        Return Convert.ToInt32(retVal)

    End Function
End Class
End Namespace

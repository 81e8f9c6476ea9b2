' Returns the two port numbers on which the device calls in, read through CRegistry under the
' "Com" subkey. A missing or non-integer value is replaced by a default, 51987 for the plain port
' and 51988 for SSL, and that default is written back to the registry. The SSL getter also reads
' the plain port, and moves SSL off the default plain port when both are equal.
Imports System.Management
Imports DRADEVIO.bt.psa.v2

Namespace Utility
    Public Class CSetting

        Const REG_SUB_KEY As String = "Com"

        Const DEF_CALLBACK_PORT As Integer = 51987
        Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        ''' <summary>
        ''' Device‚©‚ç‚ÌŒÄ‚Ño‚µƒ|[ƒg”Ô†(51987)
        ''' </summary>
        ''' <returns>ƒ|[ƒg”Ô†</returns>
        Public Shared Function GetDevReqPort() As Integer
            Dim oRegistry As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            Dim sPort As String
            sPort = Convert.ToString(oRegistry.GetValue("DevReqPort"))

            'ƒŒƒWƒXƒgƒŠ‚Ìƒf[ƒ^‚¸Šù’è’lÝ’è

            If "".Equals(sPort) OrElse Integer.TryParse(sPort, Nothing) = False Then
                sPort = DEF_CALLBACK_PORT.ToString
                oRegistry.SetValue("DevReqPort", sPort)
            End If
            Return Convert.ToInt32(sPort)

        End Function

        ''' <summary>
        ''' Device‚©‚ç‚ÌŒÄ‚Ño‚µƒ|[ƒg”Ô†SSL(51988)
        ''' </summary>
        ''' <returns>ƒ|[ƒg”Ô†</returns>
        Public Shared Function GetDevReqPortSSL() As Integer

            Dim oRegistry As New DRADEVIO.bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)
            Dim sPort As String
            Dim sSSLPort As String

            sPort = Convert.ToString(oRegistry.GetValue("DevReqPortSSL"))

            'ƒŒƒWƒXƒgƒŠ‚Ìƒf[ƒ^‚¸Šù’è’lÝ’è
            If "".Equals(sPort) OrElse Integer.TryParse(sPort, Nothing) = False Then
                sPort = DEF_CALLBACK_PORT_SSL.ToString
                oRegistry.SetValue("DevReqPortSSL", sPort)

            Else

                ' Calling GetDevReqPort here can itself write the plain-port default to the
                ' registry when that value is invalid.
                sSSLPort = Convert.ToString(GetDevReqPort())

                ' If both ports read "51987", SSL is moved to 51988 and saved. Equal non-default
                ' values, such as both "6000", are left unchanged.
                If sPort.Equals(sSSLPort) AndAlso sPort.Equals(DEF_CALLBACK_PORT.ToString) Then
                    sPort = DEF_CALLBACK_PORT_SSL.ToString
                    oRegistry.SetValue("DevReqPortSSL", sPort)
                End If

            End If

            ' The text is known to parse by this point, either from the registry check or from a
            ' default.
            Return Convert.ToInt32(sPort)

        End Function

    End Class



End Namespace

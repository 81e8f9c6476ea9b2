Imports System.Net.Security
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Constant
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Data

Namespace Emerald

    ''' <summary>
    ''' Sends one request to the device's web interface (http(s)://address/webconnect/page) and reads
    ''' its answer back. The login's session cookie is kept for the later requests to the same device.
    ''' </summary>
    Public Class CEmerald

        Private Const WEB_PATH As String = "/webconnect/"

        ''' <summary>The devices' session cookies, shared by every instance.</summary>
        Private Shared ReadOnly Cookies As New CookieContainer()

        ''' <summary>
        ''' Asks the device's top page over HTTPS. Any HTTP answer means SSL works; the certificate
        ''' the device showed comes back with it (a device's own certificate is self-signed, so it is
        ''' taken as shown).
        ''' </summary>
        Public Function Execute(ByVal objRequest As CRequestSSL) As CResponseSSL
            Dim objResponse As New CResponseSSL()
            Dim objCertificate As X509Certificate = Nothing
            Dim request As HttpWebRequest = CType(WebRequest.Create("https://" & objRequest.IPAddress & "/"), HttpWebRequest)
            request.Timeout = objRequest.TimeOut
            request.ServerCertificateValidationCallback =
                Function(sender As Object, cert As X509Certificate, chain As X509Chain, errors As SslPolicyErrors)
                    objCertificate = New X509Certificate(cert)
                    Return True
                End Function
            Try
                request.GetResponse().Close()
            Catch ex As WebException When ex.Response IsNot Nothing
                ex.Response.Close()
            Catch ex As WebException
                Return objResponse
            End Try
            If objCertificate IsNot Nothing Then
                objResponse.Status = EStatus.NoError
                objResponse.Certificate = objCertificate
            End If
            Return objResponse
        End Function

        ''' <summary>
        ''' Sends the request (a form by POST, a read by GET) and reads the answer's text.
        ''' nRetry: how many times more a request that got no answer at all is sent.
        ''' </summary>
        Public Function Execute(ByVal objRequest As CRequest, ByVal nRetry As Integer) As CResponse
            Dim objResponse As New CResponse()
            Dim url As String = If(objRequest.SSL, "https://", "http://") & objRequest.IPAddress & WEB_PATH & objRequest.Page
            For nTry As Integer = 0 To nRetry
                Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
                request.Timeout = objRequest.TimeOut
                request.CookieContainer = Cookies
                If objRequest.SSL Then
                    request.ServerCertificateValidationCallback = Function(sender, cert, chain, errors) True
                End If
                Try
                    Dim body As String = objRequest.Body()
                    If body IsNot Nothing Then
                        Dim bytes As Byte() = Encoding.UTF8.GetBytes(body)
                        request.Method = "POST"
                        request.ContentType = "application/x-www-form-urlencoded; charset=utf-8"
                        request.ContentLength = bytes.Length
                        Using stream As Stream = request.GetRequestStream()
                            stream.Write(bytes, 0, bytes.Length)
                        End Using
                    End If
                    Using answer As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                        Using reader As New StreamReader(answer.GetResponseStream(), Encoding.UTF8)
                            objResponse.Data = reader.ReadToEnd()
                        End Using
                    End Using
                    objResponse.Status = EStatus.NoError
                    Return objResponse
                Catch ex As WebException When ex.Response IsNot Nothing
                    Dim code As HttpStatusCode = CType(ex.Response, HttpWebResponse).StatusCode
                    ex.Response.Close()
                    Select Case code
                        Case HttpStatusCode.Unauthorized, HttpStatusCode.Forbidden
                            objResponse.Status = EStatus.AdminPasswordError
                        Case HttpStatusCode.NotFound
                            objResponse.Status = EStatus.NoAuthType
                        Case HttpStatusCode.ServiceUnavailable
                            objResponse.Status = EStatus.HTTP_503
                        Case Else
                            objResponse.Status = EStatus.OtherError
                    End Select
                    Return objResponse
                Catch ex As WebException
                    objResponse.Status = EStatus.OtherError
                End Try
            Next
            Return objResponse
        End Function

    End Class

End Namespace

' Checks CSuperSequence.GetSSL against a one-shot TLS listener that serves the certificate from
' device.pfx, and against a closed port. On success the out certificate must carry the same hash
' as the served one. On failure Status must be OtherError and the certificate must be cleared.
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Constant
Imports DRADEVIO.bt.psa.v3.Plugin.EmPPh10Plugin.MainControl

''' <summary>
''' 041's CSuperSequence asks a device over HTTPS (WebConnectEmp) whether SSL works and for its
''' certificate; the device is a small HTTPS listener here, with the certificate in device.pfx.
''' </summary>
Public Class SuperSequenceTests

    <Fact>
    Public Sub GetSSL_ReturnsTheCertificateTheDeviceShows()
        Dim deviceCertificate As New X509Certificate2("device.pfx", "device")
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' The thread accepts one connection only, which is enough for a single GetSSL call.
        Dim device As New Thread(Sub() AnswerOnce(listener, deviceCertificate))
        device.IsBackground = True
        device.Start()
        Dim sequence As New CSuperSequence()
        Try
            Dim certificate As X509Certificate = Nothing
            Assert.True(sequence.GetSSL("127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port, certificate))
            Assert.Equal(EStatus.NoError, sequence.Status)
            ' Comparing hashes checks that it is the same certificate, not merely a non-null one.
            Assert.Equal(deviceCertificate.GetCertHashString(), certificate.GetCertHashString())
        Finally
            sequence.Dispose()
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub GetSSL_NoDevice_IsOtherErrorWithoutCertificate()
        ' The port is freed at once, so a connection to it finds nothing listening.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim sequence As New CSuperSequence()
        ' Starts non-null so that the Assert.Null below shows GetSSL clears it on failure.
        Dim certificate As X509Certificate = New X509Certificate2("device.pfx", "device")
        Assert.False(sequence.GetSSL("127.0.0.1:" & port, certificate))
        Assert.Equal(EStatus.OtherError, sequence.Status)
        Assert.Null(certificate)
        sequence.Dispose()
    End Sub

    ''' <summary>One HTTPS request read and answered with an empty page.</summary>
    Private Shared Sub AnswerOnce(ByVal listener As TcpListener, ByVal certificate As X509Certificate2)
        Using client As TcpClient = listener.AcceptTcpClient()
            Using ssl As New SslStream(client.GetStream())
                ' Asks for no client certificate, offers only TLS 1.2, and does not check
                ' revocation.
                ssl.AuthenticateAsServer(certificate, False, SslProtocols.Tls12, False)
                Dim request As String = ""
                Dim buffer(4095) As Byte
                ' Reads until the blank line that ends the request headers, or until the client
                ' closes the stream.
                Do Until request.Contains(vbCrLf & vbCrLf)
                    Dim n As Integer = ssl.Read(buffer, 0, buffer.Length)
                    If n = 0 Then Exit Do
                    request &= Text.Encoding.ASCII.GetString(buffer, 0, n)
                Loop
                ' Sends an empty 200 response with Connection: close, so the client expects no
                ' body and the stream can end.
                Dim answer As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                ssl.Write(answer, 0, answer.Length)
            End Using
        End Using
    End Sub

End Class

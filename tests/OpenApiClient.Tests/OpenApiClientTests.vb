' Drives OpenAPIController over SOAP against an in-process device server loaded from device10.xml.
' xUnit creates a new instance, and with it a new server on a free port, for each test, and
' disposes it afterwards. The tests cover admin confirmation, device info, and address-book reads
' and writes. They also cover the fault details and error codes a wrong password leaves on the
' controller and their reset by the next command, the transport errors when nothing listens, and
' the certificate policy in force while GetCertificate waits.
Imports DRADEVIO.PSA.OpenAPI.service
Imports DRADEVIO.PSA.OpenAPI.service.parameter
Imports DRADEVIO.PSA.OpenAPI.OpenAPICommon
Imports DRADEVIO.WELRATIX.OpenAPI
Imports DRADEVIO.WELRATIX.OpenAPI.SOAP

''' <summary>
''' Part 177's OpenAPIController (OpenAPI 1.0) against the stand-in device, started in process on a
''' free port with the data of device10.xml.
''' </summary>
Public Class OpenApiClientTests
    Implements IDisposable

    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device10.xml"))
    Private ReadOnly m_Controller As OpenAPIController

    Public Sub New()
        ' Port 0 lets the server pick a free port, which the controller then reads back through
        ' Port.
        m_Device.Start(0)
        m_Controller = New OpenAPIController("127.0.0.1", m_Device.Port, "/OpenAPI-1-0", 1, 1, "openapi", "openapi")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
    End Sub

    Private Function ConfirmAdmin(ByVal password As String) As CAppResConfirmAdmin
        Dim req As New CAppReqConfirmAdmin
        req.AdminType = "Admin"
        req.Password = password
        Return m_Controller.ConfirmAdmin(req)
    End Function

    Private Function GetAbbrNames() As List(Of String)
        Dim res As CAppResGetAbbr = m_Controller.GetAbbr(New CAppReqGetAbbr)
        ' Each entry is flattened to its number and name, so that a whole list compares in one
        ' assertion.
        Return res.AbbrList.Select(Function(a) a.AbbrNo & " " & a.Name).ToList()
    End Function

    <Fact>
    Public Sub AdminReadsTheDeviceAndSetsAnAddressBookEntry()
        Assert.NotNull(ConfirmAdmin("12345678"))
        Assert.Null(m_Controller.Fault)

        Dim info As CAppResGetDeviceInfo = m_Controller.GetDeviceInfo(New CAppReqGetDeviceInfo)
        Assert.Equal("OpenAPI Stand-in 1.0", info.ProductName)
        Assert.True(info.SupportFunction.CopySupport)
        ' These two entries come from device10.xml.
        Assert.Equal({"1 Sales", "2 Support"}, GetAbbrNames())

        Dim entry As New CAppReqSetAbbr
        entry.Abbr.Entry = True
        entry.Abbr.AbbrNo = "3"
        entry.Abbr.Name = "Lab"
        entry.Abbr.SendMode = "Email"
        entry.Abbr.AddressInfo.Email.ToMailAddress = "lab@example.com"
        ' A non-Nothing reply means the device accepted the entry; the next GetAbbr shows it after
        ' the two loaded entries.
        Assert.NotNull(m_Controller.SetAbbr(entry))

        Dim res As CAppResGetAbbr = m_Controller.GetAbbr(New CAppReqGetAbbr)
        Assert.Equal({"1 Sales", "2 Support", "3 Lab"}, res.AbbrList.Select(Function(a) a.AbbrNo & " " & a.Name))
        ' The nested e-mail address must survive the round trip, not just the number and name.
        Assert.Equal("lab@example.com", res.AbbrList(2).AddressInfo.Email.ToMailAddress)
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordGivesTheDevicesFault()
        ' Over HttpWebRequest the fault comes with HTTP 500, as a WebException whose reply is read.
        m_Controller.CommunicationLibrary = OpenAPIController.ComSelect.HttpWebRequest
        Assert.Null(ConfirmAdmin("wrong"))
        Assert.Equal(SoapController.ErrorCode.HttpInternalServerError, m_Controller.LastErrorCode)
        Assert.Equal("NG", m_Controller.Fault.detail.Result.ResultInfo)
        Assert.Equal("AppReqConfirmAdmin", m_Controller.Fault.detail.Result.FaultRequest)
        ' The fault's error details also reach the controller as an enum value, so callers need
        ' not parse the fault.
        Assert.Equal(CErrorDetails.OpenAPIErrorDetails.OpenApiPasswordMismatch, m_Controller.LastOpenApiError)

        ' The next command clears the fault of the last one.
        Assert.NotNull(ConfirmAdmin("12345678"))
        Assert.Null(m_Controller.Fault)
        ' The enum resets to NoError along with Fault.
        Assert.Equal(CErrorDetails.OpenAPIErrorDetails.NoError, m_Controller.LastOpenApiError)
    End Sub

    <Fact>
    Public Sub DeviceThatDoesNotAnswerGivesNothingAndTheTransportsError()
        ' Binding port 0 and stopping at once yields a port that very likely has no listener, so
        ' connecting is refused.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim controller As New OpenAPIController("127.0.0.1", port, "/OpenAPI-1-0", 1, 1, "openapi", "openapi")
        Assert.Null(controller.GetDeviceInfo(New CAppReqGetDeviceInfo))
        ' With the default communication library, a refused connection is reported as a socket
        ' communication error.
        Assert.Equal(SoapController.ErrorCode.SocketCommunicationError, controller.LastErrorCode)

        controller.CommunicationLibrary = OpenAPIController.ComSelect.HttpWebRequest
        controller.RetryCount = 2
        Assert.Null(controller.GetDeviceInfo(New CAppReqGetDeviceInfo))
        ' With HttpWebRequest, the same refusal reads as ConnectFailure even after retries. Fault
        ' stays Nothing because no reply was ever received.
        Assert.Equal(SoapController.ErrorCode.ConnectFailure, controller.LastErrorCode)
        Assert.Null(controller.Fault)
    End Sub

    <Fact>
    Public Sub GetCertificateLeavesOtherRequestsToTheConfirmPolicy()
        ' While GetCertificate's request waits on the device, a request on another thread still
        ' accepts only the certificates the user confirmed.
        Dim device As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        device.Start()
        Dim port As Integer = CType(device.LocalEndpoint, Net.IPEndPoint).Port
        ' This listener only accepts the connection and never answers, so GetCertificate's request
        ' stays waiting.
        Dim controller As New OpenAPIController("127.0.0.1", port, "/OpenAPI-1-0", 1, 1, "openapi", "openapi", True)
        Dim reader As New Threading.Thread(Sub() controller.GetCertificate())
        reader.Start()
        ' AcceptTcpClient returns once that request has connected, so the policy is checked while
        ' GetCertificate is still in progress.
        Using client As Net.Sockets.TcpClient = device.AcceptTcpClient()
            Assert.IsType(Of CAcceptConfirmPolicy)(Net.ServicePointManager.CertificatePolicy)
        End Using
        ' Disposing the client closes the connection, which ends the waiting request and lets the
        ' thread finish.
        reader.Join()
        device.Stop()
    End Sub

End Class

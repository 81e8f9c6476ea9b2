Imports DRADEVIO.OpenAPISDK.BaseLayer

''' <summary>
''' One access to one device over OpenAPI: the device's address and passwords, the device data it
''' reads into or writes from (TargetDevice), and the session steps every access shares (login,
''' device lock, request, unlock, logout), each written to the access's log file.
''' </summary>
Public MustInherit Class CAbstractMfpAccess

    Private Const NS_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const DESCRIPTION_URL As String = "http://{0}/OpenAPI/DeviceDescription/"
    Private Const DESCRIPTION_V6_URL As String = "http://[{0}]/OpenAPI/DeviceDescription/"

    ''' <summary>Device address: a name, an IPv4 or IPv6 address, or "name:port".</summary>
    Public Property HostAddress As String = ""
    ''' <summary>The name the device is registered under in the device list.</summary>
    Public Property RegisteredMfpName As String = ""
    ''' <summary>The device administrator's password (login).</summary>
    Public Property AdminPassword As String = ""
    ''' <summary>The OpenAPI user of the request header.</summary>
    Public Property OapUserName As String = ""
    Public Property OapPassword As String = ""
    ''' <summary>The device data read into or written from.</summary>
    Public Property TargetDevice As CDevice
    ''' <summary>The log file's name in the log folder; set by Execute.</summary>
    Public Property LogFileName As String = ""
    ''' <summary>True when the last Execute ran through.</summary>
    Public Property Result As Boolean
    ''' <summary>Request timeout in milliseconds.</summary>
    Public Property TimeOut As Integer = 60000
    ''' <summary>The device's system OID, as the device list holds it.</summary>
    Public Property SysOID As String = ""
    ''' <summary>The program's settings for the bulk functions.</summary>
    Public Property AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
    ''' <summary>True stops a write when the device's audit log is nearly full.</summary>
    Public Property AbortWithAuditLogNearFull As Boolean
    ''' <summary>The audit log's state when it stopped the access ("NearFull", "Full"), else Nothing.</summary>
    Public Property LogStatusString As String
    ''' <summary>The outcome on the device's second (VLAN) network.</summary>
    Public Property ResultVLAN As Boolean
    ''' <summary>The device's server certificate, when the access went over SSL.</summary>
    Public Property Certificate As System.Security.Cryptography.X509Certificates.X509Certificate
    ''' <summary>True when the source device of a bulk copy is reached over its second (VLAN) network.</summary>
    Public Shared Property VLANDeviceSource As Boolean
    ''' <summary>True when a device's second (VLAN) network may be a bulk copy's destination.</summary>
    Public Shared Property NW2AsDestinationSupported As Boolean
    ''' <summary>Which network of the device the access reads or writes.</summary>
    Public Property TypeOfOperation As CDevice.VLANCase
    ''' <summary>The addresses of the checked devices whose second (VLAN) network is in use.</summary>
    Public ReadOnly Property VLANEnabledDeviceList As New List(Of String)
    ''' <summary>True when the device takes eight-digit track numbers.</summary>
    Public Property CanEightDigits As Boolean
    ''' <summary>True when a write that went through has something the user should look at.</summary>
    Public Property DispWarning As Boolean
    ''' <summary>True when the devices of the job include one with a PKI card.</summary>
    Public Property IncludePKIDevice As Boolean

    ''' <summary>
    ''' True when a device may have a second (VLAN) network, so that CDeviceVLANSupportConfirm asks
    ''' it: any device whose system OID is known; the device's own answer decides.
    ''' </summary>
    Public Shared Function IsVLANSupportedDevice(ByVal sysOID As String) As Boolean
        Return Not String.IsNullOrEmpty(sysOID)
    End Function

    ''' <summary>How far the access has got (0 to 100), with the device's address.</summary>
    Public Event OnProgressEvent(ByVal hostAddress As String, ByVal progressValue As Double)

    Protected Sub RaiseProgress(ByVal progressValue As Double)
        RaiseEvent OnProgressEvent(HostAddress, progressValue)
    End Sub

    Protected m_LogFolder As String
    Protected m_Req As AppRequest.AppRequest
    Protected m_AuthKey As String = ""
    Protected m_LockKey As String = ""
    ''' <summary>The ErrorDetails of the last fault, "" when none.</summary>
    Protected m_ErrorDetails As String = ""
    Private m_Version As New DataModels.ExVersion With {.Major = 3, .Minor = 2}
    ''' <summary>The OpenAPI port and SSL use that the device description gives.</summary>
    Private m_Port As Integer = 50001
    Private m_Ssl As Boolean
    Private m_Log As StringBuilder

    Protected Sub New(ByVal logFolder As String)
        m_LogFolder = logFolder
    End Sub

    ''' <summary>Runs the access; False when a step failed (see the log).</summary>
    Public MustOverride Function Execute() As Boolean

#Region "session"
    ''' <summary>
    ''' Logs in (and locks the device when withLock), runs steps, then unlocks and logs out whatever
    ''' the steps gave; the outcome is Result and the log is saved.
    ''' </summary>
    Protected Function RunAccess(ByVal title As String, ByVal withLock As Boolean, ByVal steps As Func(Of Boolean)) As Boolean
        StartLog(title)
        RaiseProgress(0)
        Dim success As Boolean = False
        If InitAppReq() AndAlso Login() Then
            RaiseProgress(10)
            If Not withLock OrElse EnterDeviceLock() Then
                RaiseProgress(20)
                success = (Not withLock OrElse AuditLogAllowsWrite()) AndAlso steps()
                If withLock Then success = ExitDeviceLock() AndAlso success
            End If
            success = Logout() AndAlso success
        End If
        Return Finish(success)
    End Function

    Protected Function Finish(ByVal success As Boolean) As Boolean
        RaiseProgress(100)
        Result = success
        WriteLog("Result", success)
        SaveLog()
        Return success
    End Function

    ''' <summary>
    ''' Reads the device's OpenAPI version from its description and prepares the request. An
    ''' address-less device, or one whose description cannot be read, fails.
    ''' </summary>
    Protected Function InitAppReq() As Boolean
        If String.IsNullOrEmpty(HostAddress) Then
            WriteLog("InitAppReq", False, "no address")
            Return False
        End If
        Try
            Dim url As String = If(HostAddress.Split(":"c).Length > 2, DESCRIPTION_V6_URL, DESCRIPTION_URL)
            Dim doc As XmlDocument = Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(url, HostAddress), TimeOut)
            Dim major As XmlNode = doc.SelectSingleNode("//*[local-name()='Configuration']/*[local-name()='Version']/*[local-name()='Major']")
            Dim minor As XmlNode = doc.SelectSingleNode("//*[local-name()='Configuration']/*[local-name()='Version']/*[local-name()='Minor']")
            If major IsNot Nothing Then m_Version.Major = Convert.ToInt16(major.InnerText)
            If minor IsNot Nothing Then m_Version.Minor = Convert.ToInt16(minor.InnerText)
            Dim portNo As XmlNode = doc.SelectSingleNode("//*[local-name()='OpenApiConfiguration']/*[local-name()='PortNo']")
            Dim ssl As XmlNode = doc.SelectSingleNode("//*[local-name()='OpenApiConfiguration']/*[local-name()='Ssl']")
            If portNo IsNot Nothing Then m_Port = Convert.ToInt32(portNo.InnerText)
            If ssl IsNot Nothing Then m_Ssl = Convert.ToBoolean(ssl.InnerText)
        Catch ex As Exception
            WriteLog("GetOpenApiVersion", False, ex.Message)
            Return False
        End Try
        m_Req = New AppRequest.AppRequest(HostAddress, m_Port, m_Ssl, OapUserName, OapPassword, m_Version)
        m_Req.Timeout = TimeOut
        WriteLog("GetOpenApiVersion", True, m_Version.Major & "." & m_Version.Minor)
        Return True
    End Function

    Protected Function Login() As Boolean
        m_AuthKey = ""
        Dim reply As XmlDocument = Send("AppReqLogin", String.Format( _
            "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>60</TimeOut></AppReqLogin>", _
            Escape(AdminPassword)))
        If reply Is Nothing Then Return False
        m_AuthKey = TextOf(reply, "//AuthKey")
        Return m_AuthKey <> ""
    End Function

    Protected Function Logout() As Boolean
        Return Send("AppReqLogout", String.Format( _
            "<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", m_AuthKey)) IsNot Nothing
    End Function

    ''' <summary>Locks the device for this access; fails while another holds the lock.</summary>
    Protected Function EnterDeviceLock() As Boolean
        m_LockKey = ""
        Dim reply As XmlDocument = Send("AppReqEnterDeviceLock", String.Format( _
            "<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><TimeOut>60</TimeOut></AppReqEnterDeviceLock>", _
            m_AuthKey))
        If reply Is Nothing Then Return False
        m_LockKey = TextOf(reply, "//LockKey")
        Return m_LockKey <> ""
    End Function

    ''' <summary>
    ''' The device's audit log before a write: "Full" stops it, and "NearFull" when
    ''' AbortWithAuditLogNearFull is set (LogStatusString keeps the state that stopped it). A device
    ''' that keeps no audit log (GeneralNotSupported) passes.
    ''' </summary>
    Protected Function AuditLogAllowsWrite() As Boolean
        Dim reply As XmlDocument = Send("AppReqGetLogStatus", String.Format( _
            "<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>", m_AuthKey))
        If reply Is Nothing Then Return m_ErrorDetails = "GeneralNotSupported"
        Dim status As String = TextOf(reply, "//*[local-name()='AuditLog']")
        If status = "Full" OrElse (status = "NearFull" AndAlso AbortWithAuditLogNearFull) Then
            LogStatusString = status
            WriteLog("AuditLog", False, status)
            Return False
        End If
        Return True
    End Function

    Protected Function ExitDeviceLock() As Boolean
        Return Send("AppReqExitDeviceLock", String.Format( _
            "<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", _
            m_AuthKey, m_LockKey)) IsNot Nothing
    End Function

    ''' <summary>
    ''' Sends one message (with the file at attachPath when given) and returns the reply, or
    ''' Nothing for a fault or a failed connection; either is logged under the message's name.
    ''' </summary>
    Protected Function Send(ByVal msgName As String, ByVal body As String, Optional ByVal attachPath As String = Nothing) As XmlDocument
        Dim stepName As String = msgName.Substring("AppReq".Length)
        Try
            Dim response As String
            If attachPath Is Nothing Then
                response = m_Req.Request(msgName, 0, 0, body)
            Else
                response = m_Req.Request(msgName, 0, 0, body, attachPath, True)
            End If
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(response)
            Dim nsm As New XmlNamespaceManager(doc.NameTable)
            nsm.AddNamespace("env", NS_SOAP_ENV)
            If doc.SelectSingleNode("//env:Fault", nsm) IsNot Nothing Then
                m_ErrorDetails = TextOf(doc, "//*[local-name()='ErrorDetails']")
                WriteLog(stepName, False, m_ErrorDetails)
                Return Nothing
            End If
            WriteLog(stepName, True)
            Return doc
        Catch ex As Exception
            m_ErrorDetails = ex.Message
            WriteLog(stepName, False, ex.Message)
            Return Nothing
        End Try
    End Function
#End Region

#Region "log"
    ''' <summary>Starts the log of this access: &lt;address&gt;_&lt;time&gt;.log in the log folder.</summary>
    Protected Sub StartLog(ByVal title As String)
        m_Log = New StringBuilder
        LogFileName = String.Format("{0}_{1:yyyyMMddHHmmssfff}.log", HostAddress.Replace(":"c, "_"c), DateTime.Now)
        m_Log.AppendLine(title & " " & RegisteredMfpName & " (" & HostAddress & ")")
    End Sub

    Protected Sub WriteLog(ByVal stepName As String, ByVal success As Boolean, Optional ByVal detail As String = "")
        If m_Log Is Nothing Then Return
        m_Log.AppendLine(String.Format("{0:yyyy/MM/dd HH:mm:ss} {1} {2} {3}", DateTime.Now, stepName, If(success, "OK", "NG"), detail).TrimEnd())
    End Sub

    ''' <summary>Writes the log to the log folder; a folder that cannot be written keeps no log.</summary>
    Protected Sub SaveLog()
        If m_Log Is Nothing OrElse String.IsNullOrEmpty(m_LogFolder) Then Return
        Try
            Directory.CreateDirectory(m_LogFolder)
            File.WriteAllText(Path.Combine(m_LogFolder, LogFileName), m_Log.ToString(), Encoding.UTF8)
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Protected Shared Function TextOf(ByVal node As XmlNode, ByVal xpath As String) As String
        Dim found As XmlNode = node.SelectSingleNode(xpath)
        Return If(found Is Nothing, "", found.InnerText)
    End Function

    Protected Shared Function Escape(ByVal value As String) As String
        Return System.Security.SecurityElement.Escape(If(value, ""))
    End Function

End Class

' Exercises the OpenAPI base layer against an in-process device server loaded from device.xml,
' with a fresh server and temp folder for each test. Send takes the message name from the body's
' first tag and posts it through AppRequest, optionally with a file path for an upload or a
' download. Read evaluates XPath with the SOAP envelope bound to env and the service namespace
' bound to m. Most tests log in for an AuthKey and enter the download lock for a LockKey before
' they change settings, lists, photos or packages. Further tests cover device callbacks through
' DevReqManager, the device description over HTTP, and a request timeout.
Imports System.Net.Sockets
Imports System.Threading
Imports DRADEVIO.OpenAPISDK.BaseLayer

''' <summary>
''' The OpenAPI base layer (AppRequest, DeviceDescription, DevReqManager) against the stand-in
''' device, with the request bodies of SdkLib V34 and the XPath its CMessageUtility reads replies by
''' (IsAck: no env:Fault; ExtractAuthKey: //AuthKey; ExtractLockKey: //LockKey; GetFault:
''' env:Fault/detail/m:Result/*).
''' </summary>
Public Class OpenApiTests
    Implements IDisposable

    ''' <summary>
    ''' Only the fault's Result element is matched in this namespace. The other XPath expressions
    ''' use unprefixed names, which match only elements with no namespace.
    ''' </summary>
    Private Const NS As String = "http://www.dradevio.com/service/OpenAPI-3-4"
    ''' <summary>
    ''' {0} takes the admin password; the tests pass a right one and a wrong one.
    ''' </summary>
    Private Const LOGIN_BODY As String = "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>60</TimeOut></AppReqLogin>"

    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device.xml"))
    Private ReadOnly m_Req As AppRequest.AppRequest
    ''' <summary>
    ''' The GUID in N format gives each test instance its own folder, so runs never share files.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "OpenApiSdkTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        m_Device.Start(0)
        Directory.CreateDirectory(m_Folder)
        Dim version As New DataModels.ExVersion
        version.Major = 3
        version.Minor = 4
        ' As in the device list: the host address carries the stand-in's port; 50001 is the SdkLibs' default.
        m_Req = New AppRequest.AppRequest("127.0.0.1:" & m_Device.Port, 50001, False, "", "", version)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    Private Function Send(ByVal body As String, Optional ByVal file As String = Nothing) As XmlDocument
        ' This takes the root tag's name. For "<AppReqLogin>…" the first '>' is at index 12, so
        ' Substring(1, 11) gives AppReqLogin. A root tag with attributes would break this.
        Dim msgName As String = body.Substring(1, body.IndexOf(">"c) - 1)
        Dim doc As New XmlDocument
        If file Is Nothing Then
            doc.LoadXml(m_Req.Request(msgName, 0, 1000, body))
        Else
            ' The same overload uploads an existing file and also writes a downloaded one to the
            ' path, as the photo test shows.
            doc.LoadXml(m_Req.Request(msgName, 0, 1000, body, file, True))
        End If
        Return doc
    End Function

    Private Shared Function Read(ByVal doc As XmlDocument, ByVal xpath As String) As String
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("env", "http://schemas.xmlsoap.org/soap/envelope/")
        nsmgr.AddNamespace("m", NS)
        Dim node As XmlNode = doc.SelectSingleNode(xpath, nsmgr)
        ' A missing node gives Nothing rather than an exception, so callers can assert that an
        ' element is absent.
        Return If(node Is Nothing, Nothing, node.Value)
    End Function

    Private Shared Function IsAck(ByVal doc As XmlDocument) As Boolean
        ' Any reply without a fault code counts as an acknowledgement, whatever else it holds.
        Return Read(doc, "//env:Fault/faultcode/text()") Is Nothing
    End Function

    Private Shared Function ErrorDetails(ByVal doc As XmlDocument) As String
        Return Read(doc, "//env:Fault/detail/m:Result/ErrorDetails/text()")
    End Function

    Private Function Login() As String
        ' Gives Nothing when login fails, because Read does.
        Return Read(Send(String.Format(LOGIN_BODY, "12345678")), "//AuthKey/text()")
    End Function

    Private Function EnterLock(ByVal authKey As String) As XmlDocument
        ' Each call asks for a new download lock, and a second request while one is held is
        ' refused.
        Return Send(String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType></AppReqEnterDeviceLock>", authKey))
    End Function

    <Fact>
    Public Sub LoginReplyCarriesTheAuthKeyThatLaterRequestsNeed()
        Dim reply As XmlDocument = Send(String.Format(LOGIN_BODY, "12345678"))
        Assert.True(IsAck(reply))
        Dim authKey As String = Read(reply, "//AuthKey/text()")
        Assert.False(String.IsNullOrEmpty(authKey))

        Dim status As String = "<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>"
        Assert.Equal("Normal", Read(Send(String.Format(status, authKey)), "//AuditLog/text()"))
        ' A made-up key is refused with AuthKeyMismatch, in the error details that ErrorDetails
        ' reads.
        Assert.Equal(OpenApiDevice.DeviceState.AuthKeyMismatch, ErrorDetails(Send(String.Format(status, "made-up"))))

        Assert.True(IsAck(Send(String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", authKey))))
        ' After logout the once-valid key is refused the same way, so the session has ended on the
        ' device.
        Assert.Equal(OpenApiDevice.DeviceState.AuthKeyMismatch, ErrorDetails(Send(String.Format(status, authKey))))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordGivesTheFaultThatGetFaultReads()
        Dim reply As XmlDocument = Send(String.Format(LOGIN_BODY, "wrong"))
        Assert.False(IsAck(reply))
        ' The fault code is compared as the text the device writes, prefix included.
        Assert.Equal("SOAP-ENV:Client", Read(reply, "//env:Fault/faultcode/text()"))
        Assert.Equal("NG", Read(reply, "//env:Fault/detail/m:Result/ResultInfo/text()"))
        Assert.Equal("AppReqLogin", Read(reply, "//env:Fault/detail/m:Result/FaultRequest/text()"))
        Assert.Equal("OpenApiPasswordMismatch", ErrorDetails(reply))
        ' A failed login carries no AuthKey at all.
        Assert.Null(Read(reply, "//AuthKey/text()"))
    End Sub

    <Fact>
    Public Sub SettingWrittenBySetIsReturnedByTheNextGet()
        Dim authKey As String = Login()
        ' Writes need both keys, so every writing test logs in and enters the lock first.
        Dim lockKey As String = Read(EnterLock(authKey), "//LockKey/text()")
        Dim setDate As String = "<AppReqSetDevicePermanentSetting><RequestItem>DateTime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" &
                                "<DateTime><Time><Year>2030</Year><Month>7</Month></Time></DateTime></AppReqSetDevicePermanentSetting>"
        Assert.True(IsAck(Send(String.Format(setDate, authKey, lockKey))))

        Dim getItem As String = "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>{1}</RequestItem></AppReqGetDevicePermanentSetting>"
        Dim reply As XmlDocument = Send(String.Format(getItem, authKey, "DateTime"))
        Assert.Equal("2030", Read(reply, "//DateTime/Time/Year/text()"))
        ' Day was left out of the Set and is absent from the Get, so only the sent fields are
        ' stored.
        Assert.Null(Read(reply, "//DateTime/Time/Day/text()"))
        ' An item the device does not keep is refused, as the load sequences expect of a device.
        Assert.Equal(OpenApiDevice.DeviceState.NotSupported, ErrorDetails(Send(String.Format(getItem, authKey, "Alert"))))
    End Sub

    <Fact>
    Public Sub ListEntriesAreSetByKeyPagedFilteredAndDeleted()
        Dim authKey As String = Login()
        Dim lockKey As String = Read(EnterLock(authKey), "//LockKey/text()")
        Dim setTrack As String = "<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>false</Auto><OverWrite>true</OverWrite></CreateCondition><LockKey>{1}</LockKey>" &
                                 "<Track><TrackID>{2}</TrackID><TrackType>Private</TrackType><TrackName>{3}</TrackName></Track></AppReqSetTrackSetting>"
        Assert.True(IsAck(Send(String.Format(setTrack, authKey, lockKey, "3", "Stores"))))
        ' The tracks are added out of order, ID 3 first and then ID 2.
        Assert.True(IsAck(Send(String.Format(setTrack, authKey, lockKey, "2", "Lab 2"))))

        Dim getTracks As String = "<AppReqGetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type>" &
                                  "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></TrackListCondition></AppReqGetTrackSetting>"
        Dim names As List(Of String) = Send(String.Format(getTracks, authKey, 1, 100)).SelectNodes("//Track/TrackName").Cast(Of XmlNode).Select(Function(n) n.InnerText).ToList()
        ' The listing comes back in ID order, not insertion order, with the entry already in
        ' device.xml first.
        Assert.Equal({"Office", "Lab 2", "Stores"}, names)
        Dim page As XmlDocument = Send(String.Format(getTracks, authKey, 2, 1))
        ' Offsets are 1-based: Start 2 with Length 1 returns only the second entry, which is ID 2.
        Assert.Equal("2", Assert.Single(page.SelectNodes("//Track/TrackID").Cast(Of XmlNode)).InnerText)

        Dim getUsers As String = "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType>" &
                                 "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition></UserListCondition></AppReqGetUserAuthSetting>"
        ' The user list is filtered by UserType and cut to one entry by the same offset paging.
        Assert.Equal("Public", Assert.Single(Send(String.Format(getUsers, authKey)).SelectNodes("//AuthUserSetting/UserName").Cast(Of XmlNode)).InnerText)

        Dim deleteTrack As String = "<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqDeleteTrack>"
        Assert.True(IsAck(Send(String.Format(deleteTrack, authKey, lockKey, "3"))))
        ' Deleting the same ID again fails with NotFound, and the full listing drops from three
        ' tracks to two.
        Assert.Equal(OpenApiDevice.DeviceState.NotFound, ErrorDetails(Send(String.Format(deleteTrack, authKey, lockKey, "3"))))
        Assert.Equal(2, Send(String.Format(getTracks, authKey, 1, 100)).SelectNodes("//Track").Count)
    End Sub

    <Fact>
    Public Sub DeviceLockIsHeldByOneLockKeyAtATime()
        Dim authKey As String = Login()
        Dim reply As XmlDocument = EnterLock(authKey)
        Dim lockKey As String = Read(reply, "//LockKey/text()")
        Assert.False(String.IsNullOrEmpty(lockKey))
        ' A second EnterLock fails with DeviceLocked even for the same AuthKey while the first
        ' LockKey holds the lock.
        Assert.Equal(OpenApiDevice.DeviceState.DeviceLocked, ErrorDetails(EnterLock(authKey)))

        Dim deleteAll As String = "<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteAbbr>"
        ' A command that needs the lock but quotes any other key is refused with LockKeyMismatch.
        Assert.Equal(OpenApiDevice.DeviceState.LockKeyMismatch, ErrorDetails(Send(String.Format(deleteAll, authKey, "other"))))

        Dim exitLock As String = "<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>"
        Assert.True(IsAck(Send(String.Format(exitLock, authKey, lockKey))))
        ' After ExitDeviceLock, a new lock can be taken at once.
        Assert.False(String.IsNullOrEmpty(Read(EnterLock(authKey), "//LockKey/text()")))
    End Sub

    <Fact>
    Public Sub FileSentWithARequestArrivesWholeAndComesBack()
        Dim authKey As String = Login()
        Dim lockKey As String = Read(EnterLock(authKey), "//LockKey/text()")
        ' VB array bounds are inclusive, so this holds 70001 bytes; that length is sent as
        ' PhotoSize and must come back in the reply.
        Dim photo(70000) As Byte
        ' The fixed seed makes the photo's content the same on every run.
        Dim random As New Random(12)
        random.NextBytes(photo)
        photo(100) = 13 : photo(101) = 10 : photo(102) = 45 : photo(103) = 45
        Dim upload As String = Path.Combine(m_Folder, "abbrphototemp_1.bin")
        File.WriteAllBytes(upload, photo)
        Dim setPhoto As String = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>1</AddressNo><PhotoSize>{2}</PhotoSize></AppReqSetPhotoData>",
                                               authKey, lockKey, photo.Length)
        Assert.True(IsAck(Send(setPhoto, upload)))

        Dim getPhoto As String = "<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>"
        Dim download As String = Path.Combine(m_Folder, "download.bin")
        Dim reply As XmlDocument = Send(String.Format(getPhoto, authKey, 1), download)
        Assert.Equal(photo.Length.ToString(), Read(reply, "//PhotoSize/text()"))
        ' The downloaded file must match the uploaded bytes exactly, so the transfer neither cut
        ' nor altered any part.
        Assert.Equal(photo, File.ReadAllBytes(download))

        Dim missing As String = Path.Combine(m_Folder, "missing.bin")
        ' No photo is stored at address 2, so the request fails and no download file is created.
        Assert.False(IsAck(Send(String.Format(getPhoto, authKey, 2), missing)))
        Assert.False(File.Exists(missing))
    End Sub

    <Fact>
    Public Sub PackageResultsReachTheListenerThatWaitsForThem()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        ' Binding port 0 and releasing it at once finds a free port for DevReqManager's own
        ' callback listener.
        Dim callbackPort As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()

        Dim results As New List(Of String)
        Dim finished As New ManualResetEventSlim(False)
        Dim device As New DataModels.DeviceNetDescription
        ' As 046 registers it: toIpAddress of a host address that carries a port gives it back as it is.
        device.IPAddress = "127.0.0.1:" & m_Device.Port
        Dim manager As DevRequest.DevReqManager = DevRequest.DevReqManagerFactory.CreateInstance()
        manager.SetCallBackTimeout(10000)
        manager.IsSSL = False
        ' The handler may run on another thread, which is why it locks results and signals an
        ' event that the test waits on.
        manager.AddDevReqCallback("DevRptSetPackageDataResult",
            Sub(sender, e)
                Dim doc As New XmlDocument
                doc.LoadXml(e.OpenAPIMessage.OuterXml)
                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", NS)
                Dim result As XmlNode = doc.SelectSingleNode("//m:DevRptSetPackageDataResult", nsmgr)
                SyncLock results
                    results.Add(e.DeviceInfo.IPAddress & " " & result.SelectSingleNode("RequestItem").InnerText & " " &
                                result.SelectSingleNode("FileID").InnerText & " " & result.SelectSingleNode("ResultInfo/Result").InnerText)
                End SyncLock
                ' The report with FileID 9999 is the last one the test expects, so it releases the
                ' wait.
                If result.SelectSingleNode("FileID").InnerText = "9999" Then finished.Set()
            End Sub, device, callbackPort)
        Try
            Dim authKey As String = Login()
            Dim lockKey As String = Read(EnterLock(authKey), "//LockKey/text()")
            Dim package As String = Path.Combine(m_Folder, "tmppkga0")
            File.WriteAllText(package, "@End" & vbCrLf)
            Dim setPackage As String = "<AppReqSetPackageData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>Abbr</RequestItem>" &
                                       "<ReportInfo><Enable>On</Enable><Address>127.0.0.1</Address><PortNo>{2}</PortNo></ReportInfo><Operation>Add</Operation><FileFormat>Csv</FileFormat><StartFlag>{3}</StartFlag><FileID>{4}</FileID></AppReqSetPackageData>"
            ' StartFlag Off hands over the package file without starting, so no report may have
            ' arrived yet. The second request, with StartFlag On and no file, starts the
            ' processing.
            Assert.True(IsAck(Send(String.Format(setPackage, authKey, lockKey, callbackPort, "Off", 1), package)))
            Assert.Empty(results)
            Assert.True(IsAck(Send(String.Format(setPackage, authKey, lockKey, callbackPort, "On", 2))))

            Assert.True(finished.Wait(10000))
            ' Each report carries the registered device address, so the callback can tell which
            ' device sent it.
            Assert.Equal({device.IPAddress & " Abbr 1 Success", device.IPAddress & " Abbr 9999 Success"}, results)
        Finally
            ' In Finally, the callback is removed even when an assertion fails, so its listener
            ' does not outlive the test.
            manager.DelDevReqCallback("DevRptSetPackageDataResult", device, callbackPort)
        End Try
        ' With its last handler gone the port is free again.
        Dim again As New TcpListener(IPAddress.Any, callbackPort)
        again.Start()
        again.Stop()
    End Sub

    <Fact>
    Public Sub DescriptionGivesTheVersionsAndThePortToUse()
        Dim doc As XmlDocument = Discovery.DeviceDescription.GetDeviceCapabilityByHttp(
            String.Format("http://127.0.0.1:{0}/OpenAPI/DeviceDescription/", m_Device.Port), 5000, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
        Dim mgr As New XmlNamespaceManager(doc.NameTable)
        mgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")
        ' The description must advertise the server's actual port and SSL off, so a client
        ' connects where the server really listens.
        Assert.Equal(m_Device.Port.ToString(), doc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", mgr).Value)
        Assert.Equal("false", doc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", mgr).Value)
        ' Each ProtocolVersion's first two child nodes are joined with a dot, so major 3 and minor
        ' 4 give 3.4.
        Assert.Contains("3.4", doc.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion", mgr).Cast(Of XmlNode).Select(Function(v) v.ChildNodes(0).InnerText & "." & v.ChildNodes(1).InnerText))
    End Sub

    <Fact>
    Public Sub RequestThatGetsNoReplyTimesOut()
        ' This listener is started but never accepts or answers, so a request to it can only time
        ' out.
        Dim silent As New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        Try
            Dim version As New DataModels.ExVersion
            version.Major = 3
            version.Minor = 4
            ' Here the port is passed separately, unlike the host-with-port form used in the
            ' constructor.
            Dim req As New AppRequest.AppRequest("127.0.0.1", CType(silent.LocalEndpoint, IPEndPoint).Port, False, "", "", version)
            req.Timeout = 500
            Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
            Assert.Throws(Of WebException)(Function() req.Request("AppReqLogin", 0, 0, String.Format(LOGIN_BODY, "12345678")))
            ' The 10-second bound checks that the 500 ms Timeout was applied rather than a much
            ' longer default.
            Assert.True(watch.ElapsedMilliseconds < 10000)
        Finally
            silent.Stop()
        End Try
    End Sub

End Class

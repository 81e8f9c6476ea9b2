' Reads, creates and writes this plug-in's encrypted local device files, each a backup container
' whose first MFP entry holds one device. SaveLocalFile either builds a new device from defaults
' plus three choices made in a modal dialog (createNewDeviceData), or re-saves an existing 4.0
' file of the same model under a new name and key. WriteToLocalFile rewrites the edit flags of an
' edited device, numbers its users and tracks, creates boxes and saves it to the data folder;
' ExportToFile saves a trimmed copy to any file, and WriteToCacheFile saves a cache container
' while keeping the device's data objects. GetDeviceData, LoadLocalFile and ImportLocalFile read
' the device back, and differ in how much they check and in whether they return a copy. Every
' member is Shared, there are no fields, and every read and write goes through CBackupDataFactory
' with a key the caller supplies.
Imports DRADEVIO.bt.psa.v4.BackupV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Common


Namespace MainControl
''' <summary>
''' Holds only Shared functions and no fields, so it is used without an instance and nothing is
''' shared between calls.
''' </summary>
Public Class CLocalFileConctol


    ''' <summary>
    ''' Returns True only when a container was written to saveFileName. An empty loadFilename starts
    ''' a new file and opens the settings dialog before anything is saved. Any other name is loaded
    ''' with loadCryptoKey and written back under saveCryptoKey, which is how an existing file gets
    ''' a new name or key.
    ''' </summary>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
        Dim cc As CCommonBackupContainer

        ' Only the exact empty string selects the new-file path; a Nothing name reaches Equals on
        ' a null reference and throws instead of being treated as new.
        If loadFilename.Equals("") Then
            'Create New
            Dim newDevice As CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)

            ' createNewDeviceData above blocks on the modal settings dialog until the user closes
            ' it. The container then pairs the management info, converted by CConvertUtil, with
            ' the new device.
            cc = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), newDevice)

            ' The result is the save result itself, so False on this path means the write failed;
            ' no version or model check applies to a new file.
            Return CBackupDataFactory.SaveWithCryptoTo(cc, saveFileName, saveCryptoKey)
        Else
            'Load File
            cc = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            ' A failed load returns False before the header is read, so the header tests below
            ' never run on Nothing.
            If cc Is Nothing Then
                Return False                                                        'ファイルロード失敗はありえる
            End If

            'Version Check
            If cc.FileHeader.FileFormatVersion.Equals("4.0") = True AndAlso cc.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                ' Both tests must hold: the format version is exactly "4.0" and the header's
                ' SysObjectID equals the connected model's. For example, a file with version "4.0"
                ' but another model's SysObjectID falls through to the False below. A matching
                ' container is written as loaded, and only the file name and key change.
                Return CBackupDataFactory.SaveWithCryptoTo(cc, saveFileName, saveCryptoKey)
            End If

            ' A file with any format version other than "4.0" or another model (another plug-in's file) is not written, and the call returns
            ' False.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns a copy of the first device in the file, or Nothing when the file does not load or
    ''' when the MFP list, its first entry or that entry's integrated data is missing. Device itself
    ''' is not tested, so integrated data holding no device throws at the Copy call.
    ''' </summary>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
        Dim cc As CCommonBackupContainer

        Dim retDevice As CDevice

        'Load File
        cc = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

        If cc Is Nothing Then
            Return Nothing                                                      'ファイルロード失敗はありえる
        End If

        ' ElseIf stops at the first test that matches: Count is read only when the list exists,
        ' Item(0) only when Count is at least one, and IntegratedMfpData only when that item
        ' exists.
        If cc.MfpDataList Is Nothing Then
            Return Nothing
        ElseIf cc.MfpDataList.Count = 0 Then
            Return Nothing
        ElseIf cc.MfpDataList.Item(0) Is Nothing Then
            Return Nothing
        ElseIf cc.MfpDataList.Item(0).IntegratedMfpData Is Nothing Then
            Return Nothing
        End If

        ' Validation移動に伴い、ここでClone取得必要
        retDevice = cc.MfpDataList.Item(0).IntegratedMfpData.Device.Copy

        ' The caller gets the copy, so edits to it do not reach the container loaded here.
        Return retDevice
    End Function

    ''' <summary>
    ''' Loads the device file named by the management info from the data folder and returns its
    ''' first device itself, not a copy. The path is plain concatenation: folder "data\" with
    ''' LocalFileName "a.dat" gives "data\a.dat", while "data" would give "dataa.dat", so the folder
    ''' string must end with a separator.
    ''' </summary>
    Public Shared Function LoadLocalFile( _
        ByVal _DataFolderPath As String, _
        ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
        ByVal cryptoKey As String) As CDevice

        Dim cc As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath + _DeviceManagementInfo.LocalFileName, cryptoKey)
        ' Only a failed load is checked here. The MFP list and its first entry must be present,
        ' because an empty list makes Item(0) throw.
        If cc Is Nothing Then
            Return Nothing
        End If

        Return cc.MfpDataList.Item(0).IntegratedMfpData.Device

    End Function

    ''' <summary>
    ''' Builds a new device with default settings. It asks the user through FLocalFileSettingMs2 for
    ''' three selections, fills identity from the management info, and creates the fixed-size slot
    ''' lists the device file uses. Everything goes into DeviceDataB02. The dialog result is not
    ''' read, so however the dialog is closed, the device is built from whatever selections it
    ''' reports.
    ''' </summary>
    Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
        ByVal _HelpFolderPath As String) As CDevice

        Dim newDevice As CDevice = New CDevice()

        Dim deviceAuthMethodType As FLocalFileSettingMs2.DeviceAuthMethodType
        Dim securityLevelType As FLocalFileSettingMs2.SecurityLevelType
        Dim sipFaxType As FLocalFileSettingMs2.SipFaxType

        ' The help folder path is passed to the dialog's constructor; this method does nothing
        ' else with it.
        Dim dialog As FLocalFileSettingMs2 = New FLocalFileSettingMs2(_HelpFolderPath)

        With dialog
            ' ShowDialog returns only after the dialog closes, so the three selections read next
            ' are final.
            .ShowDialog()
            deviceAuthMethodType = .SelectDeviceAuthMethodType
            securityLevelType = .SelectSecurityLevelType
            sipFaxType = .SelectSipFaxType
        End With
        ' Disposed only after its three values were copied out into locals.
        dialog.Dispose()

        With newDevice
            ' Identity fields come straight from the management info, so a new file carries the
            ' model, name and addresses of the device it was created for.
            .HostAddress = _DeviceManagementInfo.HostAddress
            .MacAddress = _DeviceManagementInfo.MacAddress
            .SysName = _DeviceManagementInfo.SysName
            .FWVersion = _DeviceManagementInfo.FWVersion
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
            .SysObjectId = _DeviceManagementInfo.SysObjectId                    'Server Don't Use
            .ModelName = _DeviceManagementInfo.ModelName                        'Solver Don't Use
            ' Flags in this data tree are stored as strings; True.ToString gives "True".
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.CopyInfo = True.ToString
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Fax = True.ToString
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Fax2 = True.ToString
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Print = True.ToString
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Scan = True.ToString
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed = True.ToString

            'AuthCapabilities Initialize
            .DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "800"
            .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"

            ' <Memo> Initialize of "AuthenticationServerInfoList" is executed at the following.

            .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
            ' Together with the abbreviation maximum above, these match the loop bounds further
            ' down: 2000 abbreviation slots, 100 group slots and 400 program key slots.
            .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
            .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

        End With

        ' Email content and subject default to entry "1". That entry exists because the content
        ' and subject lists below are filled with numbers "1" to "10".
        With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode
            .Email.ContentNo = "1"
            .Email.SubjectNo = "1"
        End With

        ' Each of the three address books gets one NotRegistered slot per number. Each list then
        ' holds as many entries as its maximum, and the slot for a number sits at position number
        ' minus one.
        With newDevice.DeviceDataB02.Address
            'アドレス帳(短縮)作成
            For index As Integer = 1 To 2000
                Dim abbr As New Device.Address.CAbbr()
                ' "D3" pads to at least three digits: 1 becomes "001", 42 becomes "042", and 2000
                ' stays "2000".
                abbr.AbbrNo = index.ToString("D3")
                abbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                ' NotRegistered marks an empty slot. This is the same state WriteToLocalFile gives a
                ' deleted entry.
                .AbbrCollection.Add(abbr.Copy)
            Next

            'グループアドレス帳作成
            For index As Integer = 1 To 100
                Dim groupabbr As New Device.Address.CGroupAbbr()
                groupabbr.GroupAbbrNo = index.ToString("D3")
                groupabbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                ' A copy is added, as with the abbreviation slots above.
                .GroupAbbrCollection.Add(groupabbr.Copy)
            Next

            'プログラムキー
            For index As Integer = 1 To 400
                Dim programKey As New Device.Address.CProgramKey()
                ' Same padding as AbbrNo: key 7 becomes "007" and key 400 stays "400".
                programKey.KeyNo = index.ToString("D3")
                programKey.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                .ProgramKeyCollection.Add(programKey.Copy)
            Next
        End With

        ' Device.UserAuth 'CAuthentication 'UserAuth ‘認証設定項目認証モード.認証モードServer
        With newDevice.DeviceDataB02.Authentication
            ' AuthType is always "Device" in a new file; only TrackType depends on the dialog.
            .AuthSetting.AuthMode.AuthType = "Device"

            ' With no device auth method chosen, tracks use account passwords. With any method
            ' chosen, tracking runs with user authentication.
            If deviceAuthMethodType = FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            Else
                .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
            End If

            With .AuthSetting.AuthMode.ServerSetting
                ' Server "1" is the default. The loop below creates Index "1" to "20", so that
                ' server always exists in a new file.
                .[DefaultServer] = "1"

                For indexServer As Integer = 1 To 20
                    Dim servadr As New Device.UserAuth.Parameter.CAuthenticationServerInfo()
                    ' Index is the plain number without padding, unlike the address book numbers:
                    ' server 5 gets "5", not "005".
                    servadr.[Index] = indexServer.ToString
                    .AuthenticationServerInfoList.Add(servadr)
                Next
            End With

        End With

        ' Device.DeviceAdminSetting.PermanentSetting.Scan
        With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            ' Ten content slots and ten subject slots numbered "1" to "10", then eight prefix and
            ' eight suffix slots. WriteToLocalFile clears deleted scan entries in place, so these
            ' counts stay in the file.
            For index As Integer = 1 To 10
                Dim scanC As New Device.AdminSetting.Permanent.Parameter.CContentSetting()
                scanC.ContentNo = index.ToString()
                .ContentSettingList.Add(scanC)
            Next
            For index As Integer = 1 To 10
                Dim scanS As New Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                scanS.SubjectNo = index.ToString()
                .SubjectSettingList.Add(scanS)
            Next

            For index As Integer = 1 To 8
                Dim scanPre As New Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                scanPre.Index = index.ToString
                .PrefixSettingList.Add(scanPre)
            Next

            For index As Integer = 1 To 8
                Dim scanSuf As New Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                scanSuf.Index = index.ToString
                .SuffixSettingList.Add(scanSuf)
            Next

            .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"

        End With

        ' Device.DeviceAdminSetting.Permanent.CPermanentFax
        With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
            'Default Value
            With .CircuitParameter
                ' Circuit defaults for the fax line. The multi-line circuit below repeats only the
                ' receive count.
                .NumberOfReceive = "2"
                .NumberOfReDial = "3"
                .IntervalOfReDial = "3"
                With .CircuitMonitorSound
                    .Volume = "16"
                End With

            End With

            With .MultiLinesSetting.CircuitParameter
                .NumberOfReceive = "2"
            End With

        End With

        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting
            ' Network.CTcpipGeneral.CDns 'DNS.HostName
            .TcpipGeneral.Dns.HostName = "KMBTLOCAL"

            .FtpClient.Proxy.ServerAddress = "0.0.0.0"

            .WebDav.IsEnable = True
            .WebDav.Proxy.ServerAddress = "0.0.0.0"

            ' Network.CWebService.CWebServiceSetting 'WebService.FriendlyName
            .WebService.WebService.FriendlyName = "KMBTLOCAL"
            ' Web service print and scan start disabled, while WebDAV above starts enabled.
            .WebService.PrintService.IsEnable = False
            .WebService.ScanService.IsEnable = False

            ' Network.CType.CAppleTalk.CGeneral 'AppleTalk.PrinterName
            .AppleTalk.PrinterName = "KMBTLOCAL"

            .Ntp.ServerAddress = "0.0.0.0"

        End With

        ' Sleep Time
        With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
            .LowPower.Value = "15"
            .SleepMode.Value = "30"
        End With

        ' Device.AdminSetting.Network.CFtpClient
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
            ' The FTP client and its proxy both start on port 21, the standard FTP control port.
            .Proxy.PortNo = "21"
            .PortNo = "21"
            .TimeOut = "60"

        End With

        ' Device.AdminSetting.Network.CWindowsNetwork
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
            .Host = "KMHOST"
            .WorkGroup = "WORKGROUP"

            ' The SMB printer list gets exactly one entry, with Index "1".
            Dim smbPrinter = New Device.AdminSetting.Network.Parameter.CSmbPrinter
            With smbPrinter
                .Index = "1"
                .Name = "KMCOM"
            End With
            .PrintFunction.SmbPrinterList.Add(smbPrinter)

        End With

        ' AppleTalk
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk
            .Zone.Desired = "KMZone"
        End With

        ' Bonjour
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
            .BonjourName = "KMBon"
        End With

        ' MailSendProtocol
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
            .ServerAddress = "0.0.0.0"
            ' Standard SMTP port 25 for plain sending and 465 for SSL/TLS. Mail receive below uses
            ' the POP3 ports 110 and 995.
            .PortNo = "25"
            .SslTslPortNo = "465"
            .TimeOut = "60"

            .ServerLimit.LimitSize = "0"
            ' Notice
            .Authentication.PopBeforeSmtpSetting = "5"

        End With

        ' MailReceiveProtocol
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
            .ServerAddress = "0.0.0.0"
            .PortNo = "110"
            .SslTslPortNo = "995"
            .TimeOut = "30"
        End With

        ' RAW/LPD
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
            ' Three consecutive port numbers, 59158 to 59160, for the plain, SSL and ASCII modes.
            .PortNo = "59158"
            .SslPortNo = "59159"
            .AsciiModePortNo = "59160"

        End With

        ' Device.CDeviceNetworkSetting
        With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
            ' 123 is the standard NTP port.
            .PortNo = "123"
        End With

        With newDevice.DeviceDataB02.DeviceAdminSetting
            ' Device.DeviceAdminSetting.CDevicePermanentSetting
            With .PermanentSetting
                ' Device.AdminSetting.Permanent.CWeeklyTimer
                With .WeeklyTimer
                    'Default Create
                    For weeklyCount As Integer = 0 To 6
                        ' One entry per weekday, from "Sun" at position 0 to "Sat" at position 6,
                        ' so a new list always holds exactly seven.
                        Dim WeeklyTimerDefaultCreateSetting As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                        With WeeklyTimerDefaultCreateSetting
                            Select Case weeklyCount
                                Case 0
                                    .Week = "Sun"
                                Case 1
                                    .Week = "Mon"
                                Case 2
                                    .Week = "Tue"
                                Case 3
                                    .Week = "Wed"
                                Case 4
                                    .Week = "Thu"
                                Case 5
                                    .Week = "Fri"
                                Case 6
                                    .Week = "Sat"
                            End Select
                        End With

                        .WeeklyTimerSettingList.Add(WeeklyTimerDefaultCreateSetting)
                    Next
                End With
            End With

            ' Device.AdminSetting.CDeviceNetworkSetting
            With .NetworkSetting
                ' Device.AdminSetting.Network.CTcpipGeneral
                With .TcpipGeneral
                    ' Device.AdminSetting.Network.Parameter.CTCPAddress
                    With .[Address]
                        ' Four auto-config entries with Index "1" to "4", in the order DHCP,
                        ' BOOTP, ARP/PING, AUTOIP. Because i stays within 0 to 3, the empty Case
                        ' Else is never reached.
                        For i As Integer = 0 To 3
                            Dim objAutoConfig As New Device.AdminSetting.Network.Parameter.CAutoConfig()
                            With objAutoConfig
                                .Index = (i + 1).ToString()
                                Select Case i
                                    Case 0
                                        .Name = "DHCP"
                                    Case 1
                                        .Name = "BOOTP"
                                    Case 2
                                        .Name = "ARP/PING"
                                    Case 3
                                        .Name = "AUTOIP"
                                    Case Else
                                End Select
                            End With
                            .AutoConfigList.Add(objAutoConfig)
                        Next
                    End With

                    ' Device.AdminSetting.Network.CDns
                    With .Dns
                        ' sServerID starts at 0 and rises with i. DNSServerList(sServerID) is
                        ' therefore the entry just added only when the list was empty before the
                        ' loop, as it is on a new device. The same holds for the indexed writes in
                        ' the IP filter, WINS and LDAP loops below.
                        Dim sServerID As Integer

                        'Search Domain
                        For i As Integer = 0 To 2
                            ' Three search domains are added with no fields set.
                            Dim dnsSearch As New Device.AdminSetting.Network.Parameter.CDnsSearchDomain
                            .DnsSearchDomainList.Add(dnsSearch)
                        Next

                        'DNS Server
                        For i As Integer = 0 To 2
                            Dim dnsServer As New Device.AdminSetting.Network.Parameter.CDnsServer
                            .DNSServerList.Add(dnsServer)
                            .DNSServerList(sServerID).IpAddress = "0.0.0.0"
                            sServerID += 1
                        Next
                    End With
                End With

                ' Device.AdminSetting.Network.CRawPort
                With .RawPort
                    ' Six raw port slots: Index "1" with port 9100, then Index "2" to "6" with
                    ' ports 9112 to 9116. The numbers jump after the first slot.
                    For i As Integer = 0 To 5
                        Dim objPortSetting As New Device.AdminSetting.Network.Parameter.CPortSetting()
                        With objPortSetting
                            .Index = (i + 1).ToString()
                            Select Case i
                                Case 0
                                    .PortNo = "9100"
                                Case 1
                                    .PortNo = "9112"
                                Case 2
                                    .PortNo = "9113"
                                Case 3
                                    .PortNo = "9114"
                                Case 4
                                    .PortNo = "9115"
                                Case 5
                                    .PortNo = "9116"
                                Case Else
                            End Select
                        End With
                        .PortSettingList.Add(objPortSetting)
                    Next
                End With

                ' Device.AdminSetting.Network.CIPFiltering
                With .IPFiltering
                    ' Admission
                    For i As Integer = 0 To 4
                        Dim addresR As Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

                        With addresR
                            .[Index] = (i + 1).ToString()
                        End With

                        .Admission.AddressRangeList.Add(addresR)

                        .Admission.AddressRangeList(i).StartAddress = "0.0.0.0"
                        .Admission.AddressRangeList(i).EndAddress = "0.0.0.0"
                    Next

                    ' Rejection
                    For i As Integer = 0 To 4
                        Dim addresR As Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

                        With addresR
                            .[Index] = (i + 1).ToString()
                        End With

                        .Rejection.AddressRangeList.Add(addresR)

                        .Rejection.AddressRangeList(i).StartAddress = "0.0.0.0"
                        .Rejection.AddressRangeList(i).EndAddress = "0.0.0.0"
                    Next

                End With

                ' Device.AdminSetting.Network.CWindowsNetwork
                With .WindowsNetwork
                    ' Device.AdminSetting.Network.Parameter.CWins
                    With .Wins
                        For i As Integer = 0 To 1
                            Dim objWinsServer As New Device.AdminSetting.Network.Parameter.CWinsServer()

                            With objWinsServer
                                .[Index] = (i + 1).ToString()
                            End With
                            .WinsServerList.Add(objWinsServer)
                            .WinsServerList(i).IpAddress = "0.0.0.0"
                        Next

                    End With
                End With

                With .Ldap
                    ' Five LDAP servers with Index "1" to "5". Each has port 389 for plain and 636
                    ' for SSL, the standard LDAP and LDAPS ports, and a single authentication user
                    ' with Index "1".
                    For LdapSetCount As Integer = 0 To 4
                        Dim LdapServerSetting As New Device.AdminSetting.Network.Parameter.CLdapServer()

                        ' A new user object is created on each pass, so no two servers share one.
                        Dim AuthenticationUserSetting As New Device.AdminSetting.Network.Parameter.CAuthenticationUser()
                        With AuthenticationUserSetting
                            .Index = "1"
                        End With

                        With LdapServerSetting
                            .Index = (LdapSetCount + 1).ToString

                            .AuthenticationUserList.Add(AuthenticationUserSetting)
                        End With

                        .ServerList.Add(LdapServerSetting)

                        .ServerList(LdapSetCount).ServerAddress = "0.0.0.0"
                        .ServerList(LdapSetCount).PortNo = "389"
                        .ServerList(LdapSetCount).SslPortNo = "636"
                        .ServerList(LdapSetCount).MaxResult = "100"
                        .ServerList(LdapSetCount).TimeOut = "60"
                    Next
                End With

                With .NetWare
                    ' Both NetWare loops run from 0 to 0, so each list gets exactly one entry,
                    ' with Index "1".
                    For NetWarePServer As Integer = 0 To 0
                        Dim PSvr As New Device.AdminSetting.Network.Parameter.CPServer()
                        With PSvr
                            .Index = (NetWarePServer + 1).ToString()
                        End With
                        .PServerList.Add(PSvr)
                    Next

                    For NetWarePrinter As Integer = 0 To 0
                        Dim NPrin As New Device.AdminSetting.Network.Parameter.CNPrinter()
                        With NPrin
                            .Index = (NetWarePrinter + 1).ToString()
                        End With
                        .NPrinterList.Add(NPrin)
                    Next
                End With

                With .Ipp
                    ' Six printer URI slots and six operation entries, both numbered "1" to "6".
                    ' Each operation gets one IPP operation type in Index order, from PrintJob to
                    ' GetPrinterAttributes.
                    For indexPrinterUri As Integer = 0 To 5
                        Dim print As New Device.AdminSetting.Network.Parameter.CPrinterUri

                        With print
                            .Index = (indexPrinterUri + 1).ToString()
                        End With
                        .PrinterUriList.Add(print)
                    Next

                    For indexOperation As Integer = 0 To 5
                        Dim ope As New Device.AdminSetting.Network.Parameter.COperation()

                        Dim conf As Device.AdminSetting.Network.Parameter.COperation = ope

                        With conf
                            .Index = (indexOperation + 1).ToString()

                            Select Case indexOperation
                                Case 0
                                    .Type = "PrintJob"
                                Case 1
                                    .Type = "ValidateJob"
                                Case 2
                                    .Type = "CancelJob"
                                Case 3
                                    .Type = "GetJobAttributes"
                                Case 4
                                    .Type = "GetJobs"
                                Case 5
                                    .Type = "GetPrinterAttributes"
                            End Select

                        End With

                        .OperationList.Add(ope)

                    Next

                End With

                'Device.AdminSetting.Network.CSnmp
                With .Snmp
                    ' UDP Port
                    .UdpPortNo = "161"

                    'Common Read Write
                    For snmpComCount As Integer = 0 To 1
                        ' Community 1 is read-write and named "private"; community 2 is read-only
                        ' and named "public".
                        Dim objCommunity As New Device.AdminSetting.Network.Parameter.CCommunity()
                        With objCommunity

                            .[Index] = (snmpComCount + 1).ToString()

                            Select Case snmpComCount
                                Case 0
                                    .[AccessRight] = "ReadWrite"
                                    .[CommunityName] = "private"
                                Case 1
                                    .[AccessRight] = "ReadOnly"
                                    .[CommunityName] = "public"
                            End Select

                        End With
                        .CommunityList.Add(objCommunity)
                    Next

                    'User Set
                    For snmpComCount As Integer = 0 To 2
                        ' Three SNMP users with Index "1" to "3" and access types ReadWrite,
                        ' ReadOnly and Discovery, in that order.
                        Dim objUser As New Device.AdminSetting.Network.Parameter.CSnmpUser()
                        With objUser

                            .[Index] = (snmpComCount + 1).ToString()

                            Select Case snmpComCount
                                Case 0
                                    .[AccessType] = "ReadWrite"
                                    .[UserName] = "restrict"
                                Case 1
                                    .[AccessType] = "ReadOnly"
                                    .[UserName] = "initial"
                                Case 2
                                    .[AccessType] = "Discovery"
                                    .[UserName] = "public"
                            End Select

                        End With
                        .UserList.Add(objUser)
                    Next

                End With

                ' Device.AdminSetting.Network.CSmimeSetting
                With .Smime
                    .IsCondition = True
                End With

                ' Device.AdminSetting.Network.CMailReceiveSmtp
                With .MailReceiveSmtp
                    .IsEnable = True

                    With .MailReceiveSmtpAuthentication
                        ' Ten SMTP auth slots, then fifty admission and fifty rejection domain
                        ' slots, all numbered from "1" with no padding.
                        For SmtpAuthCount As Integer = 1 To 10
                            Dim SMTPAuthSetting As New Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting()

                            ' Default
                            With SMTPAuthSetting
                                .[Index] = SmtpAuthCount.ToString
                            End With

                            .SmtpAuthSettingList.Add(SMTPAuthSetting)
                        Next
                    End With

                    With .DomainFilter
                        ' Admission Domain
                        With .AdmissionDomain
                            For SmtpDomainCount As Integer = 1 To 50
                                Dim SMTPDomainInfo As New Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()

                                ' Default
                                With SMTPDomainInfo
                                    .[Index] = SmtpDomainCount.ToString
                                End With

                                .DomainInfoList.Add(SMTPDomainInfo)
                            Next
                        End With

                        ' Rejection Domain
                        With .RejectionDomain
                            For SmtpDomainCount As Integer = 1 To 50
                                Dim SMTPDomainInfo As New Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()

                                ' Default
                                With SMTPDomainInfo
                                    .[Index] = SmtpDomainCount.ToString
                                End With

                                .DomainInfoList.Add(SMTPDomainInfo)
                            Next
                        End With
                    End With

                End With

                ' Device.Devices.Network.CTcpipGeneral.CIpsec
                With .TcpipGeneral.Ipsec
                    ' IPsec starts disabled, with 4 IKE slots, 8 SA slots and 10 PFS slots, each
                    ' numbered from "1".
                    .IsEnable = False

                    With .Ike
                        For IkeCount As Integer = 1 To 4
                            Dim ikeInfo As New Device.AdminSetting.Network.Parameter.CIkeInfo()

                            ' Default
                            With ikeInfo
                                .Index = IkeCount.ToString
                            End With

                            .IkeInfoList.Add(ikeInfo)
                        Next
                    End With

                    With .IpsecSa
                        For IpsecSaCount As Integer = 1 To 8
                            Dim ipsecSainfo As New Device.AdminSetting.Network.Parameter.CIpsecSaInfo()

                            ' Default
                            With ipsecSainfo
                                .Index = IpsecSaCount.ToString
                            End With

                            .IpsecSaInfoList.Add(ipsecSainfo)
                        Next
                    End With

                    With .CorrespondencePartAddress
                        For IpsecPfsCount As Integer = 1 To 10
                            Dim PfsInfo As New Device.AdminSetting.Network.Parameter.CPfsInfo()

                            ' Default
                            With PfsInfo
                                .Index = IpsecPfsCount.ToString
                            End With

                            .PfsInfoList.Add(PfsInfo)
                        Next
                    End With

                End With
            End With

        End With     'CDeviceAdminSetting

        With newDevice.DeviceDataB02
            With .DeviceAdminSetting.PermanentSetting

                ' Device.DeviceAdminSetting.PermanentSetting.CReferLicenceSetting.CReferLicenceGroup
                For LicenseGroupSet As Integer = 1 To 20
                    ' Twenty licence groups, ReferGroupNo "1" to "20".
                    Dim referLicenceGroupCollection As New Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()

                    With referLicenceGroupCollection
                        .ReferGroupNo = LicenseGroupSet.ToString

                    End With
                    .ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceGroupCollection)

                Next
            End With
        End With

        With newDevice.DeviceDataB02.DeviceAdminSetting
            With .PermanentSetting.AuthDeviceSetting
                ' Stays False unless the biometric branch below sets it, so only biometric auth
                ' turns on the job store mode.
                .IsPrinterJobStoreMode = False

                ' Each branch sets the card type and the biometric security level even when that
                ' method is not the one chosen. CardAuth and CardTypeFelica give identical
                ' settings. A value matching no case leaves DeviceAuthMethod as the constructor
                ' left it.
                Select Case deviceAuthMethodType

                    Case FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting
                        .DeviceAuthMethod = "None"
                        .CardAuthSetting.CardType = "Felica"
                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth
                        .DeviceAuthMethod = "BiometricAuth"
                        .CardAuthSetting.CardType = "Felica"
                        .BiometricAuthSetting.SecurityLevel = "3"
                        .BiometricAuthSetting.IsAlarmSound = True
                        .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                        .IsPrinterJobStoreMode = True

                    Case FLocalFileSettingMs2.DeviceAuthMethodType.CardAuth
                        .DeviceAuthMethod = "CardAuth"
                        .CardAuthSetting.CardType = "Felica"
                        .CardAuthSetting.CardActionSetting = "CardOnly"
                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelica
                        .DeviceAuthMethod = "CardAuth"
                        .CardAuthSetting.CardType = "Felica"
                        .CardAuthSetting.CardActionSetting = "CardOnly"
                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifare
                        .DeviceAuthMethod = "CardAuth"
                        .CardAuthSetting.CardType = "Mifare"
                        .CardAuthSetting.CardActionSetting = "CardOnly"
                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHID
                        .DeviceAuthMethod = "CardAuth"
                        .CardAuthSetting.CardType = "Hid"
                        .CardAuthSetting.CardActionSetting = "CardOnly"
                        .BiometricAuthSetting.SecurityLevel = "3"
                End Select
            End With

            ' Only SipFax and NoSetting write IsSupportSipAdapter; IPAddressFax leaves it as
            ' created. After the Select, internet fax support is turned on whatever was chosen.
            Select Case sipFaxType
                'SIP FAX
                Case FLocalFileSettingMs2.SipFaxType.SipFax
                    .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"

                    'IP Address Fax
                Case FLocalFileSettingMs2.SipFaxType.IPAddressFax
                    .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"

                    'No Setting
                Case FLocalFileSettingMs2.SipFaxType.NoSetting
                    .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
            End Select
            .DeviceDetailInfo.SupportFunction.IsSupportIfax = True
        End With

        Return newDevice

    End Function

    ''' <summary>
    ''' Returns one more than the largest numeric BoxID in the list, as a string, and does not fill
    ''' gaps: IDs "3", "7" and "5" give "8", and an empty list gives "1". A Nothing BoxID converts
    ''' to 0, while text that is not a number makes Convert.ToInt32 throw a FormatException.
    ''' </summary>
    Private Shared Function getEmptyBoxId(ByVal list As Device.Box.CUserBoxList) As String

        Dim intBoxID As Integer = 0

        For i As Integer = 0 To list.Count - 1
            If (Convert.ToInt32(list(i).BoxID) > intBoxID) Then
                intBoxID = Convert.ToInt32(list(i).BoxID)
            End If
        Next

        Return (intBoxID + 1).ToString
    End Function

    ''' <summary>
    ''' Prepares an edited device for the device file, saves it to _DataFolderPath plus the
    ''' management info's LocalFileName, and returns the save result. The device passed in is
    ''' changed in place: boxes are created, edit flags are rewritten, deleted entries are blanked
    ''' or removed, users and tracks are renumbered, and DeviceDataB01 and DeviceDataB02 are
    ''' replaced. It is disposed at the end, so the caller must not use it afterwards. Several loops
    ''' test flags that later loops rewrite, so their order matters.
    ''' </summary>
    Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV40.CDevice, _
        ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
        ByVal _DataFolderPath As String, _
        ByVal cryptoKey As String, _
        ByVal _UserBoxAutoCreate As Boolean) As Boolean

        ' Not a copy: this is the same object as _Device, so the container built at the end holds
        ' every change made below.
        Dim copyDeviceData As DataObjectV40.CDevice = _Device
        Dim bReturn As Boolean
        Dim bf As String
        Dim cc As CCommonBackupContainer
        Dim authUser As Device.UserAuth.CUserInfo
        Dim authTrack As Device.UserAuth.CTrackInfo
        Dim abbr As Device.Address.CAbbr
        Dim boxInfo As Device.Box.CBoxInfo
        Dim groupAbbr As Device.Address.CGroupAbbr
        Dim progKey As Device.Address.CProgramKey
        Dim serverInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim authUserc As Device.UserAuth.CUserInfo
        Dim AddAbbr As Device.Address.CAbbr
        Dim AddGroupAbbr As Device.Address.CGroupAbbr
        Dim AddProgKey As Device.Address.CProgramKey
        Dim AddServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo

        'SMB(WindowsNetwork)の設定制限に伴い、データの正当性チェックとコンバートを実行！
        Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

        'Create UesrBoxId
        For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            ' Box creation has to run before the flag loops further down, which turn Registered and Appended
            ' into Modified. Run after them, no entry would still match and no box would be created.
            abbr = _Device.DeviceData.Address.AbbrCollection(i)

            ' Only Registered and Appended entries in "Box" send mode get a box, and only when
            ' their BoxID is Nothing or empty; an entry that already has a BoxID keeps it.
            Select Case abbr.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    If abbr.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing Then
                            boxInfo = New DataObjectV40.Device.Box.CBoxInfo
                            boxInfo.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                            boxInfo.CreateInf.UserName = "Public"
                            ' The ID is computed from the list before the new box is added, so
                            ' boxes made in one run get consecutive IDs. With boxes "1" and "2"
                            ' present, the first new box gets "3" and the next gets "4".
                            boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            boxInfo.ComInf.BoxAttribute.Attribute = "Public"

                            ' The entry points at its new box by ID, and the box takes its name
                            ' from the entry's BoxMode.Name.
                            abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                        ElseIf abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            boxInfo = New DataObjectV40.Device.Box.CBoxInfo
                            boxInfo.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                            boxInfo.CreateInf.UserName = "Public"
                            boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            boxInfo.ComInf.BoxAttribute.Attribute = "Public"

                            abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                        End If
                    End If
            End Select

            ' Writing the entry back keeps the collection slot in step with the local variable.
            _Device.DeviceData.Address.AbbrCollection(i) = abbr
        Next

        ' Program keys get boxes by the same rules as abbreviations and draw on the same box list,
        ' so their IDs continue from the boxes just created for abbreviations.
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
            progKey = _Device.DeviceData.Address.ProgramKeyCollection(i)

            Select Case progKey.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    If progKey.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        If progKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing Then
                            boxInfo = New DataObjectV40.Device.Box.CBoxInfo
                            boxInfo.ComInf.BoxName = progKey.SendConfiguration.AddressInfo.BoxMode.Name
                            boxInfo.CreateInf.UserName = "Public"
                            boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            boxInfo.ComInf.BoxAttribute.Attribute = "Public"

                            progKey.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                        ElseIf progKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            boxInfo = New DataObjectV40.Device.Box.CBoxInfo
                            boxInfo.ComInf.BoxName = progKey.SendConfiguration.AddressInfo.BoxMode.Name
                            boxInfo.CreateInf.UserName = "Public"
                            boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            boxInfo.ComInf.BoxAttribute.Attribute = "Public"

                            progKey.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                        End If
                    End If
            End Select

            _Device.DeviceData.Address.ProgramKeyCollection(i) = progKey
        Next

        ' Flag pass for abbreviations. It runs after both box loops because it turns Registered
        ' and Appended into Modified.
        For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            abbr = _Device.DeviceData.Address.AbbrCollection(i)

            Select Case abbr.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    ' Registered and Appended entries become Modified and get the SMB address conversion.
                    ' Entries with any other flag are not converted.
                    abbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Utility.CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' A deleted address is replaced by a blank entry with the same AbbrNo and a
                    ' NotRegistered flag instead of being removed. This keeps the collection at one slot
                    ' per number, 2000 in a new file.
                    AddAbbr = New DataObjectV40.Device.Address.CAbbr()

                    ' Keeping AbbrNo ties the blank entry to the same number: a deleted entry at
                    ' "012" becomes an empty "012" slot.
                    AddAbbr.AbbrNo = abbr.AbbrNo
                    AddAbbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    abbr = AddAbbr
            End Select

            ' For Deleted, the local now holds the new blank entry. Without this write, the old
            ' deleted entry would stay in the collection.
            _Device.DeviceData.Address.AbbrCollection(i) = abbr
        Next

        'まとめて換装する。
        For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
            ' Groups follow the abbreviation rules without the SMB address conversion: Registered
            ' and Appended become Modified, and Deleted become blank NotRegistered slots that keep
            ' their GroupAbbrNo.
            groupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)

            Select Case groupAbbr.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    groupAbbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    AddGroupAbbr = New DataObjectV40.Device.Address.CGroupAbbr()

                    AddGroupAbbr.GroupAbbrNo = groupAbbr.GroupAbbrNo
                    AddGroupAbbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    groupAbbr = AddGroupAbbr
            End Select

            _Device.DeviceData.Address.GroupAbbrCollection(i) = groupAbbr
        Next

        ' Program keys: Registered and Appended become Modified and get the SMB conversion;
        ' Deleted become blank NotRegistered slots that keep their KeyNo.
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
            progKey = _Device.DeviceData.Address.ProgramKeyCollection(i)

            Select Case progKey.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    progKey.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Utility.CAddressSetting.UpdateSmbData(progKey.SendConfiguration.AddressInfo)

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    AddProgKey = New DataObjectV40.Device.Address.CProgramKey()

                    AddProgKey.KeyNo = progKey.KeyNo
                    AddProgKey.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    progKey = AddProgKey
            End Select

            _Device.DeviceData.Address.ProgramKeyCollection(i) = progKey
        Next

        ' Scan settings are not replaced. A deleted entry is cleared in place with ClearData and
        ' marked NotRegistered, so its number and position stay.
        With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

            For i As Integer = 0 To .SubjectSettingList.Count - 1

                Select Case .SubjectSettingList(i).EditFlag

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                    DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                        .SubjectSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' Only subject entries have Entry reset to "False"; content, prefix and
                        ' suffix entries rely on ClearData alone.
                        .SubjectSettingList(i).Entry = False.ToString
                        .SubjectSettingList(i).ClearData()
                        .SubjectSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next

            For i As Integer = 0 To .ContentSettingList.Count - 1

                Select Case .ContentSettingList(i).EditFlag

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                    DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                        .ContentSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                        .ContentSettingList(i).ClearData()
                        .ContentSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                End Select
            Next

            For i As Integer = 0 To .PrefixSettingList.Count - 1

                Select Case .PrefixSettingList(i).EditFlag

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                    DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                        .PrefixSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                        .PrefixSettingList(i).ClearData()
                        .PrefixSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next

            For i As Integer = 0 To .SuffixSettingList.Count - 1

                Select Case .SuffixSettingList(i).EditFlag

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                    DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                        .SuffixSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                        .SuffixSettingList(i).ClearData()
                        .SuffixSettingList(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next

        End With

        '認証設定項目認証情報項目認証モード
        Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
        ' The auth setting is always marked Modified, whatever flag it had before.
        _Device.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

        ' Runs from the end because RemoveAt shifts later entries down; going forward, removing
        ' index 1 would skip the entry that moves into it. Users [A, B deleted, C] become [A, C].
        For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

            authUser = _Device.DeviceData.Authentication.UserCollection.Item(i)

            Select Case authUser.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)

            End Select
        Next

        ' Numbers follow list order after removal, so in the example above A gets AuthNo "1" and C
        ' gets "2". The setting and the counter carry the same number.
        For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
            _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
            _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
        Next

        ' This runs after renumbering, so each new private box is named with the user's final
        ' AuthNo. It only sees users still flagged Appended, which is why it must come before the loop
        ' below that turns Appended into Modified. No boxes are created when the auth type is server
        ' based.
        If _UserBoxAutoCreate Then

            If _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
                For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    authUserc = _Device.DeviceData.Authentication.UserCollection.Item(i)
                    Select Case authUserc.EditFlag

                        ' Only Appended users get a box, one each, named by the AuthNo just
                        ' assigned and owned by their UserName. A new user with AuthNo "6", when
                        ' the highest box is "3", gets box "4" named "6".
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                            boxInfo = New DataObjectV40.Device.Box.CBoxInfo
                            boxInfo.ComInf.BoxName = authUserc.AuthUserSetting.AuthNo
                            boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            boxInfo.CreateInf.UserName = authUserc.AuthUserSetting.UserName
                            boxInfo.ComInf.BoxAttribute.Attribute = "Private"

                            _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                    End Select
                Next
            End If

        End If

        ' Registered, Appended and Modified all end as Modified. Any other flag is left as it is.
        For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

            authUserc = _Device.DeviceData.Authentication.UserCollection.Item(i)

            Select Case authUserc.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                      DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                      DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    authUserc.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

            _Device.DeviceData.Authentication.UserCollection.Item(i) = authUserc
        Next

        '【TRC】誤った削除処理を削除するように変更！
        For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1

            ' Deleted tracks are removed outright, from the end for the same reason as the users,
            ' and are not replaced by blank entries.
            authTrack = _Device.DeviceData.Authentication.TrackCollection.Item(i)

            Select Case authTrack.EditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)

            End Select

        Next

        For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1

            authTrack = _Device.DeviceData.Authentication.TrackCollection.Item(i)

            Select Case authTrack.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                      DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                      DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    authTrack.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

            _Device.DeviceData.Authentication.TrackCollection.Item(i) = authTrack
        Next

        ' TrackID is set after removal, so the remaining tracks are numbered "1" upward in list
        ' order. The setting and the counter share the number.
        For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
            _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString
            _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString
        Next


        ' Auth servers are never removed, so the list keeps its slot count, 20 in a new file.
        ' Registered, Appended and Modified entries become Modified with IsEntryInfo True. Deleted
        ' entries become blank NotRegistered slots with the same Index and IsEntryInfo False.
        ' Other flags pass unchanged.
        For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1

            serverInfo = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i)

            Select Case serverInfo.EditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                    serverInfo.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    serverInfo.IsEntryInfo = True

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted

                    AddServerInfo = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()

                    AddServerInfo.Index = serverInfo.Index

                    AddServerInfo.IsEntryInfo = False
                    AddServerInfo.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    serverInfo = AddServerInfo
            End Select

            ' Needed for the Deleted case, where serverInfo now refers to the new blank object
            ' rather than the list's entry.
            _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i) = serverInfo
        Next

        '更新元に対して実行するのは願ったり叶ったりかも・・・
        _Device.DeviceDataB01 = _Device.DeviceData.Copy()
        ' With DeviceDataB01 set just above, both backup slots are now set from the fully edited
        ' DeviceData, so the saved device carries the edited data in all three.
        _Device.DeviceDataB02 = _Device.DeviceData.Copy()

        cc = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), copyDeviceData)
        ' Same plain concatenation as LoadLocalFile, so the two reach the same file only when
        ' given the same folder string.
        bf = _DataFolderPath + _DeviceManagementInfo.LocalFileName
        bReturn = CBackupDataFactory.SaveWithCryptoTo(cc, bf, cryptoKey)

        ' The container is disposed whatever the save returned; only bReturn reports a failure.
        cc.Dispose()
        cc = Nothing

        ' This disposes the caller's device. Setting the ByVal parameter to Nothing changes only
        ' this method's reference.
        _Device.Dispose()
        _Device = Nothing


        ' Forces a collection of each generation from 0 up to GC.MaxGeneration once the large
        ' device and container are released; this finishes before the method returns.
        For wGC As Integer = 0 To GC.MaxGeneration

            GC.Collect(wGC)

        Next

        Return bReturn

    End Function

    ''' <summary>
    ''' Saves a copy of the device to _FileName, leaving the caller's device untouched, and returns
    ''' the save result. The copy takes its identity fields from the management info and keeps only
    ''' DeviceDataB02.
    ''' </summary>
    Public Shared Function ExportToFile(ByVal _Device As DataObjectV40.CDevice, _
        ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
        ByVal _FileName As String, _
        ByVal cryptoKey As String) As Boolean

        Dim copyDeviceData As DataObjectV40.CDevice = _Device.Copy()

        ' Identity comes from the management info, not from whatever the device held, so the
        ' exported file describes the connected model.
        copyDeviceData.SysObjectId = _DeviceManagementInfo.SysObjectId
        copyDeviceData.SysName = _DeviceManagementInfo.SysName
        copyDeviceData.HostAddress = _DeviceManagementInfo.HostAddress
        copyDeviceData.MacAddress = _DeviceManagementInfo.MacAddress
        copyDeviceData.ModelName = _DeviceManagementInfo.ModelName
        copyDeviceData.FWVersion = _DeviceManagementInfo.FWVersion

        ' This runs after the copy has taken the real FWVersion. The exported device keeps that
        ' value while the container's management info gets "1"; the caller's info object gets its
        ' own back once the container is built.
        _DeviceManagementInfo.FWVersion = "1"

        'バックアップで未使用なので、データを削除している
        copyDeviceData.DeviceData = Nothing
        copyDeviceData.DeviceDataB01 = Nothing

        Dim cc As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), copyDeviceData)
        ' Puts the info object's own FWVersion back; the copy took it before the info object was
        ' given "1".
        _DeviceManagementInfo.FWVersion = copyDeviceData.FWVersion
        Dim bf As String = _FileName
        Dim bReturn As Boolean = CBackupDataFactory.SaveWithCryptoTo(cc, bf, cryptoKey)
        ' Only the container is disposed here. Unlike in WriteToLocalFile, the caller's device is
        ' neither disposed nor changed.
        cc.Dispose()


        Return bReturn

    End Function

    ''' <summary>
    ''' Returns the first device in the file itself, without a copy. It returns Nothing when the
    ''' load fails, when the list is missing or empty, or when any exception is thrown. Because the
    ''' Catch turns every exception into Nothing, a caller sees the same result for every kind of
    ''' failure.
    ''' </summary>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV40.CDevice

        Try
            Dim cc As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

            If cc Is Nothing Then
                Return Nothing
            End If

            If cc.MfpDataList Is Nothing Then
                Return Nothing
            ElseIf cc.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            ' A Nothing first entry or Nothing integrated data throws here and lands in the Catch,
            ' so that case also yields Nothing.
            Return cc.MfpDataList.Item(0).IntegratedMfpData.Device

        Catch ex As Exception

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Saves the device as a cache container and returns the save result, or False when no
    ''' container could be made. DeviceData and DeviceDataB01 are copied first and restored at the
    ''' end, so the device leaves with those two as they were on entry, whatever the container
    ''' creation or the save did to them. DeviceDataB02 is not restored.
    ''' </summary>
    Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal device As DataObjectV40.CDevice, ByVal cacheFileName As String, ByVal cryptoKey As String) As Boolean
        'スケジュール設定保存用に データベースキャッシュのバックアップになる

        Dim bakDeviceData As DataObjectV40.Device.CDeviceData = device.DeviceData.Copy
        ' Both copies are taken before the container is created. DeviceData and DeviceDataB01 must
        ' not be Nothing here, or Copy throws before anything is saved.
        Dim bakDeviceDataB01 As DataObjectV40.Device.CDeviceData = device.DeviceDataB01.Copy
        Dim bReturn As Boolean

        Dim cc As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer( _
                CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)
        ' When CreateCacheContainer gives Nothing, no file is written and the result is False.
        If cc Is Nothing Then
            bReturn = False
        Else
            'データベースとの関連を保って置く必要はある！
            bReturn = CBackupDataFactory.SaveWithCryptoTo(cc, cacheFileName, cryptoKey)
        End If

        ' The restore runs on both paths, including when cc was Nothing. The device gets a further
        ' copy of each saved value rather than the saved object itself.
        device.DeviceData = bakDeviceData.Copy
        device.DeviceDataB01 = bakDeviceDataB01.Copy

        Return bReturn

    End Function

End Class
End Namespace

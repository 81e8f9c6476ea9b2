' Moves one CDevice between memory and encrypted backup files through CBackupDataFactory, whose
' containers pair a header converted from CDeviceManagementInfo with the device itself. New files
' come from createNewDeviceData, which gathers authentication and SIP fax choices through modal
' forms and fills DeviceDataB02 with fixed defaults and fixed-size lists. Loading reads the device
' from the first entry of the container's MfpDataList. WriteToLocalFile commits pending edits by
' turning EditFlag values into Registered or NotRegistered, creating boxes and renumbering users
' and tracks, then copies DeviceData into both backup sets before saving. ExportToFile saves a
' copy holding only DeviceDataB02, and WriteToCacheFile resets DeviceData and DeviceDataB01 from
' snapshots after saving.
#Region " Imports "

Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.BackupV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main
#End Region

Namespace MainControl
''' <summary>
''' カスタムプラグインのローカルファイル制御クラス
''' </summary>
Public Class CLocalFileConctol

#Region " パブリック変数 "

#End Region

#Region " プライベート変数 "

#End Region

#Region " パブリックメソッド "

''' <summary>
''' Returns True only when a file was written. An empty loadFilename builds a brand-new device from
''' the setting forms and saves it. Otherwise the loaded container is saved again under saveFileName
''' and saveCryptoKey, but only if its header format version is exactly "4.0". A failed load or any
''' other version gives False. loadFilename must not be Nothing, because Equals is called on it as
''' an instance method.
''' </summary>
Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
    Dim contains As BackupV345.CCommonBackupContainer
    If loadFilename.Equals("") Then
        ' Building the device calls ShowDialog on the setting forms, so this branch waits until
        ' the user has closed each of them.
        Dim _mfpDevice As CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
        ' The container header comes from the converted management info and the body from the
        ' device just built, so the new file carries the caller's host, MAC, model and firmware
        ' identity.
        contains = CBackupDataFactory.CreateBackupContainer(
                                                            CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo),
                                                            _mfpDevice)
        Return CBackupDataFactory.SaveWithCryptoTo(contains, saveFileName, saveCryptoKey)
    Else
        ' The loaded container is not changed in this branch; only its file name and key differ in
        ' the output.
        contains = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

        ' A file that cannot be loaded or decrypted under loadCryptoKey comes back as Nothing here
        ' and is reported as False rather than thrown.
        If contains Is Nothing Then
            Return False
        End If

        ' String.Equals is an ordinal comparison, so only the exact text "4.0" passes; "4.00" or
        ' "4.0 " would fall through to False.
        If contains.FileHeader.FileFormatVersion.Equals("4.0") Then
            Return CBackupDataFactory.SaveWithCryptoTo(contains, saveFileName, saveCryptoKey)
        End If
    End If
    ' Reached only when a file loaded but its format version was not "4.0".
    Return False
End Function

''' <summary>
''' Each guard below turns a missing piece into Nothing instead of an exception: a container that
''' did not load, a missing or empty MfpDataList, a first entry of Nothing, or a first entry without
''' IntegratedMfpData. On success the result of Device.Copy is returned rather than the Device
''' object held by the container.
''' </summary>
Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
    Dim contains As BackupV345.CCommonBackupContainer
    contains = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

    If contains Is Nothing Then
        Return Nothing
    End If

    If contains.MfpDataList Is Nothing Then
        Return Nothing
    End If

    If contains.MfpDataList.Count = 0 Then
        Return Nothing
    End If

    ' Only index 0 is ever read; any further MFP entries in the file are ignored.
    If contains.MfpDataList(0) Is Nothing Then
        Return Nothing
    End If

    If contains.MfpDataList(0).IntegratedMfpData Is Nothing Then
        Return Nothing
    End If

    Return contains.MfpDataList(0).IntegratedMfpData.Device.Copy
End Function

''' <summary>
''' The file path is _DataFolderPath joined to LocalFileName by plain concatenation with no
''' separator added, so the folder path must already end with one for the file to sit inside that
''' folder. Only a container of Nothing is turned into Nothing; the first MfpDataList entry is then
''' read directly, and the container's own Device object is returned.
''' </summary>
Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice
    Dim contains As BackupV345.CCommonBackupContainer
    contains = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

    If contains Is Nothing Then
        Return Nothing
    End If

    Return contains.MfpDataList(0).IntegratedMfpData.Device

End Function

#End Region

#Region " プライベートメソッド "
''' <summary>
''' Builds the device for a new local file. Three modal forms gather the choices, the management
''' info fills the identity fields, and every other value goes into DeviceDataB02, the only one of
''' the device's data sets written here. The address maximums set below (2000, 100, 400) match the
''' numbers of empty slots created by the loops, so the slot lists are always full-length.
''' </summary>
Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As CDevice
    Dim _mfpDevice As CDevice = New CDevice
    Dim deviceAuthMethodType As FLocalFileSettingMs2.DeviceAuthMethodType
    Dim securityLevelType As FLocalFileSettingMs2.SecurityLevelType
    Dim sipFaxType As FLocalFileSettingMs2.SipFaxType

    'Local File作成条件入力フォーム
    Dim settingForm As New FLocalFileSettingMs2(_HelpFolderPath)
    With settingForm
        ' The selections are read after ShowDialog returns, whatever way the form was closed, and
        ' Dispose is called only once all three values have been copied out.
        .ShowDialog()
        deviceAuthMethodType = .SelectDeviceAuthMethodType
        securityLevelType = .SelectSecurityLevelType
        sipFaxType = .SelectSipFaxType
        .Dispose()
    End With
    ' Defaults used when the MIFARE PID form is not shown: empty keys, key number "1" and block
    ' "0". They reach the device only in the CardTypeMifarePid case further down.
    Dim mifareKey1 As String = ""
    Dim mifareKey2 As String = ""
    Dim keyNo As String = "1"
    Dim blockNo As String = "0"
    If deviceAuthMethodType = FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid Then
        Dim mifareForm As New FLocalFileSettingMifarePID(_HelpFolderPath)
        With mifareForm
            .ShowDialog()
            mifareKey1 = .MifareKey1
            mifareKey2 = .MifareKey2
            keyNo = .KeyNo
            blockNo = .BlockNo
            .Dispose()
        End With
    End If
    ' Defaults for the LEGIC PID values, written to the device only in the CardTypeLegicPid case.
    Dim idStamp As String = ""
    Dim pidLength As String = ""
    If deviceAuthMethodType = FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid Then
        Dim legicForm As New FLocalFileSettingLegicPID(_HelpFolderPath)
        With legicForm
            .ShowDialog()
            idStamp = .IdStamp
            pidLength = .PidLength
            .Dispose()
        End With
    End If

    With _mfpDevice
        ' Identity fields are taken straight from the management info, the same source used for
        ' the container header in SaveLocalFile.
        .HostAddress = _DeviceManagementInfo.HostAddress
        .MacAddress = _DeviceManagementInfo.MacAddress
        .SysName = _DeviceManagementInfo.SysName
        .FWVersion = _DeviceManagementInfo.FWVersion

        .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea

        .SysObjectId = _DeviceManagementInfo.SysObjectId
        .ModelName = _DeviceManagementInfo.ModelName

        ' Every support function and the HDD option are stored as the string Boolean.TrueString
        ' ("True"), not as a Boolean value.
        With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
            .SupportFunction.CopyInfo = Boolean.TrueString
            .SupportFunction.Fax = Boolean.TrueString
            .SupportFunction.Fax2 = Boolean.TrueString
            .SupportFunction.Print = Boolean.TrueString
            .SupportFunction.Scan = Boolean.TrueString
            .LoadingOption.Hdd.Installed = Boolean.TrueString
        End With
        ' Capacity values are kept as strings. The three address maximums equal the loop bounds
        ' below, which create exactly that many empty entries.
        .DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "800"
        .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
        .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
        .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
        .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

    End With

    With _mfpDevice.DeviceDataB02
        With .DeviceAdminSetting.PermanentSetting.Scan.ScanDefault
            ' Email content and subject point at entry "1", which is the first of the ten content
            ' and subject entries created further down.
            .SendDetailMode.Email.ContentNo = "1"
            .SendDetailMode.Email.SubjectNo = "1"
        End With
    End With
    With _mfpDevice.DeviceDataB02.Address
        Dim tmp As CAbbr
        Dim tmpG As CGroupAbbr
        Dim tmpK As CProgramKey
        ' Slot numbers are padded to at least three digits: i = 7 gives "007", i = 150 gives "150"
        ' and i = 2000 gives "2000". Each slot is added as a Copy marked NotRegistered, so every
        ' number from 1 to the maximum exists as an empty placeholder.
        For i As Integer = 1 To 2000
            tmp = New CAbbr
            tmp.AbbrNo = i.ToString("D3")
            tmp.EditFlag = EEditFlag.NotRegistered
            .AbbrCollection.Add(tmp.Copy)
        Next
        ' Group slots run "001" to "100" and program keys "001" to "400", padded the same way and
        ' also NotRegistered.
        For i As Integer = 1 To 100
            tmpG = New CGroupAbbr
            tmpG.GroupAbbrNo = i.ToString("D3")
            tmpG.EditFlag = EEditFlag.NotRegistered
            .GroupAbbrCollection.Add(tmpG.Copy)
        Next
        For i As Integer = 1 To 400
            tmpK = New CProgramKey
            tmpK.KeyNo = i.ToString("D3")
            tmpK.EditFlag = EEditFlag.NotRegistered
            .ProgramKeyCollection.Add(tmpK.Copy)
        Next
    End With

    With _mfpDevice.DeviceDataB02.Authentication
        ' The authentication type is always "Device"; only the track type depends on the chosen
        ' device authentication method.
        .AuthSetting.AuthMode.AuthType = "Device"

        ' NoSetting gives AccountPassword tracking, while every card or biometric choice gives
        ' OnWithUserAuthentication.
        If deviceAuthMethodType = FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
            .AuthSetting.TrackMode.TrackType = "AccountPassword"
        Else
            .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
        End If

        With .AuthSetting.AuthMode.ServerSetting
            .DefaultServer = "1"
            Dim tmp As CAuthenticationServerInfo
            ' Twenty server slots indexed "1" to "20" without zero padding. DefaultServer is set
            ' to "1", the Index of the first slot.
            For i As Integer = 1 To 20
                tmp = New CAuthenticationServerInfo
                tmp.Index = i.ToString
                .AuthenticationServerInfoList.Add(tmp)
            Next
        End With
    End With

    'パーマネント情報
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
        ' Ten content and ten subject entries and eight prefix and eight suffix entries are
        ' created, all indexed from "1" without padding.
        For i As Integer = 1 To 10
            Dim content As New CContentSetting
            content.ContentNo = i.ToString
            .ContentSettingList.Add(content)
        Next
        For i As Integer = 1 To 10
            Dim subject As New CSubjectSetting
            subject.SubjectNo = i.ToString
            .SubjectSettingList.Add(subject)
        Next
        For i As Integer = 1 To 8
            Dim prefix As New CPrefixSetting
            prefix.Index = i.ToString
            .PrefixSettingList.Add(prefix)
        Next
        For i As Integer = 1 To 8
            Dim suffix As New CSuffixSetting
            suffix.Index = i.ToString
            .SuffixSettingList.Add(suffix)
        Next
        .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"
    End With
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
        With .CircuitParameter
            ' Fax circuit values are strings; the multi-line circuit parameter only receives the
            ' same receive count of "2".
            .NumberOfReceive = "2"
            .NumberOfReDial = "3"
            .IntervalOfReDial = "3"

            .CircuitMonitorSound.Volume = "16"
        End With
        With .MultiLinesSetting.CircuitParameter
            .NumberOfReceive = "2"
        End With
    End With
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.HostName = "KMBTLOCAL"

    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.Proxy.ServerAddress = "0.0.0.0"
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable = True
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.Proxy.ServerAddress = "0.0.0.0"
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService.FriendlyName = "KMBTLOCAL"
    ' The web service itself keeps its friendly name, but its print and scan services start
    ' disabled, while WebDAV starts enabled.
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService.IsEnable = False
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService.IsEnable = False
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk.PrinterName = "KMBTLOCAL"
    _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp.ServerAddress = "0.0.0.0"


    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
        .LowPower.Value = "15"
        .SleepMode.Value = "30"
    End With
    ' FTP uses port "21" for both the proxy and the direct connection, with a timeout of "60".
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
        .Proxy.PortNo = "21"
        .PortNo = "21"
        .TimeOut = "60"
    End With
    ' The Windows network gets fixed host and workgroup names and exactly one SMB printer entry
    ' with index "1".
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
        .Host = "KMHOST"
        .WorkGroup = "WORKGROUP"
        Dim tmp As CSmbPrinter
        tmp = New CSmbPrinter
        With tmp
            .Index = "1"
            .Name = "KMCOM"
        End With
        .PrintFunction.SmbPrinterList.Add(tmp)
    End With

    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk
        .Zone.Desired = "KMZone"
    End With

    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
        .BonjourName = "KMBon"
    End With

    ' Outgoing mail uses the usual SMTP ports, "25" and "465" for SSL/TLS, and incoming mail the
    ' usual POP3 ports, "110" and "995".
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
        .ServerAddress = "0.0.0.0"
        .PortNo = "25"
        .SslTslPortNo = "465"
        .TimeOut = "60"
        .ServerLimit.LimitSize = "0"
        .Authentication.PopBeforeSmtpSetting = "5"
    End With

    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
        .ServerAddress = "0.0.0.0"
        .PortNo = "110"
        .SslTslPortNo = "995"
        .TimeOut = "30"
    End With

    ' The TCP socket uses three consecutive ports: plain, SSL and ASCII mode.
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
        .PortNo = "59158"
        .SslPortNo = "59159"
        .AsciiModePortNo = "59160"
    End With

    With _mfpDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
        .PortNo = "123"
    End With
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting
        With .PermanentSetting.WeeklyTimer
            ' Seven weekly timer entries are added in order from Sun to Sat, so list position i
            ' matches the Select case that named it, for example position 0 is "Sun" and position
            ' 6 is "Sat".
            For i As Integer = 0 To 6
                Dim weekly As New CWeeklyTimerSetting
                With weekly
                    Select Case i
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
                .WeeklyTimerSettingList.Add(weekly)
            Next
        End With
        With .NetworkSetting
            With .TcpipGeneral.Address
                ' Four auto-config entries with Index = i + 1, so DHCP is "1", BOOTP "2", ARP/PING
                ' "3" and AUTOIP "4".
                For i As Integer = 0 To 3
                    Dim autoConfig As New CAutoConfig
                    autoConfig.Index = (i + 1).ToString
                    Select Case i
                        Case 0
                            autoConfig.Name = "DHCP"
                        Case 1
                            autoConfig.Name = "BOOTP"
                        Case 2
                            autoConfig.Name = "ARP/PING"
                        Case 3
                            autoConfig.Name = "AUTOIP"
                    End Select
                    .AutoConfigList.Add(autoConfig)
                Next
            End With
            With .TcpipGeneral.Dns
                For i As Integer = 0 To 2
                    .DnsSearchDomainList.Add(New CDnsSearchDomain)
                Next
                For i As Integer = 0 To 2
                    .DNSServerList.Add(New CDnsServer)
                    .DNSServerList(i).IpAddress = "0.0.0.0"
                Next
            End With
            With .RawPort
                ' Six raw port entries: index "1" gets 9100 and indexes "2" to "6" get 9112 to
                ' 9116.
                For i As Integer = 0 To 5
                    Dim portSetting As New CPortSetting
                    portSetting.Index = (i + 1).ToString
                    Select Case i
                        Case 0
                            portSetting.PortNo = "9100"
                        Case 1
                            portSetting.PortNo = "9112"
                        Case 2
                            portSetting.PortNo = "9113"
                        Case 3
                            portSetting.PortNo = "9114"
                        Case 4
                            portSetting.PortNo = "9115"
                        Case 5
                            portSetting.PortNo = "9116"
                    End Select
                    .PortSettingList.Add(portSetting)
                Next
            End With
            With .IPFiltering
                For i As Integer = 0 To 4
                    Dim range As New CFilteringAddressRange
                    range.Index = (i + 1).ToString
                    .Admission.AddressRangeList.Add(range)
                    .Admission.AddressRangeList(i).StartAddress = "0.0.0.0"
                    .Admission.AddressRangeList(i).EndAddress = "0.0.0.0"
                Next

                For i As Integer = 0 To 4
                    Dim range As New CFilteringAddressRange
                    range.Index = (i + 1).ToString
                    .Rejection.AddressRangeList.Add(range)
                    .Rejection.AddressRangeList(i).StartAddress = "0.0.0.0"
                    .Rejection.AddressRangeList(i).EndAddress = "0.0.0.0"
                Next

            End With
            With .WindowsNetwork.Wins
                For i As Integer = 0 To 1
                    Dim winsServer As New CWinsServer
                    winsServer.Index = (i + 1).ToString
                    .WinsServerList.Add(winsServer)
                    .WinsServerList(i).IpAddress = "0.0.0.0"
                Next
            End With
            With .Ldap
                ' Five LDAP servers indexed "1" to "5". Each holds its own authentication user
                ' with index "1", and each gets the standard LDAP ports 389 and 636, a result
                ' limit of "100" and a timeout of "60".
                For i As Integer = 0 To 4
                    Dim tmpS As New CLdapServer
                    Dim tmpA As New CAuthenticationUser
                    With tmpA
                        .Index = "1"
                    End With
                    With tmpS
                        .Index = (i + 1).ToString
                        .AuthenticationUserList.Add(tmpA)
                    End With
                    .ServerList.Add(tmpS)
                    .ServerList(i).ServerAddress = "0.0.0.0"
                    .ServerList(i).PortNo = "389"
                    .ServerList(i).SslPortNo = "636"
                    .ServerList(i).MaxResult = "100"
                    .ServerList(i).TimeOut = "60"
                Next
            End With
            With .NetWare
                ' A loop from 0 To 0 runs once, so exactly one print server and one printer are
                ' added, each with index "1".
                For i As Integer = 0 To 0
                    Dim pServer As New CPServer
                    pServer.Index = (i + 1).ToString
                    .PServerList.Add(pServer)
                Next
                For i As Integer = 0 To 0
                    Dim nPrinter As New CNPrinter
                    nPrinter.Index = (i + 1).ToString
                    .NPrinterList.Add(nPrinter)
                Next
            End With
            With .Ipp
                ' Six printer URIs and six IPP operations, each indexed i + 1; the operation types
                ' follow the order of the Select, so "PrintJob" is "1" and "GetPrinterAttributes"
                ' is "6".
                For i As Integer = 0 To 5
                    Dim printerUri As New CPrinterUri
                    printerUri.Index = (i + 1).ToString
                    .PrinterUriList.Add(printerUri)
                Next
                For i As Integer = 0 To 5
                    Dim operation As New COperation
                    With operation
                        .Index = (i + 1).ToString
                        Select Case i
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
                    .OperationList.Add(operation)
                Next
            End With
            With .Snmp
                ' SNMP uses UDP port "161", with two communities (ReadWrite, then ReadOnly) and
                ' three users (ReadWrite, ReadOnly, Discovery), each indexed from "1" in list
                ' order.
                .UdpPortNo = "161"
                For i As Integer = 0 To 1
                    Dim community As New CCommunity
                    With community
                        .Index = (i + 1).ToString
                        Select Case i
                            Case 0
                                .AccessRight = "ReadWrite"
                                .CommunityName = "private"
                            Case 1
                                .AccessRight = "ReadOnly"
                                .CommunityName = "public"
                        End Select
                    End With
                    .CommunityList.Add(community)
                Next
                For i As Integer = 0 To 2
                    Dim snmpUser As New CSnmpUser
                    With snmpUser
                        .Index = (i + 1).ToString
                        Select Case i
                            Case 0
                                .AccessType = "ReadWrite"
                                .UserName = "restrict"
                            Case 1
                                .AccessType = "ReadOnly"
                                .UserName = "initial"
                            Case 2
                                .AccessType = "Discovery"
                                .UserName = "public"
                        End Select
                    End With
                    .UserList.Add(snmpUser)
                Next
            End With
            ' S/MIME and SMTP mail receive are switched on, with ten SMTP authentication slots and
            ' fifty admission and fifty rejection domain slots, all indexed from "1".
            .Smime.IsCondition = True
            With .MailReceiveSmtp
                .IsEnable = True
                With .MailReceiveSmtpAuthentication
                    For i As Integer = 1 To 10
                        Dim authSetting As New CMailReceiveSmtpAuthSetting
                        With authSetting
                            .Index = i.ToString
                        End With
                        .SmtpAuthSettingList.Add(authSetting)
                    Next
                End With
                With .DomainFilter.AdmissionDomain
                    For i As Integer = 1 To 50
                        Dim domainInfo As New CMailReceiveSmtpDomainInfo
                        With domainInfo
                            .Index = i.ToString
                        End With
                        .DomainInfoList.Add(domainInfo)
                    Next
                End With
                With .DomainFilter.RejectionDomain
                    For i As Integer = 1 To 50
                        Dim domainInfo As New CMailReceiveSmtpDomainInfo
                        With domainInfo
                            .Index = i.ToString
                        End With
                        .DomainInfoList.Add(domainInfo)
                    Next
                End With
            End With
            With .TcpipGeneral.Ipsec
                ' IPsec is switched off but still receives four IKE, eight SA and ten PFS slots
                ' indexed from "1", so the lists have their full length.
                .IsEnable = False
                With .Ike
                    For i As Integer = 1 To 4
                        Dim ikeInfo As New CIkeInfo
                        With ikeInfo
                            .Index = i.ToString
                        End With
                        .IkeInfoList.Add(ikeInfo)
                    Next

                End With
                With .IpsecSa
                    For i As Integer = 1 To 8
                        Dim ipsecSaInfo As New CIpsecSaInfo
                        With ipsecSaInfo
                            .Index = i.ToString
                        End With
                        .IpsecSaInfoList.Add(ipsecSaInfo)
                    Next
                End With
                With .CorrespondencePartAddress
                    For i As Integer = 1 To 10
                        Dim pfsInfo As New CPfsInfo
                        With pfsInfo
                            .Index = i.ToString
                        End With
                        .PfsInfoList.Add(pfsInfo)
                    Next

                End With
            End With
        End With
    End With

    With _mfpDevice.DeviceDataB02
        With .DeviceAdminSetting.PermanentSetting
            ' Twenty licence reference groups numbered "1" to "20".
            For i As Integer = 1 To 20
                Dim referGroup As New CReferLicenceGroup
                With referGroup
                    .ReferGroupNo = i.ToString
                End With
                .ReferLicenceSetting.ReferLicenceGroupList.Add(referGroup)
            Next
        End With
    End With
    With _mfpDevice.DeviceDataB02.DeviceAdminSetting
        With .PermanentSetting.AuthDeviceSetting
            ' IsPrinterJobStoreMode starts False, and only the biometric choice turns it on. Every
            ' branch sets SecurityLevel to "3", and CardType stays "Felica" unless a specific card
            ' type is chosen, including for the None and biometric methods.
            .IsPrinterJobStoreMode = False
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
                ' The generic CardAuth choice and CardTypeFelica produce identical settings.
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
                Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfGeneral
                    .DeviceAuthMethod = "CardAuth"
                    .CardAuthSetting.CardType = "FcfGeneral"
                    .CardAuthSetting.CardActionSetting = "CardOnly"
                    .BiometricAuthSetting.SecurityLevel = "3"
                Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfCampus
                    .DeviceAuthMethod = "CardAuth"
                    .CardAuthSetting.CardType = "FcfCampus"
                    .CardAuthSetting.CardActionSetting = "CardOnly"
                    .BiometricAuthSetting.SecurityLevel = "3"
                Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeSsfc
                    .DeviceAuthMethod = "CardAuth"
                    .CardAuthSetting.CardType = "Ssfc"
                    .CardAuthSetting.CardActionSetting = "CardOnly"
                    .BiometricAuthSetting.SecurityLevel = "3"
                ' Only MifarePid and LegicPid copy values from their extra forms; for any other
                ' choice those forms were never shown, so their default values stay unused.
                Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid
                    .DeviceAuthMethod = "CardAuth"
                    .CardAuthSetting.CardType = "MifarePid"
                    .CardAuthSetting.CardActionSetting = "CardOnly"
                    .BiometricAuthSetting.SecurityLevel = "3"
                    .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 = mifareKey1
                    .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 = mifareKey2
                    .CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo = blockNo
                    .CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo = keyNo
                Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                    .DeviceAuthMethod = "CardAuth"
                    .CardAuthSetting.CardType = "LegicPid"
                    .CardAuthSetting.CardActionSetting = "CardOnly"
                    .BiometricAuthSetting.SecurityLevel = "3"
                    .CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp = idStamp
                    .CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength = pidLength
            End Select
        End With
        ' SipFax sets the SIP adapter flag True and NoSetting sets it False, while IPAddressFax
        ' leaves the flag as the new device already has it. IFAX support is turned on whatever the
        ' choice.
        Select Case sipFaxType
            Case FLocalFileSettingMs2.SipFaxType.SipFax
                .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
            Case FLocalFileSettingMs2.SipFaxType.IPAddressFax
                .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
            Case FLocalFileSettingMs2.SipFaxType.NoSetting
                .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
        End Select
        .DeviceDetailInfo.SupportFunction.IsSupportIfax = True
    End With
    Return _mfpDevice
End Function

''' <summary>
''' Returns one more than the largest numeric BoxID in the list, so gaps are never filled: IDs "3",
''' "15" and "7" give "16", and an empty list gives "1". Each BoxID must parse as an Int32, or
''' Convert.ToInt32 throws; a BoxID of Nothing counts as 0.
''' </summary>
Private Shared Function getEmptyBoxId(ByVal list As CUserBoxList) As String
    Dim id As Integer = 0

    For i As Integer = 0 To list.Count - 1
        If Convert.ToInt32(list(i).BoxID) > id Then
            id = Convert.ToInt32(list(i).BoxID)
        End If
    Next

    id = id + 1

    Return id.ToString
End Function

''' <summary>
''' Local Fileにデータを書き込む（DeviceManagementを更新）
''' </summary>
''' <param name="_Device"></param>
''' <param name="_DataFolderPath"></param>
''' <returns>bool</returns>
''' <remarks></remarks>
Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String,
                                        ByVal _UserBoxAutoCreate As Boolean) As Boolean

    ' Commits the pending edits in DeviceData and then saves. Box creation runs first, while
    ' EditFlag still shows which entries were added or changed. After that the flags are
    ' normalized, deleted users and tracks are removed and renumbered, and DeviceData is copied
    ' into both backup sets. saveDevice is the same object as _Device, so the caller's device is
    ' changed in place and that object is what gets saved.
    Dim saveDevice As CDevice = _Device

    '変更するべき内容をここに記載
    Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

    'address
    '//ABBR/GROUPABBR/PROGRAMKEY
    For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
        ' First pass over abbreviations: a Modified or Appended entry in Box send mode with no
        ' BoxID gets a new public box, and that box's ID is written back into the entry. Because
        ' each box is added to UserBoxList before the next entry is checked, getEmptyBoxId sees it
        ' and the next ID is one higher.
        Dim tmp As CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
        Select Case tmp.EditFlag
            Case EEditFlag.Modified, EEditFlag.Appended
                If tmp.SendConfiguration.AddressInfo.SendMode = "Box" Then

                    If tmp.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse tmp.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        Dim boxInfo As New CBoxInfo
                        boxInfo.ComInf.BoxName = tmp.SendConfiguration.AddressInfo.BoxMode.Name

                        boxInfo.CreateInf.UserName = "Public"

                        boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)


                        boxInfo.ComInf.BoxAttribute.Attribute = "Public"

                        tmp.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID

                        _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                    End If
                End If
        End Select
        _Device.DeviceData.Address.AbbrCollection(i) = tmp
    Next
    ' The same box creation for program keys runs against the UserBoxList already extended by the
    ' abbreviation pass, so their IDs continue from there.
    For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
        Dim tmp As CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
        Select Case tmp.EditFlag
            Case EEditFlag.Modified, EEditFlag.Appended
                If tmp.SendConfiguration.AddressInfo.SendMode = "Box" Then

                    If tmp.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse tmp.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        Dim boxInfo As New CBoxInfo
                        boxInfo.ComInf.BoxName = tmp.SendConfiguration.AddressInfo.BoxMode.Name

                        boxInfo.CreateInf.UserName = "Public"

                        boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)

                        boxInfo.ComInf.BoxAttribute.Attribute = "Public"

                        tmp.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID

                        _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                    End If

                End If
        End Select
        _Device.DeviceData.Address.ProgramKeyCollection(i) = tmp
    Next
    ' Second pass over abbreviations, after box creation: Modified and Appended entries become
    ' Registered and have their address info passed to UpdateSmbData. A Deleted entry is replaced
    ' by a fresh CAbbr with the same AbbrNo and NotRegistered, so the slot stays in place and the
    ' slot count does not change.
    For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
        Dim tmp As CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
        Select Case tmp.EditFlag
            Case EEditFlag.Modified, EEditFlag.Appended
                'Addから初期保持状態にチェンジ
                tmp.EditFlag = EEditFlag.Registered

                Utility.CAddressSetting.UpdateSmbData(tmp.SendConfiguration.AddressInfo)

            Case EEditFlag.Deleted
                '初期保持から空にチェンジ
                Dim retTmp As New CAbbr

                retTmp.AbbrNo = tmp.AbbrNo
                retTmp.EditFlag = EEditFlag.NotRegistered

                tmp = retTmp
        End Select
        _Device.DeviceData.Address.AbbrCollection(i) = tmp
    Next
    'group
    For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
        ' Groups follow the same flag rules as abbreviations but have no address info to update.
        Dim tmp As CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
        Select Case tmp.EditFlag
            Case EEditFlag.Modified, EEditFlag.Appended
                'Addから初期保持状態にチェンジ
                tmp.EditFlag = EEditFlag.Registered

            Case EEditFlag.Deleted
                '初期保持から空にチェンジ
                Dim retTmp As New CGroupAbbr

                retTmp.GroupAbbrNo = tmp.GroupAbbrNo
                retTmp.EditFlag = EEditFlag.NotRegistered

                tmp = retTmp
        End Select
        _Device.DeviceData.Address.GroupAbbrCollection(i) = tmp
    Next
    'Program
    For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
        ' Program keys follow the same rules as abbreviations, with KeyNo kept for deleted slots.
        Dim tmp As CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
        Select Case tmp.EditFlag
            Case EEditFlag.Modified, EEditFlag.Appended
                'Addから初期保持状態にチェンジ
                tmp.EditFlag = EEditFlag.Registered

                Utility.CAddressSetting.UpdateSmbData(tmp.SendConfiguration.AddressInfo)

            Case EEditFlag.Deleted
                '初期保持から空にチェンジ
                Dim retTmp As New CProgramKey

                retTmp.KeyNo = tmp.KeyNo
                retTmp.EditFlag = EEditFlag.NotRegistered

                tmp = retTmp
        End Select
        _Device.DeviceData.Address.ProgramKeyCollection(i) = tmp
    Next

    'permanent
    With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
        'subject
        For i As Integer = 0 To .SubjectSettingList.Count - 1
            ' Scan list entries are reset in place through ClearData rather than replaced; only
            ' subjects also have Entry set to Boolean.FalseString.
            Select Case .SubjectSettingList(i).EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    'Addから初期保持状態にチェンジ
                    .SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Case EEditFlag.Deleted
                    .SubjectSettingList(i).Entry = Boolean.FalseString
                    .SubjectSettingList(i).ClearData()
                    .SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
            End Select
        Next
        'Content
        For i As Integer = 0 To .ContentSettingList.Count - 1
            Select Case .ContentSettingList(i).EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    'Addから初期保持状態にチェンジ
                    .ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Case EEditFlag.Deleted
                    .ContentSettingList(i).ClearData()
                    .ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
            End Select
        Next
        'Prefix
        For i As Integer = 0 To .PrefixSettingList.Count - 1
            Select Case .PrefixSettingList(i).EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    'Addから初期保持状態にチェンジ
                    .PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Case EEditFlag.Deleted
                    .PrefixSettingList(i).ClearData()
                    .PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
            End Select
        Next
        'suffix
        For i As Integer = 0 To .SuffixSettingList.Count - 1
            Select Case .SuffixSettingList(i).EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    'Addから初期保持状態にチェンジ
                    .SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Case EEditFlag.Deleted
                    .SuffixSettingList(i).ClearData()
                    .SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
            End Select
        Next
    End With

    '認証関連
    Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
    ' The whole authentication setting is marked Registered after its UpdateSmbData call, whatever
    ' its earlier flag.
    _Device.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered

    Dim user As CUserInfo
    'user
    For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
        user = _Device.DeviceData.Authentication.UserCollection.Item(i)
        Select Case user.EditFlag
            Case EEditFlag.Deleted
                _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
        End Select
    Next
    'userとuserCounterのIndexNo張替え
    For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
        ' After deletions, both AuthNo values of each user are renumbered 1 to n in list order;
        ' removing the second of three users turns the third user's AuthNo into "2".
        _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
        _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
    Next

    ' Boxes are made only when auto creation is requested and the auth type is not server-based.
    ' Only users still marked Appended get one, so this step has to run before the flags below
    ' become Registered. The box name is the new AuthNo, the ID is the current maximum plus one,
    ' and the box is private to that user.
    If _UserBoxAutoCreate AndAlso _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = False Then
        For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
            user = _Device.DeviceData.Authentication.UserCollection.Item(i)

            Select Case user.EditFlag
                Case CEnumDefine.EEditFlag.Appended
                    Dim boxInfo As New CBoxInfo
                    boxInfo.ComInf.BoxName = user.AuthUserSetting.AuthNo

                    'IDは連番のような固定でいいのだが、安易にぶつかりにくいように
                    '例えば強制認証構成だった場合にUserのFunctionは1,2,3,4…
                    'で増えるのに対しBoxの名称では1002-1のような名前でUserBoxID
                    'は初期15だったらなるべく大きいところから入れたい。
                    boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)

                    boxInfo.CreateInf.UserName = user.AuthUserSetting.UserName
                    boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                    _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
            End Select
        Next
    End If

    For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
        user = _Device.DeviceData.Authentication.UserCollection.Item(i)

        Select Case user.EditFlag
            ' Appended, Modified and Registered users end up Registered; users with any other flag
            ' keep it, and Deleted users are already gone at this point.
            Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                user.EditFlag = EEditFlag.Registered
        End Select
        _Device.DeviceData.Authentication.UserCollection.Item(i) = user
    Next

    'track
    Dim track As CTrackInfo

    ' Deleted tracks are removed from the end, for the same reason as the user removal above.
    For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
        track = _Device.DeviceData.Authentication.TrackCollection.Item(i)
        Select Case track.EditFlag
            Case EEditFlag.Deleted
                _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
        End Select
    Next

    For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
        track = _Device.DeviceData.Authentication.TrackCollection.Item(i)

        Select Case track.EditFlag
            Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                track.EditFlag = EEditFlag.Registered
        End Select
        _Device.DeviceData.Authentication.TrackCollection(i) = track
    Next

    ' Tracks are renumbered 1 to n, and trackIdMap records each old ID against its new one. Empty
    ' or Nothing old IDs are not recorded, and for a duplicated old ID the first track wins.
    ' Example: remaining tracks with IDs "2" and "5" become "1" and "2", giving the map "2" to "1"
    ' and "5" to "2".
    Dim trackIdMap As New Dictionary(Of String, String)
    For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
        Dim oldTrackId As String = _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID
        If oldTrackId IsNot Nothing AndAlso oldTrackId.Length > 0 AndAlso Not trackIdMap.ContainsKey(oldTrackId) Then
            trackIdMap.Add(oldTrackId, (i + 1).ToString)
        End If
        _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString
        _Device.DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString
    Next

    ' Users follow their track to its new ID.
    For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
        ' A user whose track ID is not in the map, such as one of a removed track, keeps its old
        ' value. This loop depends on the map being complete, so it has to come after the
        ' renumbering loop.
        Dim userTrackId As String = _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID
        If userTrackId IsNot Nothing AndAlso trackIdMap.ContainsKey(userTrackId) Then
            _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID = trackIdMap(userTrackId)
        End If
    Next


    '外部認証サーバー情報
    Dim temp As CAuthenticationServerInfo
    ' The server list keeps its length: a Deleted slot becomes a fresh entry with the same Index,
    ' IsEntryInfo False and NotRegistered, and every kept slot is marked Registered with
    ' IsEntryInfo True.
    For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
        temp = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i)

        Select Case temp.EditFlag
            Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                temp.EditFlag = EEditFlag.Registered
                temp.IsEntryInfo = True
            Case EEditFlag.Deleted
                Dim retTmp As New CAuthenticationServerInfo

                retTmp.Index = temp.Index
                retTmp.IsEntryInfo = False
                retTmp.EditFlag = EEditFlag.NotRegistered
                temp = retTmp
        End Select
        _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i) = temp
    Next

    ' Each backup data set receives its own Copy of the committed DeviceData, so the saved device
    ' carries the same committed state three times.
    _Device.DeviceDataB01 = _Device.DeviceData.Copy
    _Device.DeviceDataB02 = _Device.DeviceData.Copy

    '保存処理
    Dim contains As CCommonBackupContainer

    contains = CBackupDataFactory.CreateBackupContainer(
                                                        CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo),
                                                        saveDevice)

    Dim bRet As Boolean

    ' The path is formed as in LoadLocalFile, by direct concatenation of the folder path and
    ' LocalFileName.
    Dim fileName As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName

    bRet = CBackupDataFactory.SaveWithCryptoTo(contains, fileName, cryptoKey)

    ' _Device is passed ByVal, so setting it to Nothing clears only this local variable. A
    ' collection is then forced for every generation from 0 to GC.MaxGeneration before the save
    ' result is returned.
    contains = Nothing

    _Device = Nothing

    For i As Integer = 0 To GC.MaxGeneration
        GC.Collect(i)
    Next

    Return bRet
End Function

''' <summary>
''' 外部ファイルにデータを書き込む
''' </summary>
''' <param name="_Device"></param>
''' <returns>bool</returns>
''' <remarks></remarks>
Public Shared Function ExportToFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
    ' Identity fields are set on saveDevice, the result of _Device.Copy, from the management info.
    ' DeviceData and DeviceDataB01 are then set to Nothing, so DeviceDataB02 is the only data set
    ' that reaches the exported container.
    Dim saveDevice As CDevice = _Device.Copy

    'デバイス情報
    saveDevice.SysObjectId = _DeviceManagementInfo.SysObjectId
    saveDevice.SysName = _DeviceManagementInfo.SysName
    saveDevice.HostAddress = _DeviceManagementInfo.HostAddress
    saveDevice.MacAddress = _DeviceManagementInfo.MacAddress
    saveDevice.ModelName = _DeviceManagementInfo.ModelName

    saveDevice.FWVersion = _DeviceManagementInfo.FWVersion
    ' The caller's CDeviceManagementInfo object is shared by reference, so its version is put back
    ' once the container is built. The container header is built from "2", while the device keeps
    ' the version copied just above.
    Dim callerFWVersion As String = _DeviceManagementInfo.FWVersion
    _DeviceManagementInfo.FWVersion = "2"


    saveDevice.DeviceData = Nothing
    saveDevice.DeviceDataB01 = Nothing
    '保存処理
    Dim contains As CCommonBackupContainer

    ' Finally runs whether or not CreateBackupContainer throws, so the caller's FWVersion is
    ' restored on both paths; any exception still propagates after the restore.
    Try
        contains = CBackupDataFactory.CreateBackupContainer(
                                                            CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo),
                                                            saveDevice)
    Finally
        _DeviceManagementInfo.FWVersion = callerFWVersion
    End Try

    Dim bRet As Boolean

    Dim fileName As String = _FileName

    ' Unlike WriteToLocalFile, _FileName is used as the complete path with no folder prefix.
    bRet = CBackupDataFactory.SaveWithCryptoTo(contains, fileName, cryptoKey)

    Return bRet
End Function

''' <summary>
''' Returns Nothing when the file does not load, when MfpDataList is missing or empty, or when any
''' exception is thrown inside the Try, including one raised while reading the first entry's
''' IntegratedMfpData.
''' </summary>
Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice
    Try
        Dim contains As CCommonBackupContainer
        contains = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

        If contains Is Nothing Then
            Return Nothing
        End If

        If contains.MfpDataList Is Nothing Then
            Return Nothing
        End If

        If contains.MfpDataList.Count = 0 Then
            Return Nothing
        End If

        ' Only the first MFP entry is used, and its Device object is returned as the container
        ' holds it.
        Return contains.MfpDataList(0).IntegratedMfpData.Device
    Catch ex As Exception

    End Try

    Return Nothing

End Function

''' <summary>
''' Takes snapshots of DeviceData and DeviceDataB01 before CreateCacheContainer runs, and after the
''' save attempt assigns copies of those snapshots back. Both members therefore end up with the
''' values they had before the call, whatever happens to them in between; DeviceDataB02 is not
''' restored. The local named deviceDataB02 holds the copy of DeviceData.
''' </summary>
Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal device As CDevice, ByVal cacheFileName As String, ByVal cryptoKey As String) As Boolean
    Dim deviceDataB02 As CDeviceData = device.DeviceData.Copy
    Dim deviceDataB01 As CDeviceData = device.DeviceDataB01.Copy
    Dim contains As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(
                                                            CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo),
                                                            device)

    Dim ret As Boolean
    ' When no cache container can be built, nothing is written and the result is False, but the
    ' data sets are still restored below.
    If contains Is Nothing Then
        ret = False
    Else
        ret = CBackupDataFactory.SaveWithCryptoTo(contains, cacheFileName, cryptoKey)
    End If

    ' The restore runs on both outcomes, so the device keeps the same DeviceData and DeviceDataB01
    ' values whether or not the save succeeded.
    device.DeviceData = deviceDataB02.Copy
    device.DeviceDataB01 = deviceDataB01.Copy

    Return ret

End Function

#End Region


End Class
End Namespace

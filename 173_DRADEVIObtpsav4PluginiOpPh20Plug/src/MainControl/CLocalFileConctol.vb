' Builds, reads and writes encrypted device backup files through CBackupDataFactory, passing
' device data as CDevice objects and management data as CDeviceManagementInfo. A device with no
' existing file gets a new CDevice from createNewDeviceData, which shows modal dialogs and then
' fills DeviceDataB02 with fixed-size empty slot lists and default settings. WriteToLocalFile
' turns the pending edit flags in DeviceData into their committed form, copies DeviceData into
' DeviceDataB01 and DeviceDataB02, and saves to the data folder. The load functions all read the
' device from the first MfpDataList entry. Every member is Shared and the class holds no fields,
' so calls share no state; the key used to save a file has to be given again to read it.
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace MainControl


    ''' <summary>
    ''' 機器台帳情報
    ''' </summary>
    Public Class CLocalFileConctol


        ''' <summary>
        ''' Fileを生成する。
        ''' </summary>
        ''' <param name="saveFileName">string</param>
        ''' <param name="saveCryptoKey">string</param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="helpFolderPath"></param>
        ''' <returns></returns>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String,
                                             ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                                             ByVal helpFolderPath As String) As Boolean

            'ファイル作成
            Dim ret As Boolean
            ' The method has two paths that end in the same save call. An empty loadFilename
            ' builds a fresh device, asking the user through dialogs, and wraps it with the
            ' converted management info. Any other name decrypts that file with loadCryptoKey and
            ' writes it to saveFileName under saveCryptoKey. The Boolean result is whatever
            ' SaveWithCryptoTo reports, or False when loading or the header check fails.
            Dim container As BackupV34.CCommonBackupContainer
            ' Only an exact empty string selects the new-device path. Equals is called on
            ' loadFilename itself, so the argument must not be Nothing.
            If loadFilename.Equals("") Then
                ' This call does not return until the user has closed each modal dialog that
                ' createNewDeviceData shows, so this path can only run where a dialog can be
                ' shown.
                Dim devData As DataObjectV34.CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
                ' The new container pairs the converted management info with the freshly built
                ' device, so that device is the one found in the first MfpDataList entry when the
                ' file is read back.
                container = v4.BackupV34.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), devData)
                ret = v4.BackupV34.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
            Else
                '読み込み
                container = v4.BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                ' A Nothing container means the load produced nothing usable; the method returns
                ' False at once and nothing is written to saveFileName.
                If container Is Nothing Then
                    Return False
                End If

                ' Only files whose header says format "4.0" and the device's model are re-saved. Any
                ' other version or model (another plug-in's file) returns False, and nothing is written.
                If container.FileHeader.FileFormatVersion.Equals("4.0") AndAlso container.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                    '保存
                    ret = v4.BackupV34.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
                Else
                    Return False
                End If

            End If
            Return ret
        End Function

        ''' <summary>
        ''' LocalFileからデータを取得する
        ''' </summary>
        ''' <param name="loadFilename"></param>
        ''' <param name="loadCryptoKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV34.CDevice

            ' The path to the device runs container, MfpDataList, its first entry, then
            ' IntegratedMfpData. Each level is checked in order, and the first missing one returns
            ' Nothing instead of throwing, so callers only need to test the result for Nothing.
            Dim container As BackupV34.CCommonBackupContainer = v4.BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If container Is Nothing Then
                Return Nothing
            End If
            If container.MfpDataList Is Nothing Then
                Return Nothing
            End If
            ' An empty list must be caught here, before the index 0 read below, which would
            ' otherwise be out of range.
            If container.MfpDataList.Count = 0 Then
                Return Nothing
            End If
            If container.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If
            If container.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If
            ' Only the first MFP entry is ever read. The caller receives the result of
            ' Device.Copy() rather than the container's own Device reference.
            Return container.MfpDataList(0).IntegratedMfpData.Device.Copy()

        End Function

        ''' <summary>
        ''' Fileを読み込む
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As DataObjectV34.CDevice
            '読み込み
            Dim container As v4.BackupV34.CCommonBackupContainer = v4.BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
            ' The path is the folder string joined directly to LocalFileName with no separator
            ' added, so _DataFolderPath must already end in a path separator, e.g. "C:\data\" plus
            ' "dev.bin".
            If container Is Nothing Then
                Return Nothing
            End If
            ' Returns the Device object held by the first MFP entry of the loaded container,
            ' without the copy that GetDeviceData makes.
            Return container.MfpDataList.Item(0).IntegratedMfpData.Device
        End Function

        ''' <summary>
        ''' Builds a CDevice for a device that has no saved file yet. It first asks the user for the
        ''' authentication method and fax type through modal dialogs. It then writes the device
        ''' identity from the management info, fixed capacity limits, pre-created empty slots for
        ''' every indexed list, and default network values, all into DeviceDataB02. The final two
        ''' Select blocks depend on the dialog choices, so the dialogs must run first.
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As DataObjectV34.CDevice
            Dim retData As New DataObjectV34.CDevice

            '仮の値を設定する
            Dim authType As GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType
            Dim secuLevel As GUI.Main.FLocalFileSettingMs2.SecurityLevelType
            Dim fax As GUI.Main.FLocalFileSettingMs2.SipFaxType
            ' The selections are read after ShowDialog returns and before Dispose. The dialog
            ' result is not examined, so whatever the three properties hold when the form closes
            ' is used.
            Dim LocalFileSettingMs2Box As New GUI.Main.FLocalFileSettingMs2(_HelpFolderPath)
            LocalFileSettingMs2Box.ShowDialog()
            authType = LocalFileSettingMs2Box.SelectDeviceAuthMethodType
            secuLevel = LocalFileSettingMs2Box.SelectSecurityLevelType
            fax = LocalFileSettingMs2Box.SelectSipFaxType
            LocalFileSettingMs2Box.Dispose()
            LocalFileSettingMs2Box = Nothing

            '' 対応No.52
            Dim mifareKey1 As String = ""
            Dim mifareKey2 As String = ""
            Dim blockNo As String = "0"
            Dim keyNo As String = "1"

            ' Like the Mifare values, idStamp and pidLength start empty and are written to the
            ' device only in the LegicPid branch.
            Dim idStamp As String = ""
            Dim pidLength As String = ""

            '' authTypeがmifarePIDのとき(keyNo/MifareKey)を入力させる
            If (authType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid) Then
                ' A second modal dialog appears only for the MifarePid choice. Its four properties
                ' replace the defaults above and are read before the form is disposed.
                Dim localFileSettingBox As New GUI.Main.FLocalFileSettingMifarePID(_HelpFolderPath)
                With localFileSettingBox
                    .ShowDialog()
                    mifareKey1 = .MifareKey1
                    mifareKey2 = .MifareKey2
                    keyNo = .KeyNo
                    blockNo = .BlockNo
                    .Dispose()
                End With
            End If

            '' authTypeがLegicPIDのとき(idStamp/pidLength)を入力させる
            If (authType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid) Then
                ' The LegicPid choice gets its own dialog for idStamp and pidLength. At most one
                ' of the two extra dialogs runs, because authType holds a single value.
                Dim localFileSettingBox As New GUI.Main.FLocalFileSettingLegicPID(_HelpFolderPath)
                With localFileSettingBox
                    .ShowDialog()
                    idStamp = .IdStamp
                    pidLength = .PidLength
                    .Dispose()
                End With
            End If

            With retData
                ' Identity fields are copied straight from the management info. SaveLocalFile's
                ' reload path checks the file header's SysObjectID against the SysObjectId of the
                ' management info it is given.
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                ' MarketArea sits deep inside DeviceDataB02, unlike the other identity fields,
                ' which are on the CDevice itself.
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' The support flags are strings, so Boolean.TrueString stores the text "True"
                    ' rather than a Boolean value.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.TrueString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With

                With .DeviceDataB02.Authentication.AuthSetting.AuthMode
                    .AssignedAuthUser = "800"
                End With
                With .DeviceDataB02.Authentication.AuthCapability
                    .MaxEntry = "1000"
                End With

                ' These MaxValue limits equal the slot counts created below: 2000 abbreviation
                ' entries, 100 group entries and 400 program keys. Changing a limit without
                ' changing its loop leaves the stated maximum and the list length out of step.
                With .DeviceDataB02.Address.AbbrConfiguration
                    .MaxValue = "2000"
                End With
                With .DeviceDataB02.Address.GroupAbbrConfiguration
                    .MaxValue = "100"
                End With
                With .DeviceDataB02.Address.ProgramKeyConfiguration
                    .MaxValue = "400"
                End With
            End With
            ''取り込み形式が親機と同じにするため、ダミーコード追加
            With retData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                With .ScanDefault
                    ' ContentNo and SubjectNo "1" match the number given to the first of the ten
                    ' content and subject slots created further down.
                    .SendDetailMode.Email.ContentNo = "1"
                    .SendDetailMode.Email.SubjectNo = "1"
                End With
            End With
            With retData.DeviceDataB02.Address

                Dim address As DataObjectV34.Device.Address.CAbbr

                ' AbbrNo uses the "D3" format, which pads to at least three digits: 1 becomes
                ' "001", 42 becomes "042", 999 stays "999", and 1000 to 2000 keep four digits.
                ' Every slot starts NotRegistered, and the Copy of each new object is what goes
                ' into the collection.
                For Count As Integer = 1 To 2000
                    address = New DataObjectV34.Device.Address.CAbbr
                    address.AbbrNo = Count.ToString("D3")
                    address.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .AbbrCollection.Add(address.Copy)
                Next

                Dim groupaddress As DataObjectV34.Device.Address.CGroupAbbr

                ' Group slots are numbered the same way, from "001" to "100", and start
                ' NotRegistered. WriteToLocalFile later keeps these slots in place even when they
                ' are deleted.
                For Count As Integer = 1 To 100
                    groupaddress = New DataObjectV34.Device.Address.CGroupAbbr
                    groupaddress.GroupAbbrNo = Count.ToString("D3")
                    groupaddress.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .GroupAbbrCollection.Add(groupaddress.Copy)
                Next

                Dim programkey As DataObjectV34.Device.Address.CProgramKey

                ' Program key slots run from "001" to "400" under the same padding rule and
                ' empty-slot state.
                For Count As Integer = 1 To 400
                    programkey = New DataObjectV34.Device.Address.CProgramKey
                    programkey.KeyNo = Count.ToString("D3")
                    programkey.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .ProgramKeyCollection.Add(programkey.Copy)
                Next

            End With

            With retData.DeviceDataB02.Authentication
                .AuthSetting.AuthMode.AuthType = "Device"
                ' Only the NoSetting choice gives the AccountPassword track type. Every other
                ' authentication choice, including biometric and all card types, gives
                ' OnWithUserAuthentication.
                If authType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"
                Else
                    .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
                End If

                Dim AuthenticationServerInfo As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                With .AuthSetting.AuthMode.ServerSetting
                    ' DefaultServer "1" refers to the first of the twenty server slots created
                    ' next. Their Index values are plain ToString output, "1" to "20", without the
                    ' zero padding used for address numbers.
                    .DefaultServer = "1"
                    For Count As Integer = 1 To 20
                        AuthenticationServerInfo = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        AuthenticationServerInfo.Index = Count.ToString
                        .AuthenticationServerInfoList.Add(AuthenticationServerInfo)
                    Next

                End With
            End With

            With retData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                '' v5.2.4 対応で消された処理の復活
                '' Content/Subjectの番号を全部作る
                Dim contentSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting
                ' Ten content slots and ten subject slots are numbered "1" to "10".
                ' WriteToLocalFile clears deleted ones in place instead of removing them, so these
                ' lists keep their length.
                For contentNo As Integer = 1 To 10
                    contentSetting = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    contentSetting.ContentNo = contentNo.ToString
                    .ContentSettingList.Add(contentSetting)
                Next

                Dim subjectSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                For subjectNo As Integer = 1 To 10
                    subjectSetting = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    subjectSetting.SubjectNo = subjectNo.ToString
                    .SubjectSettingList.Add(subjectSetting)
                Next

                Dim prefixSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                ' Eight prefix slots and eight suffix slots get Index "1" to "8"; they are handled
                ' like the content and subject slots when the device is written.
                For index As Integer = 1 To 8
                    prefixSetting = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    prefixSetting.Index = index.ToString
                    .PrefixSettingList.Add(prefixSetting)
                Next

                Dim suffixSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                For index As Integer = 1 To 8
                    suffixSetting = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    suffixSetting.Index = index.ToString
                    .SuffixSettingList.Add(suffixSetting)
                Next
                .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"
            End With

            '' スキャナー拡張パック V42
            ''追加項目設定する
            Dim networkFax As DataObjectV34.Device.AdminSetting.Permanent.CPermanentFax = retData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
            ' CircuitParameter/NumberOfReceive
            ' CircuitParameter/NumberOfReDial
            ' CircuitParameter/IntervalOfReDial
            Dim PermanentFax As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CCircuitParameter = networkFax.CircuitParameter
            ' Receive count, redial count and redial interval are fixed default strings. The
            ' multi-line setting below repeats only the receive count.
            PermanentFax.NumberOfReceive = "2"
            PermanentFax.NumberOfReDial = "3"
            PermanentFax.IntervalOfReDial = "3"
            ' CircuitParameter/CircuitMonitorSound/Volume
            Dim PermanentFaxCircuitMonitorSound As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CCircuitMonitorSound = PermanentFax.CircuitMonitorSound
            PermanentFaxCircuitMonitorSound.Volume = "16"

            ' Multilines and PermanentFaxMultiLines take their types from the property they are
            ' assigned, through local type inference.
            Dim Multilines = networkFax.MultiLinesSetting
            ' MultiLinesSetting/CircuitParameter/NumberOfReceive
            Dim PermanentFaxMultiLines = Multilines.CircuitParameter
            PermanentFaxMultiLines.NumberOfReceive = "2"
            ''終わり

            ''1 TCP/IP
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                ' The fixed names here and in the later blocks are written as literal defaults.
                ' Every address that is not configured is written as the unspecified IPv4 address
                ' 0.0.0.0.
                .HostName = "KMBTLOCAL"
            End With
            ''4 FTP Client
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.Proxy
                .ServerAddress = "0.0.0.0"
            End With
            ''6 WebDav
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav
                .IsEnable = True
            End With
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.Proxy
                .ServerAddress = "0.0.0.0"
            End With
            ''7 WebService
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService
                .WebService.FriendlyName = "KMBTLOCAL"
                .PrintService.IsEnable = False
                .ScanService.IsEnable = False
            End With
            ''11 APPLETALK
            retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk.PrinterName = "KMBTLOCAL"
            ''12 NTP
            retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp.ServerAddress = "0.0.0.0"

            ''13 Power Saving
            With retData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
                ' Both power values are stored as strings, like every other numeric setting in
                ' this method.
                .LowPower.Value = "15"
                .SleepMode.Value = "30"
            End With

            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
                ''19 FTP Client
                .Proxy.PortNo = "21"
                ' The FTP proxy and the FTP client both default to port 21, the standard FTP
                ' control port, with a timeout of "60".
                .PortNo = "21"
                .TimeOut = "60"
            End With
            ''26 WindowsNetwork
            Dim smbPrinter As DataObjectV34.Device.AdminSetting.Network.Parameter.CSmbPrinter
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                ' One SMB printer entry with Index "1" is created and added to the print
                ' function's list after its fields are set.
                .Host = "KMHOST"
                .WorkGroup = "WORKGROUP"
                smbPrinter = New DataObjectV34.Device.AdminSetting.Network.Parameter.CSmbPrinter
                With smbPrinter
                    .Index = "1"
                    .Name = "KMCOM"
                End With
                .PrintFunction.SmbPrinterList.Add(smbPrinter)
            End With
            ''27 APPLETALK
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk
                .Zone.Desired = "KMZone"
            End With
            ''28 Bonjour
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
                .BonjourName = "KMBon"
            End With
            ''29 Mail Send
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
                .ServerAddress = "0.0.0.0"
                ' Mail send uses the standard SMTP port 25 and 465 for the TLS variant. Mail
                ' receive below uses POP3 port 110 and 995 for its TLS variant.
                .PortNo = "25"
                .SslTslPortNo = "465"
                .TimeOut = "60"
                .ServerLimit.LimitSize = "0"
                .Authentication.PopBeforeSmtpSetting = "5"
            End With
            ''30 Mail Receive
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
                .ServerAddress = "0.0.0.0"
                .PortNo = "110"
                .SslTslPortNo = "995"
                .TimeOut = "30"
            End With
            ''62 TcpSocket
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
                ' The three socket ports are set as consecutive literal values.
                .PortNo = "59158"
                .SslPortNo = "59159"
                .AsciiModePortNo = "59160"
            End With
            ''64 Ntp
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
                .PortNo = "123"
            End With
            ''- このまま

            ''WeeklyTimerの値を設定
            Dim weeklyTimerSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With retData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                ' The loop counter fixes the day order, so list index 0 is Sunday and index 6 is
                ' Saturday. Any code that reads this list by position depends on that order.
                For cnt As Integer = 0 To 6
                    weeklyTimerSetting = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    With weeklyTimerSetting
                        Select Case cnt
                            Case 0 : .Week = "Sun"
                            Case 1 : .Week = "Mon"
                            Case 2 : .Week = "Tue"
                            Case 3 : .Week = "Wed"
                            Case 4 : .Week = "Thu"
                            Case 5 : .Week = "Fri"
                            Case 6 : .Week = "Sat"
                        End Select
                    End With
                    .WeeklyTimerSettingList.Add(weeklyTimerSetting)
                Next
            End With

            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Address
                Dim autoConfig As DataObjectV34.Device.AdminSetting.Network.Parameter.CAutoConfig
                ' Four auto-configuration entries get Index "1" to "4", one per name in the order
                ' listed in the Select.
                For intCount As Integer = 0 To 3
                    autoConfig = New DataObjectV34.Device.AdminSetting.Network.Parameter.CAutoConfig
                    autoConfig.Index = (intCount + 1).ToString()
                    Select Case intCount
                        Case 0 : autoConfig.Name = "DHCP"
                        Case 1 : autoConfig.Name = "BOOTP"
                        Case 2 : autoConfig.Name = "ARP/PING"
                        Case 3 : autoConfig.Name = "AUTOIP"
                    End Select
                    .AutoConfigList.Add(autoConfig)
                Next
            End With

            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                Dim dNSServer As DataObjectV34.Device.AdminSetting.Network.Parameter.CDnsServer
                Dim dnsSearchDomain As DataObjectV34.Device.AdminSetting.Network.Parameter.CDnsSearchDomain
                ' Three search domains are added with no Index or value. Three DNS servers follow,
                ' each set to 0.0.0.0.
                For intCount As Integer = 0 To 2
                    dnsSearchDomain = New DataObjectV34.Device.AdminSetting.Network.Parameter.CDnsSearchDomain
                    .DnsSearchDomainList.Add(dnsSearchDomain)
                Next
                For intCount As Integer = 0 To 2
                    dNSServer = New DataObjectV34.Device.AdminSetting.Network.Parameter.CDnsServer
                    .DNSServerList.Add(dNSServer)
                    ' Item(intCount) reaches the server just added only because the list had no
                    ' entries before the loop. With earlier entries present, the index would point
                    ' at an older server.
                    .DNSServerList.Item(intCount).IpAddress = "0.0.0.0"
                Next
            End With

            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort
                Dim portSetting As DataObjectV34.Device.AdminSetting.Network.Parameter.CPortSetting
                ' Six raw ports are created with Index "1" to "6". The first uses 9100 and the
                ' rest use 9112 to 9116, so 9101 to 9111 are not among the defaults.
                For intCount As Integer = 0 To 5
                    portSetting = New DataObjectV34.Device.AdminSetting.Network.Parameter.CPortSetting
                    portSetting.Index = (intCount + 1).ToString()
                    Select Case intCount
                        Case 0 : portSetting.PortNo = "9100"
                        Case 1 : portSetting.PortNo = "9112"
                        Case 2 : portSetting.PortNo = "9113"
                        Case 3 : portSetting.PortNo = "9114"
                        Case 4 : portSetting.PortNo = "9115"
                        Case 5 : portSetting.PortNo = "9116"
                    End Select
                    .PortSettingList.Add(portSetting)
                Next
            End With

            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering
                Dim filteringAddressRange As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                ' The admission and rejection lists get five ranges each, with Index "1" to "5"
                ' and both ends set to 0.0.0.0. Setting them through Item(intCount) relies on the
                ' same empty-list start as the DNS servers.
                For intCount As Integer = 0 To 4
                    filteringAddressRange = New DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                    filteringAddressRange.Index = (intCount + 1).ToString()
                    .Admission.AddressRangeList.Add(filteringAddressRange)
                    .Admission.AddressRangeList.Item(intCount).StartAddress = "0.0.0.0"
                    .Admission.AddressRangeList.Item(intCount).EndAddress = "0.0.0.0"
                Next
                For intCount As Integer = 0 To 4
                    filteringAddressRange = New DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                    filteringAddressRange.Index = (intCount + 1).ToString()
                    .Rejection.AddressRangeList.Add(filteringAddressRange)
                    .Rejection.AddressRangeList.Item(intCount).StartAddress = "0.0.0.0"
                    .Rejection.AddressRangeList.Item(intCount).EndAddress = "0.0.0.0"
                Next
            End With

            ''29 WindowsNetwork  WINS
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork.Wins
                Dim winsServer As DataObjectV34.Device.AdminSetting.Network.Parameter.CWinsServer
                For intCount As Integer = 0 To 1
                    winsServer = New DataObjectV34.Device.AdminSetting.Network.Parameter.CWinsServer
                    winsServer.Index = (intCount + 1).ToString()
                    .WinsServerList.Add(winsServer)
                    .WinsServerList.Item(intCount).IpAddress = "0.0.0.0"
                Next
            End With
            ''31 LDAP
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap
                Dim ldapServer As DataObjectV34.Device.AdminSetting.Network.Parameter.CLdapServer
                Dim authenticationUser As DataObjectV34.Device.AdminSetting.Network.Parameter.CAuthenticationUser
                ' Five LDAP servers are created, each with exactly one authentication user of
                ' Index "1". Each server gets standard LDAP port 389, LDAPS port 636, a result
                ' limit of "100" and a timeout of "60".
                For intCount As Integer = 0 To 4
                    ldapServer = New DataObjectV34.Device.AdminSetting.Network.Parameter.CLdapServer
                    authenticationUser = New DataObjectV34.Device.AdminSetting.Network.Parameter.CAuthenticationUser
                    authenticationUser.Index = "1"
                    ldapServer.Index = (intCount + 1).ToString()
                    ldapServer.AuthenticationUserList.Add(authenticationUser)
                    .ServerList.Add(ldapServer)
                    .ServerList.Item(intCount).ServerAddress = "0.0.0.0"
                    .ServerList.Item(intCount).PortNo = "389"
                    .ServerList.Item(intCount).SslPortNo = "636"
                    .ServerList.Item(intCount).MaxResult = "100"
                    .ServerList.Item(intCount).TimeOut = "60"
                Next
            End With
            ''32 NetWare
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare
                Dim pServer As DataObjectV34.Device.AdminSetting.Network.Parameter.CPServer
                Dim nPrinter As DataObjectV34.Device.AdminSetting.Network.Parameter.CNPrinter
                ' A range of 0 To 0 runs exactly once, so NetWare gets one print server and one
                ' printer, each with Index "1".
                For intCount As Integer = 0 To 0
                    pServer = New DataObjectV34.Device.AdminSetting.Network.Parameter.CPServer
                    pServer.Index = (intCount + 1).ToString()
                    .PServerList.Add(pServer)
                Next

                For intCount As Integer = 0 To 0
                    nPrinter = New DataObjectV34.Device.AdminSetting.Network.Parameter.CNPrinter
                    nPrinter.Index = (intCount + 1).ToString()
                    .NPrinterList.Add(nPrinter)
                Next
            End With
            ''34 IPP
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp
                Dim printerUri As DataObjectV34.Device.AdminSetting.Network.Parameter.CPrinterUri
                ' Six printer URI slots are created empty, and six operations are added in a fixed
                ' order, with Index "1" for PrintJob through "6" for GetPrinterAttributes.
                For intCount As Integer = 0 To 5
                    printerUri = New DataObjectV34.Device.AdminSetting.Network.Parameter.CPrinterUri
                    printerUri.Index = (intCount + 1).ToString()
                    .PrinterUriList.Add(printerUri)
                Next

                Dim operation As DataObjectV34.Device.AdminSetting.Network.Parameter.COperation
                For intCount As Integer = 0 To 5
                    operation = New DataObjectV34.Device.AdminSetting.Network.Parameter.COperation
                    operation.Index = (intCount + 1).ToString()
                    Select Case intCount
                        Case 0 : operation.Type = "PrintJob"
                        Case 1 : operation.Type = "ValidateJob"
                        Case 2 : operation.Type = "CancelJob"
                        Case 3 : operation.Type = "GetJobAttributes"
                        Case 4 : operation.Type = "GetJobs"
                        Case 5 : operation.Type = "GetPrinterAttributes"
                    End Select
                    .OperationList.Add(operation)
                Next
            End With
            ''35 Snmp
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp
                ' SNMP uses UDP port 161. Its community and user lists are built with index-driven
                ' Select blocks, so Index "1" always holds the first entry listed in each Select.
                .UdpPortNo = "161"
                Dim community As DataObjectV34.Device.AdminSetting.Network.Parameter.CCommunity
                ' Two communities are created: Index "1" with read-write access and Index "2" with
                ' read-only access, each with its literal name.
                For intCount As Integer = 0 To 1
                    community = New DataObjectV34.Device.AdminSetting.Network.Parameter.CCommunity
                    community.Index = (intCount + 1).ToString()
                    Select Case intCount
                        Case 0
                            community.AccessRight = "ReadWrite"
                            community.CommunityName = "private"
                        Case 1
                            community.AccessRight = "ReadOnly"
                            community.CommunityName = "public"
                    End Select
                    .CommunityList.Add(community)
                Next

                Dim user As DataObjectV34.Device.AdminSetting.Network.Parameter.CSnmpUser
                ' Three SNMP users are created, Index "1" to "3", with read-write, read-only and
                ' discovery access in that order.
                For intCount As Integer = 0 To 2
                    user = New DataObjectV34.Device.AdminSetting.Network.Parameter.CSnmpUser
                    user.Index = (intCount + 1).ToString()
                    Select Case intCount
                        Case 0
                            user.AccessType = "ReadWrite"
                            user.UserName = "restrict"
                        Case 1
                            user.AccessType = "ReadOnly"
                            user.UserName = "initial"
                        Case 2
                            user.AccessType = "Discovery"
                            user.UserName = "public"
                    End Select
                    .UserList.Add(user)
                Next
            End With
            ''40 Smime
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime
                .IsCondition = True
            End With
            ''41 MailReceiveSmtp
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceiveSmtp 'NO.36 取込できない
                ' SMTP receiving is enabled with ten empty authentication slots, plus fifty
                ' admission and fifty rejection domain slots, all indexed from "1".
                .IsEnable = True
                With .MailReceiveSmtpAuthentication
                    Dim mailReceiveSmtpAuthSetting As DataObjectV34.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting
                    For intCount As Integer = 1 To 10
                        mailReceiveSmtpAuthSetting = New DataObjectV34.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting
                        With mailReceiveSmtpAuthSetting
                            .Index = intCount.ToString
                        End With
                        .SmtpAuthSettingList.Add(mailReceiveSmtpAuthSetting)
                    Next
                End With

                With .DomainFilter.AdmissionDomain
                    Dim mailReceiveSmtpDomainInfo As DataObjectV34.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                    For intCount As Integer = 1 To 50
                        mailReceiveSmtpDomainInfo = New DataObjectV34.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                        With mailReceiveSmtpDomainInfo
                            .Index = intCount.ToString
                        End With
                        .DomainInfoList.Add(mailReceiveSmtpDomainInfo)
                    Next
                End With

                With .DomainFilter.RejectionDomain
                    ' The same local name can be declared again here because each With block is
                    ' its own scope.
                    Dim mailReceiveSmtpDomainInfo As DataObjectV34.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                    For intCount As Integer = 1 To 50
                        mailReceiveSmtpDomainInfo = New DataObjectV34.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                        With mailReceiveSmtpDomainInfo
                            .Index = intCount.ToString
                        End With
                        .DomainInfoList.Add(mailReceiveSmtpDomainInfo)
                    Next
                End With

            End With

            ''42 Ipsec
            With retData.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                ' IPsec starts disabled, yet its slots are still created: four IKE entries, eight
                ' SA entries and ten PFS entries, each indexed from "1".
                .IsEnable = False

                With .Ike
                    Dim ikeInfo As DataObjectV34.Device.AdminSetting.Network.Parameter.CIkeInfo
                    For cnt As Integer = 1 To 4
                        ikeInfo = New DataObjectV34.Device.AdminSetting.Network.Parameter.CIkeInfo
                        With ikeInfo
                            .Index = cnt.ToString
                        End With
                        .IkeInfoList.Add(ikeInfo)
                    Next
                End With

                With .IpsecSa
                    Dim ipsecSaInfo As DataObjectV34.Device.AdminSetting.Network.Parameter.CIpsecSaInfo
                    For cnt As Integer = 1 To 8
                        ipsecSaInfo = New DataObjectV34.Device.AdminSetting.Network.Parameter.CIpsecSaInfo
                        With ipsecSaInfo
                            .Index = cnt.ToString
                        End With
                        .IpsecSaInfoList.Add(ipsecSaInfo)
                    Next
                End With

                With .CorrespondencePartAddress
                    Dim pfsInfo As DataObjectV34.Device.AdminSetting.Network.Parameter.CPfsInfo
                    For cnt As Integer = 1 To 10
                        pfsInfo = New DataObjectV34.Device.AdminSetting.Network.Parameter.CPfsInfo
                        With pfsInfo
                            .Index = cnt.ToString
                        End With
                        .PfsInfoList.Add(pfsInfo)
                    Next
                End With

            End With
            ''3 optima DataManagement
            ''4 KmLicenceNo -未設定

            ''5 ReferLicensec 
            With retData.DeviceDataB02
                Dim referLicenceGroup As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                With .DeviceAdminSetting.PermanentSetting
                    ' Twenty licence group slots are added, with ReferGroupNo "1" to "20".
                    For cnt As Integer = 1 To 20
                        referLicenceGroup = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                        With referLicenceGroup
                            .ReferGroupNo = cnt.ToString
                        End With
                        .ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceGroup)
                    Next
                End With

            End With

            '設定完了
            ''■認証方式
            With retData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                ' IsPrinterJobStoreMode is reset to False before the Select. Only the
                ' BiometricAuth branch sets it back to True.
                .IsPrinterJobStoreMode = False

                ' Every listed branch sets DeviceAuthMethod and CardType and sets SecurityLevel to
                ' "3". The card branches also set CardActionSetting to "CardOnly". A value that
                ' matches no branch leaves these fields as the new CDevice built them.
                Select Case authType

                        ''認証未設定
                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting

                        .DeviceAuthMethod = "None"

                        ' Even with no authentication chosen, CardType is set to "Felica", so
                        ' every listed branch leaves a card type behind.
                        .CardAuthSetting.CardType = "Felica"

                        .BiometricAuthSetting.SecurityLevel = "3"

                        ''生体認証
                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth
                        .DeviceAuthMethod = "BiometricAuth"

                        .CardAuthSetting.CardType = "Felica"

                        .BiometricAuthSetting.SecurityLevel = "3"

                        .BiometricAuthSetting.IsAlarmSound = True

                        .BiometricAuthSetting.BioActionSetting = "OneOnMulti"

                        .IsPrinterJobStoreMode = True

                        '' PC-IDカード認証
                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardAuth

                        ' The CardAuth and CardTypeFelica branches write the same four values, so
                        ' both choices produce the same device data.
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "Felica"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"


                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelica
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "Felica"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifare
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "Mifare"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHID
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "Hid"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfGeneral
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "FcfGeneral"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfCampus
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "FcfCampus"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeSsfc
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "Ssfc"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "MifarePid"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                        '' keyNoとMifareKeyをセットする
                        '' 対応No.52
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 = mifareKey1
                        ' The dialog values, or their defaults if the dialog was not shown, are
                        ' written only in this branch. They are stored as strings exactly as the
                        ' dialog returned them.
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 = mifareKey2
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo = blockNo
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo = keyNo

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                        .DeviceAuthMethod = "CardAuth"

                        .CardAuthSetting.CardType = "LegicPid"

                        .CardAuthSetting.CardActionSetting = "CardOnly"

                        .BiometricAuthSetting.SecurityLevel = "3"

                        '' idStampとpidLengthをセットする
                        .CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp = idStamp
                        ' The LegicPid values are stored unchanged as entered in the second
                        ' dialog.
                        .CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength = pidLength

                End Select

            End With

            With retData.DeviceDataB02.DeviceAdminSetting
                ' SipFax sets the SIP adapter flag to True and NoSetting sets it to False.
                ' IPAddressFax changes only the type text and leaves the flag as constructed. Any
                ' other value changes nothing here.
                Select Case fax
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.SipFax
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.IPAddressFax
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.NoSetting
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
                    Case Else

                End Select
                ' IFAX support is set to True after the Select, whichever fax choice was made.
                .DeviceDetailInfo.SupportFunction.IsSupportIfax = True

            End With


            Return retData

        End Function

        ''' <summary>
        ''' 空きBOXを求める
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getEmptyBoxId(ByVal list As DataObjectV34.Device.Box.CUserBoxList) As String
            ' Returns one more than the largest numeric BoxID, not the lowest free number. IDs 1,
            ' 3 and 7 give "8", leaving 2 and 4 to 6 unused, and an empty list gives "1". Because
            ' the running maximum starts at 0, zero or negative IDs never raise it.
            ' Convert.ToInt32 turns a Nothing BoxID into 0 and throws FormatException on text that
            ' is not an integer.
            Dim preint As New Integer
            preint = 0
            For i As Integer = 0 To list.Count - 1
                If Convert.ToInt32(list(i).BoxID) > preint Then
                    preint = Convert.ToInt32(list(i).BoxID)
                End If
            Next
            Return (preint + 1).ToString()
        End Function

        ''' <summary>
        ''' LocalFileへ出力する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="CryptoKey"></param>
        ''' <param name="_UserBoxAutoCreate"></param>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV34.CDevice,
                                                                    ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                                                                    ByVal _DataFolderPath As String,
                                                                    ByVal cryptoKey As String,
                                                                    ByVal _UserBoxAutoCreate As Boolean) As Boolean
            Dim copyDevice As DataObjectV34.CDevice = _Device
            ''SmbPrinter名称を更新する
            Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

            ' The passes below follow a fixed order. Box creation checks for Appended or Modified,
            ' so it must run before the passes that turn those flags into Registered. Users are
            ' renumbered before their boxes are named, so each box takes its user's new AuthNo.
            With _Device
                Dim abbrOrigin As DataObjectV34.Device.Address.CAbbr
                Dim groupabbrOrigin As DataObjectV34.Device.Address.CGroupAbbr
                Dim programkeyOrigin As DataObjectV34.Device.Address.CProgramKey
                Dim authenticationServerInfoOrigin As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                Dim trackOrigin As DataObjectV34.Device.UserAuth.CTrackInfo
                Dim userOrigin As DataObjectV34.Device.UserAuth.CUserInfo

                Dim boxInf As DataObjectV34.Device.Box.CBoxInfo
                ' This first pass only creates boxes. It leaves edit flags alone so that the
                ' second pass over the same collection can still find Appended and Modified
                ' entries.
                For i As Integer = 0 To .DeviceData.Address.AbbrCollection.Count - 1
                    abbrOrigin = .DeviceData.Address.AbbrCollection.Item(i)
                    Select Case abbrOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            If abbrOrigin.SendConfiguration.AddressInfo.SendMode = "Box" Then
                                ' Only a new or changed entry that sends to a box with a Nothing
                                ' or empty BoxID gets a new box. An entry that already names a box
                                ' keeps it.
                                If abbrOrigin.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse abbrOrigin.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") = True Then
                                    boxInf = New DataObjectV34.Device.Box.CBoxInfo
                                    boxInf.ComInf.BoxName = abbrOrigin.SendConfiguration.AddressInfo.BoxMode.Name
                                    boxInf.CreateInf.UserName = "Public"
                                    ' Each new box is added to UserBoxList right after its ID is
                                    ' chosen, so the next call sees it. With a current maximum of
                                    ' 5, two entries needing boxes get "6" and then "7".
                                    boxInf.BoxID = getEmptyBoxId(.DeviceData.DeviceBox.UserBoxList)
                                    ' Boxes created for address entries are public, with owner
                                    ' name "Public". Boxes created for users further down are
                                    ' private and named after the user.
                                    boxInf.ComInf.BoxAttribute.Attribute = "Public"
                                    abbrOrigin.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInf.BoxID
                                    .DeviceData.DeviceBox.UserBoxList.Add(boxInf)
                                End If
                            End If
                            Exit Select
                    End Select
                    ' The entry is written back at the same index, so the collection's length and
                    ' order do not change during this pass.
                    .DeviceData.Address.AbbrCollection.Item(i) = abbrOrigin
                Next

                ' Program keys follow the same box rule. Their new IDs continue after any boxes
                ' just created for abbreviations, because both passes read the same UserBoxList.
                For i As Integer = 0 To .DeviceData.Address.ProgramKeyCollection.Count - 1
                    programkeyOrigin = .DeviceData.Address.ProgramKeyCollection.Item(i)
                    Select Case programkeyOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            If programkeyOrigin.SendConfiguration.AddressInfo.SendMode = "Box" Then
                                If programkeyOrigin.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse programkeyOrigin.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") = True Then
                                    boxInf = New DataObjectV34.Device.Box.CBoxInfo
                                    boxInf.ComInf.BoxName = programkeyOrigin.SendConfiguration.AddressInfo.BoxMode.Name
                                    boxInf.CreateInf.UserName = "Public"
                                    boxInf.BoxID = getEmptyBoxId(.DeviceData.DeviceBox.UserBoxList)
                                    boxInf.ComInf.BoxAttribute.Attribute = "Public"
                                    programkeyOrigin.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInf.BoxID
                                    .DeviceData.DeviceBox.UserBoxList.Add(boxInf)
                                End If
                            End If
                            Exit Select
                    End Select
                    .DeviceData.Address.ProgramKeyCollection.Item(i) = programkeyOrigin
                Next

                ' This pass commits abbreviation edits. Appended and Modified entries become
                ' Registered and have their send data refreshed. A Deleted entry is replaced by a
                ' blank entry with the same AbbrNo and the NotRegistered flag, so the slot stays
                ' and the list keeps its length. Registered and NotRegistered entries pass through
                ' unchanged.
                For i As Integer = 0 To .DeviceData.Address.AbbrCollection.Count - 1
                    abbrOrigin = .DeviceData.Address.AbbrCollection.Item(i)
                    Select Case abbrOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            abbrOrigin.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            ''SentInfoのSmbPrinter名称を更新する
                            Utility.CAddressSetting.UpdateSmbData(abbrOrigin.SendConfiguration.AddressInfo)
                            Exit Select
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'Deleteだった場合も配列として残す
                            Dim abbr As DataObjectV34.Device.Address.CAbbr
                            abbr = New DataObjectV34.Device.Address.CAbbr
                            abbr.AbbrNo = abbrOrigin.AbbrNo
                            abbr.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            abbrOrigin = abbr
                            Exit Select
                    End Select
                    .DeviceData.Address.AbbrCollection.Item(i) = abbrOrigin
                Next

                ' Group entries follow the same commit rule, without box creation or SMB refresh.
                ' A deleted group keeps its GroupAbbrNo in a blank NotRegistered slot.
                For i As Integer = 0 To .DeviceData.Address.GroupAbbrCollection.Count - 1
                    groupabbrOrigin = .DeviceData.Address.GroupAbbrCollection.Item(i)
                    Select Case groupabbrOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            groupabbrOrigin.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            Exit Select
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'Deleteだった場合も配列として残す
                            Dim groupabbr As DataObjectV34.Device.Address.CGroupAbbr
                            groupabbr = New DataObjectV34.Device.Address.CGroupAbbr
                            groupabbr.GroupAbbrNo = groupabbrOrigin.GroupAbbrNo
                            groupabbr.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            groupabbrOrigin = groupabbr
                            Exit Select
                    End Select
                    .DeviceData.Address.GroupAbbrCollection.Item(i) = groupabbrOrigin
                Next

                ' Program keys are committed the same way as abbreviations. A deleted key keeps
                ' its KeyNo in a fresh NotRegistered entry at the same index.
                For i As Integer = 0 To .DeviceData.Address.ProgramKeyCollection.Count - 1
                    programkeyOrigin = .DeviceData.Address.ProgramKeyCollection.Item(i)
                    Select Case programkeyOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            programkeyOrigin.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            ''SentInfoのSmbPrinter名称を更新する
                            Utility.CAddressSetting.UpdateSmbData(programkeyOrigin.SendConfiguration.AddressInfo)
                            Exit Select
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'Deleteだった場合も配列として残す
                            Dim programkey As DataObjectV34.Device.Address.CProgramKey
                            programkey = New DataObjectV34.Device.Address.CProgramKey
                            programkey.KeyNo = programkeyOrigin.KeyNo
                            programkey.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            programkeyOrigin = programkey
                            Exit Select
                    End Select
                    .DeviceData.Address.ProgramKeyCollection.Item(i) = programkeyOrigin
                Next


                ''メール_件名の最後の１個が1フレームを超えるとエラーで登録できない　Memory Clear対応
                With .DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                    Dim subject As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    ' Deleted subjects are cleared in place, marked NotRegistered and have Entry
                    ' set to "False". They are never removed, so the list keeps its ten slots.
                    ' Only subjects get the Entry reset; content, prefix and suffix entries below
                    ' are only cleared.
                    For intCount As Integer = 0 To .SubjectSettingList.Count - 1
                        ''全部ClearするとNGです。
                        subject = .SubjectSettingList.Item(intCount)
                        Select Case subject.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                subject.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                subject.Entry = Boolean.FalseString
                                subject.ClearData()
                                subject.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End Select
                    Next
                    ''end

                    ''メール_件名の最後の１個が1フレームを超えるとエラーで登録できない　Memory Clear対応
                    Dim content As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    ' Content entries follow the subject rule without the Entry reset. Committed
                    ' ones become Registered and deleted ones are cleared to NotRegistered in
                    ' place.
                    For intCount As Integer = 0 To .ContentSettingList.Count - 1
                        ''全部ClearするとNGです。
                        content = .ContentSettingList.Item(intCount)
                        Select Case content.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                content.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                content.ClearData()
                                content.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End Select
                    Next
                    ''end

                    ''スキャン_仮想レジスタ　件名接尾辞_Entry未設定時に仮想レジスタに設定した名前がクリアされないため
                    Dim prefix As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    ' Prefix slots are committed or cleared in place, so the fixed count of eight
                    ' slots made for a new device stays the same.
                    For intCount As Integer = 0 To .PrefixSettingList.Count - 1
                        ''全部ClearするとNGです。
                        prefix = .PrefixSettingList.Item(intCount)
                        Select Case prefix.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                prefix.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                prefix.ClearData()
                                prefix.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End Select
                    Next
                    ''end

                    ''スキャン_仮想レジスタ　件名接尾辞_Entry未設定時に仮想レジスタに設定した名前がクリアされないため
                    Dim suffix As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    ' Suffix slots follow the same rule as the prefix slots, again keeping the
                    ' list length.
                    For intCount As Integer = 0 To .SuffixSettingList.Count - 1
                        ''全部ClearするとNGです。
                        suffix = .SuffixSettingList.Item(intCount)
                        Select Case suffix.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                suffix.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                suffix.ClearData()
                                suffix.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End Select
                    Next
                    ''end

                End With


                ''サーバ設定のパスワードがクリアされない
                ''AuthSettingのSmbServerの情報を更新する
                Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
                ' The authentication settings block is marked Registered whatever flag it held
                ' before.
                _Device.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                ' The loop walks from the end so that RemoveAt only shifts items already visited.
                ' With four users and Deleted flags at indexes 1 and 2, index 2 is removed first,
                ' then index 1, and the users at 0 and 3 are both still reached.
                For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

                    userOrigin = .DeviceData.Authentication.UserCollection.Item(i)
                    Select Case userOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .DeviceData.Authentication.UserCollection.RemoveAt(i)
                        Case Else
                    End Select
                Next
                ' UserR（個人の登録解除）の後
                For i As Integer = 0 To .DeviceData.Authentication.UserCollection.Count - 1
                    ''変換してから、設定する
                    .DeviceData.Authentication.UserCollection(i).AuthUserSetting.AuthNo = (i + 1).ToString()
                    .DeviceData.Authentication.UserCollection(i).AuthCounter.AuthNo = (i + 1).ToString()
                Next

                ''Optioin設定がある場合、取込みされたデータから、Userboxを自動で作る
                If _UserBoxAutoCreate Then
                    ' Automatic boxes are made only when the option is on and the authentication
                    ' type is not server-based, and only for users still flagged Appended. Those
                    ' users are still Appended here because the commit pass comes next. Each box
                    ' is private, named after the user's renumbered AuthNo and owned by the user's
                    ' name.
                    If Not _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        For i As Integer = 0 To .DeviceData.Authentication.UserCollection.Count - 1
                            userOrigin = .DeviceData.Authentication.UserCollection.Item(i)
                            Select Case userOrigin.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                                    boxInf = New DataObjectV34.Device.Box.CBoxInfo
                                    boxInf.ComInf.BoxName = userOrigin.AuthUserSetting.AuthNo
                                    boxInf.BoxID = getEmptyBoxId(.DeviceData.DeviceBox.UserBoxList)
                                    boxInf.CreateInf.UserName = userOrigin.AuthUserSetting.UserName
                                    boxInf.ComInf.BoxAttribute.Attribute = "Private"
                                    .DeviceData.DeviceBox.UserBoxList.Add(boxInf)
                                Case Else
                            End Select
                        Next
                    End If
                End If

                ' Appended, Modified and Registered users all end up Registered, and any other
                ' flag is left as it was. Deleted users no longer reach this point, because they
                ' were removed above.
                For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    userOrigin = .DeviceData.Authentication.UserCollection.Item(i)
                    Select Case userOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            userOrigin.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    End Select
                    .DeviceData.Authentication.UserCollection.Item(i) = userOrigin
                Next

                ' Deleted tracks are removed the same way as deleted users, from the end, so that
                ' removal does not skip entries.
                For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    trackOrigin = .DeviceData.Authentication.TrackCollection.Item(i)
                    Select Case trackOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .DeviceData.Authentication.TrackCollection.RemoveAt(i)
                        Case Else
                    End Select
                Next

                ' The remaining tracks are committed with the same rule as users: any Appended,
                ' Modified or Registered track becomes Registered.
                For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    trackOrigin = .DeviceData.Authentication.TrackCollection.Item(i)
                    Select Case trackOrigin.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            trackOrigin.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    End Select
                    .DeviceData.Authentication.TrackCollection.Item(i) = trackOrigin
                Next

                ' TrackID is renumbered from "1" in list order, and the counter is kept equal.
                ' Three tracks left after removing one are numbered "1", "2" and "3".
                For i As Integer = 0 To .DeviceData.Authentication.TrackCollection.Count - 1
                    ''変換してから、設定する
                    .DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString()
                    .DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString()
                Next

                ' Authentication servers are never removed. A committed entry becomes Registered
                ' with IsEntryInfo True. A Deleted entry is replaced by a blank one with the same
                ' Index, IsEntryInfo False and the NotRegistered flag, so a new device keeps its
                ' twenty slots.
                For i As Integer = 0 To .DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    authenticationServerInfoOrigin = .DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i)
                    Select Case authenticationServerInfoOrigin.EditFlag
                        '' 不具合No.44
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            authenticationServerInfoOrigin.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            authenticationServerInfoOrigin.IsEntryInfo = True
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim authenticationServerInfo As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            authenticationServerInfo = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            authenticationServerInfo.Index = authenticationServerInfoOrigin.Index
                            authenticationServerInfo.IsEntryInfo = False
                            authenticationServerInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            authenticationServerInfoOrigin = authenticationServerInfo
                    End Select
                    .DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i) = authenticationServerInfoOrigin
                Next


            End With
            ''親機と同じですから、必要だとおもいます。
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()
            ' Both backup sections are overwritten with copies of the committed DeviceData, so any
            ' separate contents they held before, such as the defaults createNewDeviceData wrote
            ' into DeviceDataB02, are replaced.
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()

            Dim container As BackupV34.CCommonBackupContainer
            container = BackupV34.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' As in LoadLocalFile, the folder and LocalFileName are joined with no separator, so
            ' reading and writing use the same path when given the same folder string.
            Dim path As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            Dim result As Boolean = BackupV34.CBackupDataFactory.SaveWithCryptoTo(container, path, cryptoKey)
            ' Setting _Device to Nothing clears only this method's ByVal parameter, not the
            ' caller's variable. The loop then asks the collector to run for each generation from
            ' 0 to GC.MaxGeneration after the save.
            container = Nothing
            _Device = Nothing
            For i As Integer = 0 To System.GC.MaxGeneration
                System.GC.Collect(i)
            Next
            Return result
        End Function

        ''' <summary>
        ''' 機器台帳情報を自由なフォルダに生成する
        ''' </summary>
        ''' <param name="_FileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ExportToFile(ByVal _Device As DataObjectV34.CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                                            ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

            Dim deviceCopy As DataObjectV34.CDevice
            ' Identity overwrites and section removals are applied to deviceCopy, the object
            ' returned by Copy, instead of to _Device itself.
            deviceCopy = _Device.Copy()

            deviceCopy.SysObjectId = _DeviceManagementInfo.SysObjectId
            deviceCopy.SysName = _DeviceManagementInfo.SysName

            deviceCopy.HostAddress = _DeviceManagementInfo.HostAddress
            deviceCopy.MacAddress = _DeviceManagementInfo.MacAddress

            deviceCopy.ModelName = _DeviceManagementInfo.ModelName
            deviceCopy.FWVersion = _DeviceManagementInfo.FWVersion

            ''DJ_Version 
            Dim fwVersionOrigin As String = _DeviceManagementInfo.FWVersion
            ' FWVersion on the caller's management info holds "2" only while it is converted for
            ' the container, and the original value is put back right after. deviceCopy.FWVersion
            ' keeps the real version set above.
            _DeviceManagementInfo.FWVersion = "2"

            ' With DeviceData and DeviceDataB01 set to Nothing, DeviceDataB02 is the only data
            ' section handed to the exported container.
            deviceCopy.DeviceData = Nothing
            deviceCopy.DeviceDataB01 = Nothing
            Dim container As BackupV34.CCommonBackupContainer
            container = BackupV34.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), deviceCopy)
            _DeviceManagementInfo.FWVersion = fwVersionOrigin
            Dim path As String = _FileName
            ' The export goes to the exact _FileName given, with no data-folder prefix and no
            ' check of an existing header.
            Dim result As Boolean = BackupV34.CBackupDataFactory.SaveWithCryptoTo(container, path, cryptoKey)

            Return result

        End Function
        ''' <summary>
        ''' 機器台帳情報をしてインポートする
        ''' </summary>
        ''' <param name="_FileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV34.CDevice
            ' Any exception raised while loading or walking to the device is caught and ignored,
            ' and the method falls through to return Nothing. A missing first entry or a Nothing
            ' IntegratedMfpData therefore also ends in Nothing.
            Try
                Dim backup As BackupV34.CCommonBackupContainer = v4.BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
                If backup Is Nothing Then
                    Return Nothing
                End If
                If backup.MfpDataList Is Nothing Then
                    Return Nothing
                End If
                ' The Count check must come before the index 0 read, which would otherwise throw.
                ' That exception would still be caught, but the method returns Nothing here
                ' directly.
                If backup.MfpDataList.Count = 0 Then
                    Return Nothing
                End If
                Return backup.MfpDataList(0).IntegratedMfpData.Device
            Catch ex As Exception
            Finally
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes a cache file for the device. DeviceData and DeviceDataB01 are copied first and
        ''' put back from those copies after saving, so they leave the method as they were on entry,
        ''' whatever the cache container creation or save did to them. DeviceDataB02 is not
        ''' restored. Both sections must be non-Nothing, since Copy is called on each.
        ''' </summary>
        Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                ByVal device As DataObjectV34.CDevice, _
                                                ByVal cacheFileName As String, _
                                                ByVal cryptoKey As String) As Boolean
            Dim data As DataObjectV34.Device.CDeviceData
            Dim dataB01 As DataObjectV34.Device.CDeviceData
            data = device.DeviceData.Copy
            dataB01 = device.DeviceDataB01.Copy

            Dim container As v4.BackupV34.CCommonBackupContainer
            container = v4.BackupV34.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)

            Dim ret As Boolean
            ' A Nothing container gives False without any save attempt, but the two restore steps
            ' below still run in either case.
            If container Is Nothing Then
                ret = False
            Else
                ret = v4.BackupV34.CBackupDataFactory.SaveWithCryptoTo(container, cacheFileName, cryptoKey)
            End If
            ' The sections are restored from fresh copies of the snapshots, not the snapshot
            ' objects themselves.
            device.DeviceData = data.Copy
            device.DeviceDataB01 = dataB01.Copy
            Return ret

        End Function

    End Class

End Namespace

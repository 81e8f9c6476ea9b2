' Builds, re-encrypts, reads and writes the encrypted backup files that hold one device's
' settings. Each file is a CCommonBackupContainer made and saved through CBackupDataFactory, and
' its first MfpDataList entry carries the CDevice. A new device's data comes either from
' createNewDeviceData, which asks the user in modal dialogs and then fills a fresh CDevice with
' fixed defaults, or from an existing file. WriteToLocalFile must run on edited data before
' saving: it assigns box IDs, resolves every entry's EditFlag, prunes and renumbers users and
' tracks, and copies DeviceData into DeviceDataB01 and DeviceDataB02. ExportToFile writes only
' DeviceDataB02, and WriteToCacheFile saves a cache while keeping the device's own data as it was.
Imports DRADEVIO.bt.psa.v4.BackupV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box

Namespace MainControl
''' <summary>
''' Every member is Shared and all data passes through parameters and return values, so calls share
''' no state except the files they read and write.
''' </summary>
Public Class CLocalFileConctol

    ''' <summary>
    ''' When loadFilename is empty, a new device is built from dialogs and saved. Otherwise the file
    ''' is decrypted with loadCryptoKey and written unchanged to saveFileName under saveCryptoKey,
    ''' which re-encrypts it with a different key. The result is False when the file can't be loaded
    ''' or doesn't match the target device; otherwise it is the result of the save. loadFilename
    ''' must not be Nothing, because Equals is called on it.
    ''' </summary>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
        Dim container As CCommonBackupContainer
        ' An empty name selects the create path, and the dialogs in createNewDeviceData run here,
        ' so this branch blocks until the user closes them.
        If loadFilename.Equals("") = True Then
            Dim newDeviceInfo As CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
            ' On this path nothing is read from disk; the container pairs the converted management
            ' info with the newly built device.
            container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), newDeviceInfo)
            Return CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
        Else
            ' A failed load comes back as Nothing rather than as an exception, and the next check
            ' turns it into False.
            container = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            If container Is Nothing Then
                Return False
            End If

            ' Both conditions must hold before the file is re-saved: the header's format version
            ' must be exactly the string "4.0", and its SysObjectID must equal the target's
            ' SysObjectId. A header reading "4.1", or a file from a device with another
            ' SysObjectId, falls through to False and nothing is written.
            If container.FileHeader.FileFormatVersion.Equals("4.0") AndAlso container.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                Return CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
            End If
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns a Copy of the device stored in the file's first MfpDataList entry. It returns
    ''' Nothing when the load fails, when the list is missing or empty, or when the first entry or
    ''' its IntegratedMfpData is missing. Each link is tested in the order it is dereferenced, so a
    ''' partial file yields Nothing instead of an exception.
    ''' </summary>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
        Dim container As CCommonBackupContainer
        container = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
        If container Is Nothing Then
            Return Nothing
        End If

        If container.MfpDataList Is Nothing Then
            Return Nothing
        End If

        If container.MfpDataList.Count = 0 Then
            Return Nothing
        End If

        If container.MfpDataList.Item(0) Is Nothing Then
            Return Nothing
        End If

        If container.MfpDataList.Item(0).IntegratedMfpData Is Nothing Then
            Return Nothing
        End If

        ' Only index 0 is read; any further MfpDataList entries are ignored.
        Return container.MfpDataList.Item(0).IntegratedMfpData.Device.Copy()

    End Function

    ''' <summary>
    ''' Loads the device's own local file. The path is _DataFolderPath joined to the info's
    ''' LocalFileName by plain string concatenation, so the folder path must end with a separator:
    ''' "data\" and "a.bin" give "data\a.bin", while "data" gives "dataa.bin". The method returns
    ''' Nothing only when the load itself fails.
    ''' </summary>
    Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice
        Dim container As CCommonBackupContainer
        ' WriteToLocalFile builds its save path the same way, so the two methods meet at the same
        ' file for the same arguments.
        container = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
        If container Is Nothing Then
            Return Nothing
        End If
        ' Unlike GetDeviceData, this returns the stored Device directly rather than through Copy.
        Return container.MfpDataList.Item(0).IntegratedMfpData.Device
    End Function

    ''' <summary>
    ''' Builds a complete CDevice for a device that has no saved file yet. It shows a modal dialog
    ''' and reads the chosen authentication method and SIP fax type. For the two PID card choices it
    ''' also reads card parameters from a second dialog. It then fills DeviceDataB02 with identity
    ''' fields from _DeviceManagementInfo and with fixed defaults, and creates each list with a
    ''' fixed number of entries. The user's choices are applied only at the end, in the Auth Device
    ''' Setting and SipFax blocks.
    ''' </summary>
    Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String) As CDevice

        Dim device As CDevice = New CDevice()
        Dim viewFrame As GUI.Main.FLocalFileSettingMs2
        viewFrame = New GUI.Main.FLocalFileSettingMs2(_HelpFolderPath)
        ' ShowDialog blocks until the user closes the form, and the selections are read from its
        ' properties before Dispose is called.
        viewFrame.ShowDialog()
        Dim authMethodType = viewFrame.SelectDeviceAuthMethodType
        Dim securityLevelType = viewFrame.SelectSecurityLevelType
        Dim sipFaxType = viewFrame.SelectSipFaxType

        viewFrame.Dispose()
        viewFrame = Nothing

        ' These card-parameter defaults stay as set here unless one of the PID dialogs below
        ' overwrites them. Only the matching PID branch of the Select Case near the end copies
        ' them into the device.
        Dim mifareKey1 As String = ""
        Dim mifareKey2 As String = ""
        Dim keyNo As String = "1"
        Dim blockNo As String = "0"
        Dim idStamp As String = ""
        Dim pidLength As String = ""

        ' At most one of the two dialog blocks runs for a given authMethodType, and each fills
        ' only its own variables.
        If authMethodType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid Then
            'MifarePIDパラメータ入力
            Dim viewFrame2 As GUI.Main.FLocalFileSettingMifarePID
            viewFrame2 = New GUI.Main.FLocalFileSettingMifarePID(_HelpFolderPath)
            viewFrame2.ShowDialog()
            mifareKey1 = viewFrame2.MifareKey1
            mifareKey2 = viewFrame2.MifareKey2
            keyNo = viewFrame2.KeyNo
            blockNo = viewFrame2.BlockNo
            viewFrame2.Dispose()
            viewFrame2 = Nothing
        End If

        If authMethodType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid Then
            'legicPIDパラメータ入力
            Dim viewFrame3 As GUI.Main.FLocalFileSettingLegicPID
            viewFrame3 = New GUI.Main.FLocalFileSettingLegicPID(_HelpFolderPath)
            viewFrame3.ShowDialog()
            idStamp = viewFrame3.IdStamp
            pidLength = viewFrame3.PidLength
            viewFrame3.Dispose()
            viewFrame3 = Nothing
        End If

        'デバイスで認識したデータを設定
        With device

            ' The identity fields come straight from the management info of the device being
            ' targeted.
            .HostAddress = _DeviceManagementInfo.HostAddress
            .MacAddress = _DeviceManagementInfo.MacAddress
            .SysName = _DeviceManagementInfo.SysName
            .FWVersion = _DeviceManagementInfo.FWVersion

            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                .MarketArea = _DeviceManagementInfo.MarketArea
            End With

            .SysObjectId = _DeviceManagementInfo.SysObjectId
            .ModelName = _DeviceManagementInfo.ModelName

            ' The supported functions and the HDD option are string fields; Boolean.TrueString
            ' writes the text "True" into each of them.
            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo

                .SupportFunction.CopyInfo = Boolean.TrueString
                .SupportFunction.Fax = Boolean.TrueString
                .SupportFunction.Fax2 = Boolean.TrueString
                .SupportFunction.Print = Boolean.TrueString
                .SupportFunction.Scan = Boolean.TrueString
                .LoadingOption.Hdd.Installed = Boolean.TrueString

            End With

            ' The capacities set here are strings. The three address maxima of 2000, 100 and 400
            ' equal the numbers of entries that the loops below add to the matching collections.
            With .DeviceDataB02.Authentication.AuthSetting.AuthMode
                .AssignedAuthUser = "800"
            End With

            With .DeviceDataB02.Authentication.AuthCapability
                .MaxEntry = "1000"
            End With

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

        With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            With .ScanDefault
                .SendDetailMode.Email.ContentNo = "1"
                .SendDetailMode.Email.SubjectNo = "1"
            End With
        End With

        'Abbr
        Dim _Address As CAddress = device.DeviceDataB02.Address
        ' Adds one unregistered placeholder per speed-dial number, 2000 in all. The D3 format pads
        ' to at least three digits: 1 gives "001", 42 gives "042", and 2000 stays "2000". A Copy
        ' of each new object is added rather than the object itself.
        For i As Integer = 1 To 2000

            Dim abbr As CAbbr = New CAbbr
            abbr.AbbrNo = i.ToString("D3")
            abbr.EditFlag = EEditFlag.NotRegistered
            _Address.AbbrCollection.Add(abbr.Copy)

        Next

        'グループ短縮
        For i As Integer = 1 To 100

            ' Same pattern for group entries, numbered "001" to "100".
            Dim groupAbbr As CGroupAbbr = New CGroupAbbr
            groupAbbr.GroupAbbrNo = i.ToString("D3")
            groupAbbr.EditFlag = EEditFlag.NotRegistered
            _Address.GroupAbbrCollection.Add(groupAbbr.Copy)

        Next

        'プログラムキー
        For i As Integer = 1 To 400

            ' Same pattern for program keys, numbered "001" to "400".
            Dim progKey As CProgramKey = New CProgramKey
            progKey.KeyNo = i.ToString("D3")
            progKey.EditFlag = EEditFlag.NotRegistered
            _Address.ProgramKeyCollection.Add(progKey.Copy)

        Next

        'プログラムキープログラムページ名称
        _Address.ProgramPageNameInf.ProgramKeyPerPage = "12"
        ' Adds 34 page names, "PAGE1" to "PAGE34", indexed "1" to "34" without padding. Unlike the
        ' address slots, they start as Registered entries marked IsEntry.
        For j As Integer = 1 To 34

            Dim pageName As CProgramPageName = New CProgramPageName

            pageName.Index = j.ToString()
            pageName.Name = "PAGE" + j.ToString()
            pageName.IsEntry = True
            pageName.EditFlag = EEditFlag.Registered

            _Address.ProgramPageNameInf.ProgramPageNameList.Add(pageName.Copy)

        Next

        '対応可能言語

        Dim langArray As String() = _
            {"En", "Fr", "De", "Ja", "Es", "It", "Ko", "Zh_Cn", "Zh_Tw"}

        ' Adds one searchable-PDF language entry per code, in array order, nine in all, each as a
        ' Copy.
        For i As Integer = 0 To langArray.Length - 1

            Dim searchablePdfLanguage As CSearchablePdfLanguage
            searchablePdfLanguage = New CSearchablePdfLanguage
            searchablePdfLanguage.Language = langArray(i)
            device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SearchablePdfLanguageList.Add(searchablePdfLanguage.Copy)
            searchablePdfLanguage = Nothing

        Next

        ' The D64 format zero-pads the decimal value to 64 characters, so the 12 digits of
        ' 100000100000 are preceded by 52 zeros.
        device.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.FunctionCode = String.Format("{0:D64}", 100000100000L)

        '認証方式
        With device.DeviceDataB02.Authentication
            ' AuthType is always "Device" for a new file; only TrackType depends on the dialog.
            ' NoSetting gives "AccountPassword", and any other method gives
            ' "OnWithUserAuthentication".
            .AuthSetting.AuthMode.AuthType = "Device"

            If authMethodType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
                .AuthSetting.TrackMode.TrackType = "AccountPassword"

            Else
                .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"

            End If

            'ユーザー認証情報リストの作成
            With .AuthSetting.AuthMode.ServerSetting

                .DefaultServer = "1"

                ' Creates 20 server slots indexed "1" to "20", and DefaultServer points at the
                ' first. WriteToLocalFile later sets IsEntryInfo on these slots according to their
                ' EditFlag.
                For i As Integer = 1 To 20
                    Dim authenticationServerInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo
                    authenticationServerInfo.Index = i.ToString
                    .AuthenticationServerInfoList.Add(authenticationServerInfo)

                Next
            End With

        End With


        With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            Dim contentSetting As CContentSetting
            Dim subjectSetting As CSubjectSetting
            Dim prefixSetting As CPrefixSetting
            Dim suffixSetting As CSuffixSetting

            ' Creates ten content slots and ten subject slots numbered "1" to "10", and eight
            ' prefix and eight suffix slots numbered "1" to "8". WriteToLocalFile walks these same
            ' lists and clears Deleted entries in place, so their lengths stay fixed.
            For i As Integer = 1 To 10
                contentSetting = New CContentSetting()
                contentSetting.ContentNo = i.ToString()
                .ContentSettingList.Add(contentSetting)
            Next

            For i As Integer = 1 To 10
                subjectSetting = New CSubjectSetting()
                subjectSetting.SubjectNo = i.ToString()
                .SubjectSettingList.Add(subjectSetting)
            Next

            For i As Integer = 1 To 8
                prefixSetting = New CPrefixSetting()
                prefixSetting.Index = i.ToString()
                .PrefixSettingList.Add(prefixSetting)
            Next

            For i As Integer = 1 To 8
                suffixSetting = New CSuffixSetting()
                suffixSetting.Index = i.ToString()
                .SuffixSettingList.Add(suffixSetting)
            Next

            .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"

        End With

        ' The fax line parameters are stored as strings. The multi-line block gets its own receive
        ' count of "2", separate from the main circuit's.
        With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
            Dim circuitParameter = .CircuitParameter
            circuitParameter.NumberOfReceive = "2"
            circuitParameter.NumberOfReDial = "3"
            circuitParameter.IntervalOfReDial = "3"

            Dim circuitMonitorSound = circuitParameter.CircuitMonitorSound
            circuitMonitorSound.Volume = "16"

            Dim mLSetting = .MultiLinesSetting
            Dim mLCircuitParameter = mLSetting.CircuitParameter
            mLCircuitParameter.NumberOfReceive = "2"
        End With

        '変更してもかまわない設定
        '未定のため、既存のデータをそのまま送る（DefaultValue()使用不可）
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.HostName = "KMBTLOCAL"
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.Proxy.ServerAddress = "0.0.0.0"
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable = True
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.Proxy.ServerAddress = "0.0.0.0"
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService.FriendlyName = "KMBTLOCAL"
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService.IsEnable = False
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService.IsEnable = False
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk.PrinterName = "KMBTLOCAL"
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp.ServerAddress = "0.0.0.0"

        With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
            With .LowPower
                .Value = "15"
            End With
            With .SleepMode
                .Value = "30"
            End With
        End With

        'Ftpクライアント
        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
            .Proxy.PortNo = "21"
            .PortNo = "21"
            .TimeOut = "60"
        End With

        'Windowsネットワーク
        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
            .Host = "KMHOST"
            .WorkGroup = "WORKGROUP"

            ' Creates one SMB printer entry with index "1" and attaches it to the print function's
            ' list.
            Dim _SmbPrinter As CSmbPrinter = New CSmbPrinter

            With _SmbPrinter
                .Index = "1"
                .Name = "KMCOM"
            End With

            .PrintFunction.SmbPrinterList.Add(_SmbPrinter)
        End With

        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk
            .Zone.Desired = "KMZone"
        End With

        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
            .BonjourName = "KMBon"
        End With

        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
            .ServerAddress = "0.0.0.0"
            .PortNo = "25"
            .SslTslPortNo = "465"
            .TimeOut = "60"
            .ServerLimit.LimitSize = "0"
            .Authentication.PopBeforeSmtpSetting = "5"
        End With

        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
            .ServerAddress = "0.0.0.0"
            .PortNo = "110"
            .SslTslPortNo = "995"
            .TimeOut = "30"
        End With

        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
            .PortNo = "59158"
            .SslPortNo = "59159"
            .AsciiModePortNo = "59160"
        End With

        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
            .PollingTime = "60"
            .PortNo = "123"
        End With

        With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel
            .FromAddressLock2 = "PriorityUserAddr"
        End With

        '動作設定曜日別動作設定
        With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            ' Adds seven timer entries, one per value of i from 0 to 6, ordered Sun to Sat. Only
            ' Week is set on each.
            For i As Integer = 0 To 6
                Dim weeklyTimerSetting As CWeeklyTimerSetting = New CWeeklyTimerSetting
                With weeklyTimerSetting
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
                .WeeklyTimerSettingList.Add(weeklyTimerSetting)
            Next
        End With

        'TCP/IP
        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting
            With .TcpipGeneral.Address
                '自動設定優先順位
                For i As Integer = 0 To 3
                    ' Creates four auto-configuration entries. Index is i + 1, so entry 1 is DHCP
                    ' and entry 4 is AUTOIP.
                    Dim autoConfig As CAutoConfig = New CAutoConfig
                    With autoConfig
                        .Index = (i + 1).ToString
                        Select Case i
                            Case 0
                                .Name = "DHCP"
                            Case 1
                                .Name = "BOOTP"
                            Case 2
                                .Name = "ARP/PING"
                            Case 3
                                .Name = "AUTOIP"
                        End Select
                    End With
                    .AutoConfigList.Add(autoConfig)
                Next

            End With

            'DNS検索ドメイン名設定
            With .TcpipGeneral.Dns

                ' Adds eight search-domain entries with no fields set.
                For i As Integer = 0 To 7

                    Dim dnsSearchDomain As CDnsSearchDomain = New CDnsSearchDomain
                    .DnsSearchDomainList.Add(dnsSearchDomain)

                Next

                'DNSサーバー
                For i As Integer = 0 To 7

                    Dim dnsServer As CDnsServer = New CDnsServer
                    .DNSServerList.Add(dnsServer)
                    ' Item(i) addresses the entry just added only if the list was empty before the
                    ' loop; otherwise it would set an older entry. Every Add followed by Item(i)
                    ' below has the same precondition.
                    .DNSServerList.Item(i).IpAddress = "0.0.0.0"

                Next
            End With

            With .RawPort

                ' Adds six raw ports indexed "1" to "6": 9100 first, then 9112 through 9116.
                For i As Integer = 0 To 5

                    Dim portSetting As CPortSetting = New CPortSetting
                    With portSetting
                        .Index = (i + 1).ToString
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
                        End Select
                    End With
                    .PortSettingList.Add(portSetting)

                Next

            End With

            With .IPFiltering
                For i As Integer = 0 To 4

                    Dim filteringAddressRange As CFilteringAddressRange = New CFilteringAddressRange
                    filteringAddressRange.Index = (i + 1).ToString

                    .Admission.AddressRangeList.Add(filteringAddressRange)
                    .Admission.AddressRangeList.Item(i).StartAddress = "0.0.0.0"
                    .Admission.AddressRangeList.Item(i).EndAddress = "0.0.0.0"

                Next

                For i As Integer = 0 To 4

                    Dim filteringAddressRange As CFilteringAddressRange = New CFilteringAddressRange
                    filteringAddressRange.Index = (i + 1).ToString

                    .Rejection.AddressRangeList.Add(filteringAddressRange)
                    .Rejection.AddressRangeList.Item(i).StartAddress = "0.0.0.0"
                    .Rejection.AddressRangeList.Item(i).EndAddress = "0.0.0.0"

                Next
            End With

            'Winsサーバー設定（プライマリー・セカンダリー）
            With .WindowsNetwork.Wins
                For i As Integer = 0 To 1
                    Dim winsServer As CWinsServer = New CWinsServer()
                    winsServer.Index = (i + 1).ToString
                    .WinsServerList.Add(winsServer)
                    .WinsServerList.Item(i).IpAddress = "0.0.0.0"
                Next
                ' The priorities are set after the loop because Item(1) exists only once both WINS
                ' entries have been added.
                .WinsServerList.Item(0).Priority = "Primary"
                .WinsServerList.Item(1).Priority = "Secondary"
            End With

            With .Ldap

                ' Adds five directory servers indexed "1" to "5". Each has one authentication-user
                ' entry indexed "1", port 389, SSL port 636, a result limit of 100 and a timeout
                ' of 60.
                For i As Integer = 0 To 4

                    Dim ldapServer As CLdapServer = New CLdapServer
                    Dim authenticationUser As CAuthenticationUser = New CAuthenticationUser

                    With authenticationUser
                        .Index = "1"
                    End With

                    With ldapServer
                        .Index = (i + 1).ToString
                        .AuthenticationUserList.Add(authenticationUser)
                    End With

                    .ServerList.Add(ldapServer)
                    .ServerList.Item(i).ServerAddress = "0.0.0.0"
                    .ServerList.Item(i).PortNo = "389"
                    .ServerList.Item(i).SslPortNo = "636"
                    .ServerList.Item(i).MaxResult = "100"
                    .ServerList.Item(i).TimeOut = "60"
                Next

            End With


            With .NetWare

                ' Each of these loops runs exactly once, creating a single entry indexed "1" in
                ' each list.
                For i As Integer = 0 To 0

                    Dim pServer As CPServer = New CPServer
                    With pServer
                        .Index = (i + 1).ToString
                    End With
                    .PServerList.Add(pServer)

                Next

                For i As Integer = 0 To 0
                    Dim nPrinter As CNPrinter = New CNPrinter
                    With nPrinter
                        .Index = (i + 1).ToString
                    End With
                    .NPrinterList.Add(nPrinter)
                Next

            End With

            'IPP用プリンターURIリスト
            With .Ipp
                ' Adds six printer URI slots and then six operations, each list indexed "1" to
                ' "6".
                For i As Integer = 0 To 5
                    Dim printerUri As CPrinterUri = New CPrinterUri
                    With printerUri
                        .Index = (i + 1).ToString
                    End With
                    .PrinterUriList.Add(printerUri)
                Next

                'オペレーションリストの作成
                For i As Integer = 0 To 5
                    Dim operation As COperation = New COperation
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
                .UdpPortNo = "161"

                'SNMP用コミュニティー名情報一覧
                For i As Integer = 0 To 1

                    ' Creates two communities: index "1" with ReadWrite access and index "2" with
                    ' ReadOnly access.
                    Dim community As CCommunity = New CCommunity()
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

                ' Creates three SNMP users indexed "1" to "3", with ReadWrite, ReadOnly and
                ' Discovery access in that order.
                For i As Integer = 0 To 2

                    Dim snmpUser As CSnmpUser = New CSnmpUser()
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
        End With

        'Smime
        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime
            'Eプラスは有効が初期値
            .IsCondition = True
        End With


        'メール受信SMTP
        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceiveSmtp
            ' Enables receiving and adds 10 SMTP authentication slots, plus 50 admission and 50
            ' rejection domain slots, all indexed from "1".
            .IsEnable = True

            'SMTP認証
            With .MailReceiveSmtpAuthentication
                For i As Integer = 1 To 10

                    Dim smtpAuthSetting As CMailReceiveSmtpAuthSetting = New CMailReceiveSmtpAuthSetting()
                    With smtpAuthSetting
                        .Index = i.ToString
                    End With

                    .SmtpAuthSettingList.Add(smtpAuthSetting)

                Next
            End With

            With .DomainFilter

                With .AdmissionDomain

                    For i As Integer = 1 To 50

                        Dim mailReceiveSmtpDomainInfo As CMailReceiveSmtpDomainInfo = New CMailReceiveSmtpDomainInfo()
                        With mailReceiveSmtpDomainInfo
                            .Index = i.ToString
                        End With
                        .DomainInfoList.Add(mailReceiveSmtpDomainInfo)

                    Next
                End With

                With .RejectionDomain
                    For i As Integer = 1 To 50

                        Dim mailReceiveSmtpDomainInfo As CMailReceiveSmtpDomainInfo = New CMailReceiveSmtpDomainInfo()
                        With mailReceiveSmtpDomainInfo
                            .Index = i.ToString
                        End With
                        .DomainInfoList.Add(mailReceiveSmtpDomainInfo)

                    Next
                End With

            End With
        End With


        With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral

            'Ipsec
            With .Ipsec
                .IsEnable = False

                With .Ike
                    ' Adds 4 IKE entries, 8 SA entries and 10 PFS entries, each list indexed from
                    ' "1". IPsec itself stays disabled.
                    For i As Integer = 1 To 4

                        Dim ikeInfo As CIkeInfo = New CIkeInfo()
                        With ikeInfo
                            .Index = i.ToString
                        End With
                        .IkeInfoList.Add(ikeInfo)

                    Next
                End With

                With .IpsecSa
                    For i As Integer = 1 To 8

                        Dim ikeInfo As CIpsecSaInfo = New CIpsecSaInfo()
                        With ikeInfo
                            .Index = i.ToString
                        End With
                        .IpsecSaInfoList.Add(ikeInfo)

                    Next
                End With

                With .CorrespondencePartAddress

                    For i As Integer = 1 To 10

                        Dim pfsInfo As CPfsInfo = New CPfsInfo()
                        With pfsInfo
                            .Index = i.ToString
                        End With
                        .PfsInfoList.Add(pfsInfo)

                    Next
                End With

            End With

        End With

        'FAXライセンス設定
        With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting

            ' Adds 20 licence groups numbered "1" to "20".
            For i As Integer = 1 To 20

                Dim referLicenceGroup As CReferLicenceGroup = New CReferLicenceGroup
                With referLicenceGroup
                    .ReferGroupNo = i.ToString
                End With
                .ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceGroup)

            Next
        End With

        'Auth Device Setting
        With device.DeviceDataB02.DeviceAdminSetting
            With .PermanentSetting.AuthDeviceSetting

                ' This starts as False, and only the two biometric branches below set it to True.
                .IsPrinterJobStoreMode = False

                ' Each branch writes DeviceAuthMethod ("None", "BiometricAuth" or "CardAuth") and
                ' a card type, and each sets SecurityLevel to "3". A value that matches no Case
                ' leaves these fields at their CDevice defaults. The card branches differ only in
                ' the CardType string, and the CardAuth case and the case after it write identical
                ' values.
                Select Case authMethodType
                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting
                        .DeviceAuthMethod = "None"
                        .CardAuthSetting.CardType = "Felica"
                        .BiometricAuthSetting.SecurityLevel = "3"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth101
                        .DeviceAuthMethod = "BiometricAuth"
                        .CardAuthSetting.CardType = "Felica"
                        .BiometricAuthSetting.SecurityLevel = "3"
                        .BiometricAuthSetting.IsAlarmSound = True
                        .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                        .IsPrinterJobStoreMode = True
                        .BiometricAuthSetting.BiometricAuthDeviceType = "Au101"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth102
                        .DeviceAuthMethod = "BiometricAuth"
                        .CardAuthSetting.CardType = "Felica"
                        .BiometricAuthSetting.SecurityLevel = "3"
                        .BiometricAuthSetting.IsAlarmSound = True
                        .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                        .IsPrinterJobStoreMode = True
                        .BiometricAuthSetting.BiometricAuthDeviceType = "Au102"

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardAuth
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

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass
                        .DeviceAuthMethod = "CardAuth"
                        .CardAuthSetting.CardType = "HidIClass"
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

                    ' Only the two PID branches copy the parameters gathered by the extra dialogs;
                    ' for every other choice those variables are unused.
                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid
                        .DeviceAuthMethod = "CardAuth"
                        .CardAuthSetting.CardType = "MifarePid"
                        .CardAuthSetting.CardActionSetting = "CardOnly"
                        .BiometricAuthSetting.SecurityLevel = "3"
                        'MifarePidパラメータ
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 = mifareKey1
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 = mifareKey2
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo = blockNo
                        .CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo = keyNo

                    Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                        .DeviceAuthMethod = "CardAuth"
                        .CardAuthSetting.CardType = "LegicPid"
                        .CardAuthSetting.CardActionSetting = "CardOnly"
                        .BiometricAuthSetting.SecurityLevel = "3"
                        'LegicPidパラメータ
                        .CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp = idStamp
                        .CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength = pidLength
                End Select

            End With

            'SipFax信頼設定
            Select Case sipFaxType
                ' IPAddressFax changes only TypeInfo and leaves IsSupportSipAdapter as it was,
                ' while the other two cases set that flag explicitly.
                Case GUI.Main.FLocalFileSettingMs2.SipFaxType.SipFax
                    .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"

                Case GUI.Main.FLocalFileSettingMs2.SipFaxType.IPAddressFax
                    .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"

                Case GUI.Main.FLocalFileSettingMs2.SipFaxType.NoSetting
                    .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"

            End Select

            'Scan機能のIfax機能を有効化
            '下記機能実装に伴い、現在はデバイス情報が保持している
            '１．SipFax設定1(基板設定対象)
            '２．基板設定時、上記パラメータに伴い、iFAX機能が有効なるため、データの初期設定が必要。
            .DeviceDetailInfo.SupportFunction.IsSupportIfax = True

        End With

        Return device
    End Function

    ''' <summary>
    ''' Returns one more than the highest numeric BoxID in the list, as a string, so free numbers
    ''' below the maximum are never reused. IDs "3" and "7" give "8", and an empty list gives "1".
    ''' Convert.ToInt32 treats a Nothing ID as 0 and throws FormatException on non-numeric text.
    ''' Every caller adds the new box before the next call, so successive calls return increasing
    ''' IDs.
    ''' </summary>
    Private Shared Function getEmptyBoxId(ByVal list As CUserBoxList) As String
        Dim i As Integer = 0
        Dim boxid As Integer = 0
        For i = 0 To list.Count - 1
            If Convert.ToInt32(list(i).BoxID) > boxid Then
                boxid = Convert.ToInt32(list(i).BoxID)
            End If
        Next
        Return (boxid + 1).ToString()
    End Function

    ''' <summary>
    ''' Prepares an edited device for saving and writes it to the device's local file. The steps run
    ''' in a fixed order. Box IDs are assigned first, while Modified and Appended flags still
    ''' identify new entries. Then each list's EditFlag values are resolved, users and tracks are
    ''' pruned and renumbered, and optional private boxes are created. Finally DeviceDataB01 and
    ''' DeviceDataB02 are overwritten with copies of DeviceData. The device passed in is changed in
    ''' place, and the result is the save's result.
    ''' </summary>
    Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, _
                                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                       ByVal _DataFolderPath As String, _
                                       ByVal cryptoKey As String, _
                                       ByVal _UserBoxAutoCreate As Boolean) As Boolean
        ' device and _Device refer to the same object, so the container built from device below
        ' sees every edit made through _Device.
        Dim device As CDevice = _Device

        'windowsネットワーク　ファイル名取得処理を追加
        Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

        Dim container As CCommonBackupContainer

        Dim i As Integer
        ' A changed speed-dial that sends to a box but has no BoxID gets a new public box named
        ' after its BoxMode name, and the new ID is written back into the entry. This loop must
        ' come before the flag loops below, which turn Modified and Appended into Registered. With
        ' existing IDs "1" and "2", the first such entry gets "3" and the next gets "4".
        For i = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            Dim abbr As CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(i)
            Select Case abbr.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    If abbr.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Dim box As CBoxInfo = New CBoxInfo
                            box.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                            box.CreateInf.UserName = "Public"
                            box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            box.ComInf.BoxAttribute.Attribute = "Public"
                            abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(box)
                        End If
                    End If
            End Select
            _Device.DeviceData.Address.AbbrCollection.Item(i) = abbr
        Next

        ' Program keys get the same box assignment, and the numbering continues past any boxes
        ' just added for speed-dials.
        For i = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
            Dim prog As CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)
            Select Case prog.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    If prog.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        If prog.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        prog.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Dim box As CBoxInfo = New CBoxInfo
                            box.ComInf.BoxName = prog.SendConfiguration.AddressInfo.BoxMode.Name
                            box.CreateInf.UserName = "Public"
                            box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            box.ComInf.BoxAttribute.Attribute = "Public"
                            prog.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(box)
                        End If
                    End If
            End Select
            _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = prog
        Next

        '短縮
        For i = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            ' Modified and Appended entries become Registered. A Deleted entry is replaced by a
            ' blank one with the same number and NotRegistered, so the collection keeps its size
            ' and every number keeps its slot. Entries with other flags are left as they are.
            Dim abbr As CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(i)
            Select Case abbr.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    abbr.EditFlag = EEditFlag.Registered
                    Utility.CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)
                Case EEditFlag.Deleted
                    Dim Delabbr As CAbbr = New CAbbr
                    Delabbr.AbbrNo = abbr.AbbrNo
                    Delabbr.EditFlag = EEditFlag.NotRegistered
                    abbr = Delabbr
                Case Else

            End Select
            _Device.DeviceData.Address.AbbrCollection.Item(i) = abbr
        Next

        'グループ短縮
        For i = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
            ' Group entries follow the same rules, and a blank replacement keeps only GroupAbbrNo.
            Dim groupAbbr As CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection.Item(i)
            Select Case groupAbbr.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    groupAbbr.EditFlag = EEditFlag.Registered
                Case EEditFlag.Deleted
                    Dim DelgroupAbbr As CGroupAbbr = New CGroupAbbr
                    DelgroupAbbr.GroupAbbrNo = groupAbbr.GroupAbbrNo
                    DelgroupAbbr.EditFlag = EEditFlag.NotRegistered
                    groupAbbr = DelgroupAbbr
                Case Else

            End Select
            _Device.DeviceData.Address.GroupAbbrCollection.Item(i) = groupAbbr
        Next


        'プログラムキー
        For i = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1

            ' Program keys follow the speed-dial rules: registered entries get the same SMB
            ' update, and a blank replacement keeps only KeyNo.
            Dim prog As CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)

            Select Case prog.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    prog.EditFlag = EEditFlag.Registered
                    Utility.CAddressSetting.UpdateSmbData(prog.SendConfiguration.AddressInfo)
                Case EEditFlag.Deleted
                    Dim Delprog As CProgramKey = New CProgramKey
                    Delprog.KeyNo = prog.KeyNo
                    Delprog.EditFlag = EEditFlag.NotRegistered
                    prog = Delprog
                Case Else

            End Select

            _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = prog
        Next

        'プログラム名称
        For i = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1

            ' Page names follow the same rules, and a blank replacement keeps only Index.
            Dim pageName As CProgramPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)

            Select Case pageName.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended
                    pageName.EditFlag = EEditFlag.Registered
                Case EEditFlag.Deleted
                    Dim DelpageName As CProgramPageName = New CProgramPageName
                    DelpageName.Index = pageName.Index
                    DelpageName.EditFlag = EEditFlag.NotRegistered
                    pageName = DelpageName
                Case Else

            End Select

            _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i) = pageName

        Next

        'メール送信　宛先情報 件名
        With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

            ' Deleted subjects are cleared in place, with Entry set to "False", and stay in the
            ' list, unlike users and tracks, which are removed.
            For i = 0 To .SubjectSettingList.Count - 1

                Dim subject = .SubjectSettingList.Item(i)

                Select Case subject.EditFlag
                    Case EEditFlag.Modified, EEditFlag.Appended
                        subject.EditFlag = EEditFlag.Registered
                    Case EEditFlag.Deleted
                        subject.Entry = Boolean.FalseString
                        subject.ClearData()
                        subject.EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select

            Next

            'メール送信　宛先情報 本文

            For i = 0 To .ContentSettingList.Count - 1

                ' Deleted content, prefix and suffix entries are cleared through ClearData and set
                ' to NotRegistered without changing their positions.
                Dim content = .ContentSettingList.Item(i)

                Select Case content.EditFlag
                    Case EEditFlag.Modified, EEditFlag.Appended
                        content.EditFlag = EEditFlag.Registered
                    Case EEditFlag.Deleted
                        content.ClearData()
                        content.EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select

            Next

            'メール送信　メール情報
            'prefix
            For i = 0 To .PrefixSettingList.Count - 1

                Dim prefix = .PrefixSettingList.Item(i)

                Select Case prefix.EditFlag
                    Case EEditFlag.Modified, EEditFlag.Appended
                        prefix.EditFlag = EEditFlag.Registered
                    Case EEditFlag.Deleted
                        prefix.ClearData()
                        prefix.EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select

            Next

            'suffix
            For i = 0 To .SuffixSettingList.Count - 1

                Dim suffix = .SuffixSettingList.Item(i)

                Select Case suffix.EditFlag
                    Case EEditFlag.Modified, EEditFlag.Appended
                        suffix.EditFlag = EEditFlag.Registered
                    Case EEditFlag.Deleted
                        suffix.ClearData()
                        suffix.EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select

            Next
        End With
        '認証
        '認証方式
        Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
        ' The authentication setting is marked Registered whatever its previous flag, right after
        ' its SMB data is updated.
        _Device.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered

        '認証ユーザー
        For i = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            ' Walking backwards lets RemoveAt drop Deleted users without shifting the indices
            ' still to be visited. Deleted users are removed outright rather than blanked.
            Dim authUser As CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)

            Select Case authUser.EditFlag
                Case EEditFlag.Deleted
                    _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                Case Else
            End Select

        Next

        ' Renumbers the remaining users 1 to n in both AuthUserSetting and AuthCounter; users
        ' numbered 1, 2 and 3, with 2 deleted, become 1 and 2. This runs before box creation, so
        ' private boxes get the new numbers as their names.
        For i = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
            _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
            _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
        Next

        ' Private boxes are made only when auto-creation is requested and the authentication type
        ' is not server-based. Each user whose flag is Modified gets one box, named by AuthNo and
        ' owned by UserName; Appended users get none here. This must run before the next loop,
        ' which rewrites Modified as Registered.
        If _UserBoxAutoCreate AndAlso Not _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
            For i = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                Dim authUser As CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case authUser.EditFlag
                    Case EEditFlag.Modified
                        Dim box As CBoxInfo = New CBoxInfo
                        box.ComInf.BoxName = authUser.AuthUserSetting.AuthNo
                        box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                        box.CreateInf.UserName = authUser.AuthUserSetting.UserName
                        box.ComInf.BoxAttribute.Attribute = "Private"
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(box)
                    Case Else
                End Select
            Next
        End If

        For i = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            Dim authUser As CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
            Select Case authUser.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    authUser.EditFlag = EEditFlag.Registered
                    ' The biometric check and the card check are independent, and each acts only
                    ' when the user's AuthData is non-empty. Each tags the data with the device's
                    ' current method, copies AuthNo into it and marks the matching field "Exist".
                    If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() AndAlso authUser.UserAuthData.AuthData IsNot Nothing AndAlso authUser.UserAuthData.AuthData.Length > 0 Then
                        authUser.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                        authUser.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                        authUser.UserAuthData.AuthNo = authUser.AuthUserSetting.AuthNo
                        authUser.AuthUserSetting.BiometricAuthData = "Exist"
                    End If
                    If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard() AndAlso authUser.UserAuthData.AuthData IsNot Nothing AndAlso authUser.UserAuthData.AuthData.Length > 0 Then
                        authUser.UserAuthData.DeviceAuthMethod = "CardAuth"
                        authUser.UserAuthData.CardType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        authUser.UserAuthData.AuthNo = authUser.AuthUserSetting.AuthNo
                        authUser.AuthUserSetting.CardAuthData = "Exist"
                    End If
                Case EEditFlag.Deleted
                Case Else
            End Select
            _Device.DeviceData.Authentication.UserCollection.Item(i) = authUser
        Next

        '認証カード
        For i = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            ' Deleted tracks are removed walking backwards, for the same reason as with users.
            Dim authTrack As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
            Select Case authTrack.EditFlag
                Case EEditFlag.Deleted
                    _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                Case Else
            End Select

        Next

        ' The remaining tracks are marked Registered.
        For i = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            Dim authTrack As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
            Select Case authTrack.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    authTrack.EditFlag = EEditFlag.Registered
                Case EEditFlag.Deleted
                Case Else
            End Select
            _Device.DeviceData.Authentication.TrackCollection.Item(i) = authTrack
        Next

        'Trackの更新処理
        For i = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
            ' TrackIDs are renumbered 1 to n in both TrackSetting and TrackCounter after the
            ' removals.
            _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString()
            _Device.DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString()
        Next

        'サーバー設定　情報
        For i = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1


            ' The server list keeps its length. A Deleted entry becomes a blank one with the same
            ' Index and IsEntryInfo False, and a kept entry gets IsEntryInfo True.
            Dim serverInfo = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i)

            Select Case serverInfo.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    serverInfo.EditFlag = EEditFlag.Registered
                    serverInfo.IsEntryInfo = True
                Case EEditFlag.Deleted
                    Dim Delcontent As CAuthenticationServerInfo = New CAuthenticationServerInfo
                    Delcontent.Index = serverInfo.Index
                    Delcontent.IsEntryInfo = False
                    Delcontent.EditFlag = EEditFlag.NotRegistered
                    serverInfo = Delcontent
                Case Else

            End Select

            _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i) = serverInfo

        Next

        'B01 = B02

        _Device.DeviceDataB01 = _Device.DeviceData.Copy
        ' After these two lines, all three data sets hold copies of the same edited DeviceData, so
        ' the saved file carries them in agreement.
        _Device.DeviceDataB02 = _Device.DeviceData.Copy

        container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), device)
        ' The path is built the same way LoadLocalFile builds it, so this writes the file that
        ' method reads.
        Dim savePath As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
        Dim result As Boolean = CBackupDataFactory.SaveWithCryptoTo(container, savePath, cryptoKey)

        container = Nothing
        ' This clears only the local ByVal parameter; the caller's variable and the device object
        ' are not affected.
        _Device = Nothing

        ' Forces a collection of every generation from 0 to GC.MaxGeneration before returning; the
        ' returned value is already fixed by the save above.
        For i = 0 To GC.MaxGeneration
            GC.Collect(i)
        Next

        Return result

    End Function

    ''' <summary>
    ''' Exports a device whose identity fields come from the management info and in which only
    ''' DeviceDataB02 is kept. It works on a Copy, so setting DeviceData and DeviceDataB01 to
    ''' Nothing changes the copy's properties and not the caller's object. The result is the save's
    ''' result.
    ''' </summary>
    Public Shared Function ExportToFile(ByVal _Device As CDevice, _
                                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                       ByVal _FileName As String, _
                                       ByVal cryptoKey As String) As Boolean
        Dim device As CDevice = _Device.Copy
        device.SysObjectId = _DeviceManagementInfo.SysObjectId
        device.SysName = _DeviceManagementInfo.SysName
        device.HostAddress = _DeviceManagementInfo.HostAddress
        device.MacAddress = _DeviceManagementInfo.MacAddress
        device.ModelName = _DeviceManagementInfo.ModelName
        device.FWVersion = _DeviceManagementInfo.FWVersion
        ' FWVersion is kept in the device copy but blanked in the management info that is
        ' converted for the container; the caller's gets its own back once the container is built.
        _DeviceManagementInfo.FWVersion = ""
        'バージョン情報を削除した
        device.DeviceData = Nothing
        device.DeviceDataB01 = Nothing

        Dim container As CCommonBackupContainer
        ' The container is built while the info's FWVersion is blank, and the device copy still
        ' carries the version set above.
        container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), device)
        _DeviceManagementInfo.FWVersion = device.FWVersion
        Dim savePath As String = _FileName
        Dim result As Boolean = CBackupDataFactory.SaveWithCryptoTo(container, savePath, cryptoKey)

        Return result
    End Function

    ''' <summary>
    ''' Returns the stored Device directly, like LoadLocalFile, but also returns Nothing for a
    ''' missing or empty MfpDataList. Any exception during the load or the access is swallowed and
    ''' also yields Nothing, so the caller cannot tell one kind of failure from another.
    ''' </summary>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice
        Try
            Dim container As CCommonBackupContainer
            container = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

            If container Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            Return container.MfpDataList.Item(0).IntegratedMfpData.Device

        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes a cache container to cacheFileName and returns False when CreateCacheContainer gives
    ''' Nothing; otherwise it returns the save's result. Copies of DeviceData and DeviceDataB01 are
    ''' taken first, so both must be non-Nothing.
    ''' </summary>
    Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As CDeviceManagementInfo, _
                                            ByVal device As CDevice, _
                                            ByVal cacheFileName As String, _
                                            ByVal cryptoKey As String) As Boolean

        Dim result As Boolean
        Dim deviceBk As CDeviceData = device.DeviceData.Copy
        Dim deviceBak1Bk As CDeviceData = device.DeviceDataB01.Copy

        Dim container As CCommonBackupContainer
        container = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)
        If container Is Nothing Then
            result = False
        Else
            result = CBackupDataFactory.SaveWithCryptoTo(container, cacheFileName, cryptoKey)
        End If

        ' On both the success path and the failure path, copies of the snapshots taken on entry
        ' are put back, so the device ends up with its pre-call DeviceData and DeviceDataB01
        ' values whatever the container step did to them.
        device.DeviceData = deviceBk.Copy
        device.DeviceDataB01 = deviceBak1Bk.Copy

        Return result

    End Function
End Class

End Namespace

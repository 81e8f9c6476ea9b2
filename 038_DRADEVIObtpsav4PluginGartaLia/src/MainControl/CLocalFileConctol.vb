' Moves device configuration between memory and encrypted backup files through CBackupDataFactory.
' It can load a file and return the first MFP entry's device, re-save a loaded file under another
' name and key, build a default device from dialog choices when there is no source file, and write
' edited devices back to disk. WriteToLocalFile normalizes every edit flag before saving: pending
' deletes become blank Registered slots, the rest become Modified, and missing boxes are created
' along the way. It then copies DeviceData into both backup slots. All methods are Shared and keep
' no state between calls.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library

Namespace MainControl
    Public Class CLocalFileConctol
        ''' <summary>
        ''' Returns True only when a file was written. An empty loadFilename means there is no
        ''' source, so a device is built interactively and saved. Otherwise the source is decrypted
        ''' with loadCryptoKey and written to saveFileName under saveCryptoKey. That happens only
        ''' when its header says "4.0" and names the same SysObjectID as _DeviceManagementInfo. A
        ''' source that cannot be loaded, another version string or another SysObjectID gives False
        ''' with nothing written. loadFilename must not be Nothing, since Equals is called on it.
        ''' </summary>
        Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
            Dim retValue As Boolean
            Dim _BackupContainer As BackupV42.CCommonBackupContainer

            If loadFilename.Equals("") Then
                ' createNewDeviceData shows modal dialogs, so this branch blocks until the user
                ' has closed them. The device it returns is wrapped together with the converted
                ' management info before the save.
                Dim _Device As DataObjectV42.CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
                _BackupContainer = psa.v4.BackupV42.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
                retValue = psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, saveFileName, saveCryptoKey)
            Else
                ' The source is decrypted with its own key, which may differ from saveCryptoKey; a
                ' container of Nothing means the file could not be loaded as a backup.
                _BackupContainer = psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                If _BackupContainer Is Nothing Then
                    retValue = False
                ElseIf _BackupContainer.FileHeader.FileFormatVersion.Equals("4.0") AndAlso _BackupContainer.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                    ' The loaded container is saved unchanged; only the path and the key differ,
                    ' so this branch re-encrypts the source file under saveCryptoKey at
                    ' saveFileName.
                    retValue = psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, saveFileName, saveCryptoKey)
                Else
                    retValue = False
                End If
            End If

            Return retValue
        End Function

        ''' <summary>
        ''' Each guard below returns Nothing for one missing level, so an unreadable file and a file
        ''' without device data look the same to the caller. Only MfpDataList(0) is examined; later
        ''' entries are ignored. The result is what Device.Copy() returns, not the container's own
        ''' Device object, unlike LoadLocalFile and ImportLocalFile.
        ''' </summary>
        Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV42.CDevice
            Dim _BackupContainer As BackupV42.CCommonBackupContainer = psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            ' The checks run from the outside in, and each relies on the one before it having
            ' passed, so they must keep this order.
            If _BackupContainer Is Nothing Then
                Return Nothing
            End If

            If _BackupContainer.MfpDataList Is Nothing Then
                Return Nothing
            End If

            If _BackupContainer.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            If _BackupContainer.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If

            If _BackupContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            Return _BackupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy()
        End Function

        'ローカルファイルから設定を読み込む
        Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As DataObjectV42.CDevice
            ' The path is the folder string and LocalFileName joined with +, with no separator
            ' added, so _DataFolderPath must already end with one. Only a container of Nothing is
            ' turned into Nothing here. The first MfpDataList entry is then read without the
            ' further checks GetDeviceData makes, and its Device object is returned as it is, not
            ' copied.
            Dim _BackupContainer As BackupV42.CCommonBackupContainer = psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath + _DeviceManagementInfo.LocalFileName, cryptoKey)

            If _BackupContainer Is Nothing Then
                Return Nothing
            End If

            Dim _Device As DataObjectV42.CDevice = _BackupContainer.MfpDataList(0).IntegratedMfpData.Device
            Return _Device
        End Function

        ''' <summary>
        ''' Builds a complete device for a fresh local file: it asks the user for an auth method and
        ''' a SIP fax type, asks follow-up questions for some auth methods, then fills every list
        ''' the device model needs with fixed defaults. The card and loading options are set near
        ''' the end, from the chosen auth method.
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As DataObjectV42.CDevice
            Dim selectedAuthMethod As GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType
            Dim selectedSecurityLevel As GUI.Main.FLocalFileSettingMs2.SecurityLevelType
            Dim selectedSipFax As GUI.Main.FLocalFileSettingMs2.SipFaxType
            Dim newDevice As New DataObjectV42.CDevice()
            ' Each settings form in this method receives the help folder path; every form is
            ' disposed as soon as its properties have been read.
            Dim settingForm As New GUI.Main.FLocalFileSettingMs2(_HelpFolderPath)
            ' These locals are overwritten only by the follow-up dialog for the matching auth
            ' method. Each is written into the device only in the Select case for that same
            ' method, so for any other method none of them reaches the device.
            Dim mifareKey1 As String = ""
            Dim mifareKey2 As String = ""
            Dim keyNo As String = "1"
            Dim blockNo As String = "0"
            Dim idStamp As String = ""
            Dim pidLength As String = ""
            Dim idLength As String = ""
            Dim felicaPrivateData As String = ""

            With settingForm
                ' The result of ShowDialog is not examined, so the three selections are read
                ' whether the user confirmed or cancelled. The auth method chooses the follow-up
                ' dialog and the auth settings below, and the SIP fax type chooses the network fax
                ' settings at the end.
                .ShowDialog()
                selectedAuthMethod = .SelectDeviceAuthMethodType
                selectedSecurityLevel = .SelectSecurityLevelType
                selectedSipFax = .SelectSipFaxType
                .Dispose()
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                .EnableFelica = True
                .EnableMifare = True
                .EnableHid = True
                .EnableFcfCampus = True
                .EnableFcfGeneral = True
                .EnableSsfc = True
                .EnableLegicPid = True
                .EnableMifarePid = True
                .EnableHidiClass = True
                .EnableFelicaPrivate = True
            End With

            ' The auth method is a single value, so at most one of the four follow-up blocks below
            ' runs: MifarePid, LegicPid, HIDiClass or FelicaPrivate.
            If selectedAuthMethod = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid Then
                Dim mifareForm As New GUI.Main.FLocalFileSettingMifarePID(_HelpFolderPath)
                With mifareForm
                    .ShowDialog()
                    mifareKey1 = .MifareKey1
                    mifareKey2 = .MifareKey2
                    keyNo = .KeyNo
                    blockNo = .BlockNo
                    .Dispose()
                End With
            End If

            ' For LegicPid, IdStamp and PidLength are taken as the strings the form returns,
            ' without conversion or range checks.
            If selectedAuthMethod = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid Then
                Dim legicForm As New GUI.Main.FLocalFileSettingLegicPID(_HelpFolderPath)
                With legicForm
                    .ShowDialog()
                    idStamp = .IdStamp
                    pidLength = .PidLength
                    .Dispose()
                End With
            End If

            ' For HIDiClass only IdLength is asked for; it is stored later as HidIClass.IdLength.
            If selectedAuthMethod = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass Then
                Dim hidForm As New GUI.Main.FLocalFileSettingHidIClass(_HelpFolderPath)
                With hidForm
                    .ShowDialog()
                    idLength = .IdLength
                    .Dispose()
                End With
            End If

            If selectedAuthMethod = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate Then
                ' For FelicaPrivate the user picks a file, and its bytes are stored Base64-encoded
                ' as LoadableDriverData. The dialog's title and filter text come from CResource.
                Dim fs As System.IO.FileStream = Nothing
                ' buffer has 2048 bytes (indices 0 to 2047), and a single Read call is made. At
                ' most 2048 bytes are therefore taken even from a larger file, and Read may return
                ' fewer than the file holds.
                Dim buffer(2047) As Byte
                Dim readSize As Integer = 0
                Dim openDialog As New System.Windows.Forms.OpenFileDialog()
                With openDialog
                    .Title = CResource.GetResource("FelicaPrivate_Title", "", "")
                    ' The dialog does not insist that the file exists. A missing file then fails
                    ' in the FileStream constructor, and the empty Catch absorbs that failure.
                    .CheckFileExists = False
                    .Filter = CResource.GetResource("FelicaPrivate_Filter", "", "")
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        Try
                            ' FileShare.ReadWrite lets the file be opened even while another
                            ' process holds it open for reading or writing.
                            fs = New System.IO.FileStream(.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                            readSize = fs.Read(buffer, 0, 2048)
                        Catch ex As Exception
                        Finally
                            ' Close runs in Finally, so the handle is released whether or not Read
                            ' threw. An exception from Close itself is swallowed as well.
                            If fs IsNot Nothing Then
                                Try
                                    fs.Close()
                                Catch closeEx As Exception
                                End Try
                            End If
                        End Try
                        ' Only the readSize bytes actually read are encoded. When opening or
                        ' reading fails, readSize stays 0 and felicaPrivateData stays empty, as it
                        ' does when the dialog is not confirmed with OK.
                        felicaPrivateData = Convert.ToBase64String(buffer, 0, readSize)
                    End If
                    .Dispose()
                End With
            End If

            With newDevice
                ' Identity fields are copied straight from the management info, so the new device
                ' carries the same SysObjectId as the info that SaveLocalFile received.
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                    .MarketArea = _DeviceManagementInfo.MarketArea
                End With
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' Supported functions are stored as the string Boolean.TrueString ("True"),
                    ' not as Boolean values, like the other string-typed settings in this model.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.TrueString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With
                With .DeviceDataB02.Authentication.AuthSetting.AuthMode
                    ' The auth limits and address capacities below are fixed strings. The address
                    ' loops further down create exactly 2000 Abbr, 100 GroupAbbr and 400
                    ' ProgramKey entries to match MaxValue, so change a limit and its loop
                    ' together.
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

            With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                With .ScanDefault
                    ' The default email send refers to content 1 and subject 1. Both exist once
                    ' the ContentSettingList and SubjectSettingList loops further down have
                    ' created the entries numbered "1" to "10".
                    .SendDetailMode.Email.ContentNo = "1"
                    .SendDetailMode.Email.SubjectNo = "1"
                End With
            End With

            With newDevice.DeviceDataB02.Address
                ' "D3" zero-pads to at least three digits: 1 becomes "001", 42 becomes "042", and
                ' 2000 stays "2000", because D3 sets a minimum width. What is added to the
                ' collection is the object returned by Copy(). Every entry is flagged Registered,
                ' which WriteToLocalFile later turns into Modified.
                For index As Integer = 1 To 2000
                    Dim abbr As New DataObjectV42.Device.Address.CAbbr()
                    abbr.AbbrNo = index.ToString("D3")
                    abbr.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    .AbbrCollection.Add(abbr.Copy())
                Next

                For index As Integer = 1 To 100
                    Dim groupAbbr As New DataObjectV42.Device.Address.CGroupAbbr()
                    groupAbbr.GroupAbbrNo = index.ToString("D3")
                    groupAbbr.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    .GroupAbbrCollection.Add(groupAbbr.Copy())
                Next

                For index As Integer = 1 To 400
                    Dim programKey As New DataObjectV42.Device.Address.CProgramKey()
                    programKey.KeyNo = index.ToString("D3")
                    programKey.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    .ProgramKeyCollection.Add(programKey.Copy())
                Next

                ' Thirty-four pages at 12 keys per page give 408 slots, enough for the 400 program
                ' keys above. Pages are numbered "1" to "34" without padding, named "PAGE1" to
                ' "PAGE34", and flagged Modified rather than Registered.
                .ProgramPageNameInf.ProgramKeyPerPage = "12"
                For index As Integer = 1 To 34
                    Dim pageName As New DataObjectV42.Device.Address.Parameter.CProgramPageName()
                    pageName.Index = index.ToString()
                    pageName.Name = "PAGE" + index.ToString()
                    pageName.IsEntry = True
                    pageName.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    .ProgramPageNameInf.ProgramPageNameList.Add(pageName.Copy())
                Next

                ' One searchable-PDF language entry is added per code in this array, in array
                ' order, nine in all. Adding a language only needs the array to be extended.
                Dim languages() As String = {"En", "Fr", "De", "Ja", "Es", "It", "Ko", "Zh_Cn", "Zh_Tw"}
                For index As Integer = 0 To languages.Length - 1
                    Dim pdfLanguage As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage()
                    pdfLanguage.Language = languages(index)
                    newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SearchablePdfLanguageList.Add(pdfLanguage.Copy())
                    pdfLanguage = Nothing
                Next

                ' The format D64 left-pads the Long with zeros to 64 digits, so the 12-digit value
                ' becomes 52 zeros followed by "100000100000". Every new device gets this same
                ' string.
                newDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.FunctionCode = String.Format("{0:D64}", 100000100000L)
            End With

            With newDevice.DeviceDataB02.Authentication
                ' Every new device uses device authentication. The track mode depends only on
                ' whether an auth method was chosen: NoSetting gives "AccountPassword", and every
                ' other choice gives "OnWithUserAuthentication".
                .AuthSetting.AuthMode.AuthType = "Device"
                If selectedAuthMethod = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"
                Else
                    .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
                End If
                With .AuthSetting.AuthMode.ServerSetting
                    ' Twenty server slots with Index "1" to "20" are created, and DefaultServer
                    ' "1" names the first. They are added directly rather than through Copy,
                    ' unlike the address entries above.
                    .DefaultServer = "1"
                    For index As Integer = 1 To 20
                        Dim serverInfo As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                        serverInfo.Index = index.ToString()
                        .AuthenticationServerInfoList.Add(serverInfo)
                    Next
                End With
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                ' Ten content slots and ten subject slots numbered "1" to "10" are created, then
                ' eight prefix slots and eight suffix slots. WriteToLocalFile later walks these
                ' same four lists, clearing entries flagged Deleted and turning the others into
                ' Modified.
                For index As Integer = 1 To 10
                    Dim contentSetting As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                    contentSetting.ContentNo = index.ToString()
                    .ContentSettingList.Add(contentSetting)
                Next
                For index As Integer = 1 To 10
                    Dim subjectSetting As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                    subjectSetting.SubjectNo = index.ToString()
                    .SubjectSettingList.Add(subjectSetting)
                Next
                For index As Integer = 1 To 8
                    Dim prefixSetting As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                    prefixSetting.Index = index.ToString()
                    .PrefixSettingList.Add(prefixSetting)
                Next
                For index As Integer = 1 To 8
                    Dim suffixSetting As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                    suffixSetting.Index = index.ToString()
                    .SuffixSettingList.Add(suffixSetting)
                Next
                .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"
            End With

            ' NumberOfReceive is set both on the main circuit parameters and on the separate
            ' multi-line circuit parameters, which are different objects and each need their own
            ' value.
            With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
                With .CircuitParameter
                    .NumberOfReceive = "2"
                    .NumberOfReDial = "3"
                    .IntervalOfReDial = "3"
                    With .CircuitMonitorSound
                        .Volume = "16"
                    End With
                End With
                With .MultiLinesSetting
                    With .CircuitParameter
                        .NumberOfReceive = "2"
                    End With
                End With
            End With

            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.HostName = "KMBTLOCAL"
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.Proxy.ServerAddress = "0.0.0.0"
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable = True
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.Proxy.ServerAddress = "0.0.0.0"
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService.FriendlyName = "KMBTLOCAL"
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService.IsEnable = False
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService.IsEnable = False
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk.PrinterName = "KMBTLOCAL"
            newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp.ServerAddress = "0.0.0.0"

            With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
                .LowPower.Value = "15"
                .SleepMode.Value = "30"
            End With

            ' Ports and timeouts are strings like every other value in this model, for example
            ' "21" for both the FTP proxy and the FTP client.
            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
                .Proxy.PortNo = "21"
                .PortNo = "21"
                .TimeOut = "60"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                .Host = "KMHOST"
                .WorkGroup = "WORKGROUP"
                ' A single SMB printer with Index "1" and a fixed name is added. WriteToLocalFile
                ' later runs Utility.CAdmin.UpdateSmbData over this WindowsNetwork object before
                ' saving.
                Dim smbPrinter As New DataObjectV42.Device.AdminSetting.Network.Parameter.CSmbPrinter()
                With smbPrinter
                    .Index = "1"
                    .Name = "KMCOM"
                End With
                .PrintFunction.SmbPrinterList.Add(smbPrinter)
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk
                .Zone.Desired = "KMZone"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
                .BonjourName = "KMBon"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
                .ServerAddress = "0.0.0.0"
                .PortNo = "25"
                .SslTslPortNo = "465"
                .TimeOut = "60"
                .ServerLimit.LimitSize = "0"
                .Authentication.PopBeforeSmtpSetting = "5"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
                .ServerAddress = "0.0.0.0"
                .PortNo = "110"
                .SslTslPortNo = "995"
                .TimeOut = "30"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
                .PortNo = "59158"
                .SslPortNo = "59159"
                .AsciiModePortNo = "59160"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
                .PollingTime = "60"
                .PortNo = "123"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel
                .FromAddressLock2 = "PriorityUserAddr"
                .DirectEditAddressLock2 = "Off"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting
                With .PermanentSetting
                    With .WeeklyTimer
                        ' Seven weekly timer entries are created in Sunday-first order. The Select
                        ' maps loop index 0 to "Sun" through 6 to "Sat", so list position and
                        ' weekday code always agree.
                        For index As Integer = 0 To 6
                            Dim timerSetting As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                            With timerSetting
                                Select Case index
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
                            .WeeklyTimerSettingList.Add(timerSetting)
                        Next
                    End With
                End With

                With .NetworkSetting
                    With .TcpipGeneral.Address
                        ' Index is stored one-based as (index + 1), so position 0 has Index "1"
                        ' and the name "DHCP", up to position 3 with Index "4" and "AUTOIP". The
                        ' same pattern of a zero-based loop with a one-based Index recurs in the
                        ' lists below.
                        For index As Integer = 0 To 3
                            Dim autoConfig As New DataObjectV42.Device.AdminSetting.Network.Parameter.CAutoConfig()
                            autoConfig.Index = (index + 1).ToString()
                            Select Case index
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
                        For index As Integer = 0 To 7
                            ' Eight search domain slots are added with no fields set, not even an
                            ' Index.
                            Dim searchDomain As New DataObjectV42.Device.AdminSetting.Network.Parameter.CDnsSearchDomain()
                            .DnsSearchDomainList.Add(searchDomain)
                        Next
                        For index As Integer = 0 To 7
                            Dim dnsServer As New DataObjectV42.Device.AdminSetting.Network.Parameter.CDnsServer()
                            ' Each server is added and then reached again through
                            ' DNSServerList(index). That reaches the entry just added only when
                            ' the list was empty before the loop, so loop index and list position
                            ' coincide. The IP filtering, WINS and LDAP loops below rely on the
                            ' same condition.
                            .DNSServerList.Add(dnsServer)
                            .DNSServerList(index).IpAddress = "0.0.0.0"
                        Next
                    End With

                    With .RawPort
                        ' Six raw ports are created with Index "1" to "6". The first uses "9100"
                        ' and the rest use "9112" to "9116".
                        For index As Integer = 0 To 5
                            Dim portSetting As New DataObjectV42.Device.AdminSetting.Network.Parameter.CPortSetting()
                            portSetting.Index = (index + 1).ToString()
                            Select Case index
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
                        For index As Integer = 0 To 4
                            Dim addressRange As New DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                            addressRange.Index = (index + 1).ToString()
                            .Admission.AddressRangeList.Add(addressRange)
                            .Admission.AddressRangeList(index).StartAddress = "0.0.0.0"
                            .Admission.AddressRangeList(index).EndAddress = "0.0.0.0"
                        Next
                        For index As Integer = 0 To 4
                            Dim addressRange As New DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                            addressRange.Index = (index + 1).ToString()
                            .Rejection.AddressRangeList.Add(addressRange)
                            .Rejection.AddressRangeList(index).StartAddress = "0.0.0.0"
                            .Rejection.AddressRangeList(index).EndAddress = "0.0.0.0"
                        Next
                    End With

                    With .WindowsNetwork.Wins
                        For index As Integer = 0 To 1
                            Dim winsServer As New DataObjectV42.Device.AdminSetting.Network.Parameter.CWinsServer()
                            winsServer.Index = (index + 1).ToString()
                            .WinsServerList.Add(winsServer)
                            .WinsServerList(index).IpAddress = "0.0.0.0"
                        Next
                        ' Priorities are assigned by position after both servers exist: entry 0 is
                        ' "Primary" and entry 1 is "Secondary".
                        .WinsServerList(0).Priority = "Primary"
                        .WinsServerList(1).Priority = "Secondary"
                    End With

                    With .Ldap
                        ' Five LDAP servers are created with Index "1" to "5". Each gets its own
                        ' single authentication user, whose Index is "1" in every server, and
                        ' ports "389" and "636", MaxResult "100" and TimeOut "60".
                        For index As Integer = 0 To 4
                            Dim ldapServer As New DataObjectV42.Device.AdminSetting.Network.Parameter.CLdapServer()
                            Dim authUser As New DataObjectV42.Device.AdminSetting.Network.Parameter.CAuthenticationUser()
                            With authUser
                                .Index = "1"
                            End With
                            With ldapServer
                                .Index = (index + 1).ToString()
                                .AuthenticationUserList.Add(authUser)
                            End With
                            .ServerList.Add(ldapServer)
                            .ServerList(index).ServerAddress = "0.0.0.0"
                            .ServerList(index).PortNo = "389"
                            .ServerList(index).SslPortNo = "636"
                            .ServerList(index).MaxResult = "100"
                            .ServerList(index).TimeOut = "60"
                        Next
                    End With

                    With .NetWare
                        ' A range of 0 To 0 runs exactly once, so one PServer and one NPrinter are
                        ' created, each with Index "1".
                        For index As Integer = 0 To 0
                            Dim pServer As New DataObjectV42.Device.AdminSetting.Network.Parameter.CPServer()
                            pServer.Index = (index + 1).ToString()
                            .PServerList.Add(pServer)
                        Next
                        For index As Integer = 0 To 0
                            Dim nPrinter As New DataObjectV42.Device.AdminSetting.Network.Parameter.CNPrinter()
                            nPrinter.Index = (index + 1).ToString()
                            .NPrinterList.Add(nPrinter)
                        Next
                    End With

                    With .Ipp
                        ' Six printer URIs and six operations are created, both numbered "1" to
                        ' "6". Operation positions 0 to 5 receive their types in the order the
                        ' Select lists them.
                        For index As Integer = 0 To 5
                            Dim printerUri As New DataObjectV42.Device.AdminSetting.Network.Parameter.CPrinterUri()
                            printerUri.Index = (index + 1).ToString()
                            .PrinterUriList.Add(printerUri)
                        Next
                        For index As Integer = 0 To 5
                            Dim operation As New DataObjectV42.Device.AdminSetting.Network.Parameter.COperation()
                            With operation
                                .Index = (index + 1).ToString()
                                Select Case index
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
                        ' SNMP gets UDP port "161", two communities (Index "1" read-write, "2"
                        ' read-only) and three users (Index "1" to "3", with ReadWrite, ReadOnly
                        ' and Discovery access).
                        .UdpPortNo = "161"
                        For index As Integer = 0 To 1
                            Dim community As New DataObjectV42.Device.AdminSetting.Network.Parameter.CCommunity()
                            With community
                                .Index = (index + 1).ToString()
                                Select Case index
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
                        For index As Integer = 0 To 2
                            Dim snmpUser As New DataObjectV42.Device.AdminSetting.Network.Parameter.CSnmpUser()
                            With snmpUser
                                .Index = (index + 1).ToString()
                                Select Case index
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

                    With .Smime
                        .IsCondition = True
                    End With

                    With .MailReceiveSmtp
                        .IsEnable = True
                        With .MailReceiveSmtpAuthentication
                            ' Receiving over SMTP is enabled. It gets ten auth settings and fifty
                            ' admission plus fifty rejection domain slots, each numbered from "1",
                            ' with only Index filled.
                            For index As Integer = 1 To 10
                                Dim smtpAuthSetting As New DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting()
                                With smtpAuthSetting
                                    .Index = index.ToString()
                                End With
                                .SmtpAuthSettingList.Add(smtpAuthSetting)
                            Next
                        End With
                        With .DomainFilter.AdmissionDomain
                            For index As Integer = 1 To 50
                                Dim domainInfo As New DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()
                                With domainInfo
                                    .Index = index.ToString()
                                End With
                                .DomainInfoList.Add(domainInfo)
                            Next
                        End With
                        With .DomainFilter.RejectionDomain
                            For index As Integer = 1 To 50
                                Dim domainInfo As New DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()
                                With domainInfo
                                    .Index = index.ToString()
                                End With
                                .DomainInfoList.Add(domainInfo)
                            Next
                        End With
                    End With

                    With .TcpipGeneral.Ipsec
                        ' IPsec stays disabled, but its lists are still filled: four IKE entries,
                        ' eight SA entries and ten PFS entries, each numbered from "1".
                        .IsEnable = False
                        With .Ike
                            For index As Integer = 1 To 4
                                Dim ikeInfo As New DataObjectV42.Device.AdminSetting.Network.Parameter.CIkeInfo()
                                With ikeInfo
                                    .Index = index.ToString()
                                End With
                                .IkeInfoList.Add(ikeInfo)
                            Next
                        End With
                        With .IpsecSa
                            For index As Integer = 1 To 8
                                Dim ipsecSaInfo As New DataObjectV42.Device.AdminSetting.Network.Parameter.CIpsecSaInfo()
                                With ipsecSaInfo
                                    .Index = index.ToString()
                                End With
                                .IpsecSaInfoList.Add(ipsecSaInfo)
                            Next
                        End With
                        With .CorrespondencePartAddress
                            For index As Integer = 1 To 10
                                Dim pfsInfo As New DataObjectV42.Device.AdminSetting.Network.Parameter.CPfsInfo()
                                With pfsInfo
                                    .Index = index.ToString()
                                End With
                                .PfsInfoList.Add(pfsInfo)
                            Next
                        End With
                    End With
                End With
            End With

            With newDevice.DeviceDataB02
                With .DeviceAdminSetting.PermanentSetting
                    ' Twenty licence reference groups are added, with ReferGroupNo "1" to "20".
                    For index As Integer = 1 To 20
                        Dim licenceGroup As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()
                        With licenceGroup
                            .ReferGroupNo = index.ToString()
                        End With
                        .ReferLicenceSetting.ReferLicenceGroupList.Add(licenceGroup)
                    Next
                End With
            End With

            ' Every loading option starts Off and every card type False here, including the flags
            ' switched on near the top of this method. The Select on AuthDataType further down is
            ' the only place that turns the needed ones back on.
            With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                .CardAuthenticationDevice = "Off"
                .LoadableDevice = "Off"
                .BiometricAuthenticationDevice = "Off"
                .BiometricAuthDeviceType = ""
                With .EnableCardType
                    .EnableFcfCampus = False
                    .EnableFcfGeneral = False
                    .EnableFelica = False
                    .EnableFelicaPrivate = False
                    .EnableHid = False
                    .EnableHidiClass = False
                    .EnableLegicPid = False
                    .EnableMifare = False
                    .EnableMifarePid = False
                    .EnableSsfc = False
                End With
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting
                With .PermanentSetting.AuthDeviceSetting
                    .IsPrinterJobStoreMode = False
                    ' The auth method from the first dialog sets the device-wide auth settings.
                    ' Every listed case writes a CardType ("Felica" when the method is not
                    ' card-specific) and SecurityLevel "3". The two biometric cases also turn
                    ' IsPrinterJobStoreMode on. The PID, iClass and FelicaPrivate cases copy in
                    ' the values from their follow-up dialogs. A method that is not listed leaves
                    ' these properties as the new object had them.
                    Select Case selectedAuthMethod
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
                            .CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength = idLength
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
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 = mifareKey1
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 = mifareKey2
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo = blockNo
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo = keyNo
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "LegicPid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp = idStamp
                            .CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength = pidLength
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "FelicaPrivate"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = felicaPrivateData
                    End Select
                End With

                ' This Select must stay after the one above, because it reads AuthDataType from
                ' the AuthDeviceSetting just filled in. Biometric turns the biometric device On.
                ' The five plain card kinds turn only the card device On, with those five types
                ' enabled. The other card kinds also turn LoadableDevice On. Any other value
                ' leaves every option Off.
                Select Case newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
                    Case DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .BiometricAuthenticationDevice = "On"
                            ' Only the two known device types are copied; any other value leaves
                            ' BiometricAuthDeviceType as the "" set above.
                            If newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = "Au101" Then
                                .BiometricAuthDeviceType = "Au101"
                            ElseIf newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = "Au102" Then
                                .BiometricAuthDeviceType = "Au102"
                            End If
                        End With
                    Case DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica, _
                         DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare, _
                         DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral, _
                         DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus, _
                         DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            With .EnableCardType
                                .EnableFcfCampus = True
                                .EnableFcfGeneral = True
                                .EnableFelica = True
                                .EnableMifare = True
                                .EnableSsfc = True
                            End With
                        End With
                    ' FelicaPrivate, LegicPid and MifarePid each enable Mifare together with their
                    ' own card type; Hid and HidIClass enable only their own.
                    Case DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableFelicaPrivate = True
                                .EnableMifare = True
                            End With
                        End With
                    Case DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableHid = True
                            End With
                        End With
                    Case DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableHidiClass = True
                            End With
                        End With
                    Case DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableLegicPid = True
                                .EnableMifare = True
                            End With
                        End With
                    Case DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        With newDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableMifare = True
                                .EnableMifarePid = True
                            End With
                        End With
                End Select

                ' SipFax marks the SIP adapter as supported and NoSetting marks it unsupported.
                ' IPAddressFax sets only TypeInfo and leaves IsSupportSipAdapter as it was. After
                ' the Select, IsSupportIfax is set True whatever the choice.
                Select Case selectedSipFax
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.SipFax
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.IPAddressFax
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.NoSetting
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
                End Select
                .DeviceDetailInfo.SupportFunction.IsSupportIfax = True
            End With

            Return newDevice
        End Function

        ''' <summary>
        ''' Returns one more than the largest numeric BoxID, not the lowest unused one: IDs "3" and
        ''' "7" give "8", and an empty list gives "1". Each BoxID is parsed with Convert.ToInt32, so
        ''' a non-numeric ID throws FormatException and a Nothing ID counts as 0. Callers add each
        ''' new box before asking again, so repeated calls hand out rising IDs.
        ''' </summary>
        Private Shared Function getEmptyBoxId(ByVal list As DataObjectV42.Device.Box.CUserBoxList) As String
            Dim currentMax As Integer = 0

            For i As Integer = 0 To list.Count - 1
                If (Convert.ToInt32(list(i).BoxID) > currentMax) Then
                    currentMax = Convert.ToInt32(list(i).BoxID)
                End If
            Next

            Return (currentMax + 1).ToString()
        End Function

        ''' <summary>
        ''' Prepares an edited device and writes it to _DataFolderPath + LocalFileName under
        ''' cryptoKey, returning the save result. _Device is changed in place: boxes are added, edit
        ''' flags rewritten, deleted users and tracks removed and numbers reassigned, so the caller
        ''' sees these changes whatever the save outcome. Several passes act only on Registered or
        ''' Appended entries, and later passes rewrite those flags to Modified, so the order of the
        ''' passes matters.
        ''' </summary>
        Shared Function WriteToLocalFile(ByVal _Device As DataObjectV42.CDevice, ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String, ByVal _UserBoxAutoCreate As Boolean) As Boolean
            ' deviceData refers to the same object as _Device, so the container built at the end
            ' sees every change made through _Device.
            Dim deviceData As DataObjectV42.CDevice = _Device
            Dim index As Integer

            Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

            'アドレス帳アウトレット対応
            For index = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                Dim abbrs As DataObjectV42.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(index)

                Select Case abbrs.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' An Abbr that sends to a box but has no BoxID yet gets a new public box.
                        ' The box takes the entry's box name and the next ID from getEmptyBoxId,
                        ' and the entry is pointed at that ID. This must run before the Abbr pass
                        ' below turns Registered and Appended into Modified, after which these
                        ' entries would no longer match.
                        If (abbrs.SendConfiguration.AddressInfo.SendMode = "Box") Then
                            If (abbrs.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                                abbrs.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then

                                Dim box As New DataObjectV42.Device.Box.CBoxInfo
                                box.ComInf.BoxName = abbrs.SendConfiguration.AddressInfo.BoxMode.Name
                                box.CreateInf.UserName = "Public"
                                box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                box.ComInf.BoxAttribute.Attribute = "Public"

                                abbrs.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(box)

                            End If
                        End If
                End Select
                _Device.DeviceData.Address.AbbrCollection(index) = abbrs
            Next index

            For index = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim programs As DataObjectV42.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(index)

                Select Case programs.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' Program keys get the same box creation as the Abbr entries above and
                        ' draw on the same UserBoxList. Each new ID is therefore higher than every
                        ' ID already in the list, including the boxes just made for Abbr entries.
                        If (programs.SendConfiguration.AddressInfo.SendMode = "Box") Then
                            If (programs.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                                programs.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then

                                Dim box As New DataObjectV42.Device.Box.CBoxInfo
                                box.ComInf.BoxName = programs.SendConfiguration.AddressInfo.BoxMode.Name
                                box.CreateInf.UserName = "Public"
                                box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                box.ComInf.BoxAttribute.Attribute = "Public"

                                programs.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(box)

                            End If
                        End If
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection(index) = programs
            Next index

            For index = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                Dim abbrs As DataObjectV42.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(index)

                Select Case abbrs.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' After this pass no Abbr is Registered or Appended: those become Modified
                        ' and have their send address SMB data updated. A Deleted entry is
                        ' replaced by a fresh CAbbr that keeps only its AbbrNo and is flagged
                        ' Registered, so the slot stays in the collection instead of being
                        ' removed. Entries already Modified are left as they are.
                        abbrs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        psa.v4.Plugin.GartaLia.Utility.CAddressSetting.UpdateSmbData(abbrs.SendConfiguration.AddressInfo)
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted '既存データを削除する場合削除に書き換える

                        Dim sDAbbrs As New DataObjectV42.Device.Address.CAbbr()
                        sDAbbrs.AbbrNo = abbrs.AbbrNo
                        sDAbbrs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                        abbrs = sDAbbrs

                End Select
                _Device.DeviceData.Address.AbbrCollection(index) = abbrs
            Next index


            For index = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                Dim gAbbrs As DataObjectV42.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection.Item(index)

                ' Groups follow the same rule, keyed by GroupAbbrNo, without any SMB update.
                Select Case gAbbrs.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                        gAbbrs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted '既存データを削除する場合削除に書き換える

                        Dim gdAbbrs As New DataObjectV42.Device.Address.CGroupAbbr()
                        gdAbbrs.GroupAbbrNo = gAbbrs.GroupAbbrNo
                        gdAbbrs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                        gAbbrs = gdAbbrs

                End Select
                _Device.DeviceData.Address.GroupAbbrCollection(index) = gAbbrs
            Next index

            For index = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim programs As DataObjectV42.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(index)

                ' Program keys follow the same rule, keyed by KeyNo. Keys whose boxes were created
                ' in the earlier pass are among those turned into Modified here.
                Select Case programs.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                        programs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        psa.v4.Plugin.GartaLia.Utility.CAddressSetting.UpdateSmbData(programs.SendConfiguration.AddressInfo)
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted '既存データを削除する場合削除に書き換える

                        Dim pdAbbrs As New DataObjectV42.Device.Address.CProgramKey()
                        pdAbbrs.KeyNo = programs.KeyNo
                        pdAbbrs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                        programs = pdAbbrs

                End Select
                _Device.DeviceData.Address.ProgramKeyCollection(index) = programs
            Next index

            For index = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                Dim programs As DataObjectV42.Device.Address.Parameter.CProgramPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(index)

                ' A Deleted page name is reset to a fresh entry that keeps only its Index;
                ' Registered and Appended pages become Modified.
                Select Case programs.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                        programs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted '既存データを削除する場合削除に書き換える

                        Dim pdAbbrs As New DataObjectV42.Device.Address.Parameter.CProgramPageName()
                        pdAbbrs.Index = programs.Index
                        pdAbbrs.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                        programs = pdAbbrs

                End Select
                _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(index) = programs
            Next index
            '着信通知出力設定をクリア	begin
            With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                Dim meSub As Integer
                For meSub = 0 To .SubjectSettingList.Count - 1
                    ' Here Deleted entries are cleared in place with ClearData instead of being
                    ' replaced by new objects, and their flag goes back to Registered. For
                    ' subjects, Entry is set to Boolean.FalseString before ClearData runs.
                    Select Case .SubjectSettingList(meSub).EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            .SubjectSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '削除されたエントリーをクリア
                            .SubjectSettingList(meSub).Entry = Boolean.FalseString
                            .SubjectSettingList(meSub).ClearData()
                            .SubjectSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    End Select
                Next

                ' Content, prefix and suffix slots are treated like subjects, except that Entry is
                ' not touched.
                For meSub = 0 To .ContentSettingList.Count - 1
                    Select Case .ContentSettingList(meSub).EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            .ContentSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '削除されたエントリーをクリア
                            .ContentSettingList(meSub).ClearData()
                            .ContentSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    End Select
                Next

                For meSub = 0 To .PrefixSettingList.Count - 1
                    Select Case .PrefixSettingList(meSub).EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            .PrefixSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '削除されたエントリーをクリア
                            .PrefixSettingList(meSub).ClearData()
                            .PrefixSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    End Select
                Next

                For meSub = 0 To .SuffixSettingList.Count - 1
                    Select Case .SuffixSettingList(meSub).EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            .SuffixSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '削除されたエントリーをクリア
                            .SuffixSettingList(meSub).ClearData()
                            .SuffixSettingList(meSub).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    End Select
                Next
            End With
            '着信通知出力設定をクリア	end

            psa.v4.Plugin.GartaLia.Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
            ' The auth setting is marked Modified whatever flag it had. PrinterJobStoreMode is
            ' then set to "On" or "Off" from IsAuthAndPrintEnable, replacing any value already
            ' stored.
            _Device.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
            '認証ユーザー情報をクリア	begin
            If (_Device.DeviceData.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable) Then
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
            Else
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
            End If

            ' Deleted users are removed walking from the end, so RemoveAt never shifts an item the
            ' loop has yet to visit. A forward loop would skip the entry that follows each
            ' removal.
            For index = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Select Case _Device.DeviceData.Authentication.UserCollection.Item(index).EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted '削除された項目
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(index)
                End Select
            Next
            '認証ユーザー情報をクリア	end
            For index = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' AuthNo is reassigned by position, closing gaps: users A, B and C with B deleted
                ' end as A = "1" and C = "2". AuthUserSetting and AuthCounter get the same number.
                ' The box pass below names new boxes after it, so the renumbering must come first.
                _Device.DeviceData.Authentication.UserCollection.Item(index).AuthUserSetting.AuthNo = (index + 1).ToString()
                _Device.DeviceData.Authentication.UserCollection.Item(index).AuthCounter.AuthNo = (index + 1).ToString()
            Next


            If (_UserBoxAutoCreate = True) Then
                ' Private boxes are created only when the caller asks for them, only when
                ' authentication is not server-based, and only for users flagged Appended. This
                ' must run before the loop below rewrites Appended to Modified.
                If (_Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False) Then
                    For index = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                        Dim auser As DataObjectV42.Device.UserAuth.CUserInfo

                        auser = _Device.DeviceData.Authentication.UserCollection.Item(index)

                        '== Check =====================================================================================
                        Select Case auser.EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended           '新規追加
                                '-- Process ----------------------------------------------------------------------------------
                                Dim box As New DataObjectV42.Device.Box.CBoxInfo
                                ' BoxName is the AuthNo just assigned by position, for example "3"
                                ' for the third remaining user, and the box is owned by the user's
                                ' UserName. getEmptyBoxId also counts the Abbr and program key
                                ' boxes added earlier in this call.
                                box.ComInf.BoxName = auser.AuthUserSetting.AuthNo
                                box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)

                                box.CreateInf.UserName = auser.AuthUserSetting.UserName
                                box.ComInf.BoxAttribute.Attribute = "Private"

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(box)
                        End Select
                    Next
                End If
            End If

            '生体認証
            For index = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim auser As DataObjectV42.Device.UserAuth.CUserInfo

                auser = _Device.DeviceData.Authentication.UserCollection.Item(index)

                '== Check =====================================================================================
                Select Case auser.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified        '未変更・新規追加・変更
                        ' Registered, Appended and Modified users all end as Modified before their
                        ' auth data is tagged.
                        auser.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                        ' A user with non-empty AuthData on a biometric device is tagged
                        ' BiometricAuth with the device's biometric device type. The user's AuthNo
                        ' is copied into UserAuthData and BiometricAuthData is set to "Exist".
                        If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() AndAlso _
                            Not auser.UserAuthData.AuthData Is Nothing AndAlso _
                            auser.UserAuthData.AuthData.Length > 0) Then

                            auser.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                            auser.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                            auser.UserAuthData.AuthNo = auser.AuthUserSetting.AuthNo
                            auser.AuthUserSetting.BiometricAuthData = "Exist"
                        End If
                        ' The card check runs after the biometric one and independently of it, so
                        ' if both IsBiometric and IsCard hold, DeviceAuthMethod ends as
                        ' "CardAuth". A user's own CardType is kept, and the device card type
                        ' fills it only when it is Nothing or empty.
                        If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard()) Then
                            If (Not auser.UserAuthData.AuthData Is Nothing) Then
                                If (auser.UserAuthData.AuthData.Length > 0) Then
                                    auser.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    If auser.UserAuthData.CardType Is Nothing OrElse _
                                     auser.UserAuthData.CardType.Length = 0 Then
                                        auser.UserAuthData.CardType = _
                                         _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                                    End If
                                    auser.UserAuthData.AuthNo = auser.AuthUserSetting.AuthNo
                                    auser.AuthUserSetting.CardAuthData = "Exist"
                                End If
                            End If
                        End If
                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(index) = auser
            Next

            '== 認証代行入力をクリア ==========================================================================
            '                           begin
            For index = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                ' Deleted tracks are dropped from the end, for the same reason as the users above.
                Select Case _Device.DeviceData.Authentication.TrackCollection.Item(index).EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted '削除された項目
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(index)
                End Select
            Next

            For index = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim auser As DataObjectV42.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(index)
                Select Case auser.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified        '未変更・新規追加・変更
                        auser.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(index) = auser
            Next

            ' Tracks are renumbered "1", "2", ... by position, and trackIdMap records each old
            ' TrackID against its new number. Empty or Nothing IDs are not recorded, and when two
            ' tracks shared an old ID only the first is kept. Example: remaining tracks with IDs
            ' "5" and "9" become "1" and "2", and the map holds "5" to "1" and "9" to "2".
            Dim trackIdMap As New Dictionary(Of String, String)
            For index = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                Dim oldTrackId As String = _Device.DeviceData.Authentication.TrackCollection.Item(index).TrackSetting.TrackID
                If oldTrackId IsNot Nothing AndAlso oldTrackId.Length > 0 AndAlso Not trackIdMap.ContainsKey(oldTrackId) Then
                    trackIdMap.Add(oldTrackId, (index + 1).ToString())
                End If
                _Device.DeviceData.Authentication.TrackCollection.Item(index).TrackSetting.TrackID = (index + 1).ToString()
                _Device.DeviceData.Authentication.TrackCollection.Item(index).TrackCounter.TrackID = (index + 1).ToString()
            Next

            ' Users follow their track to its new ID.
            For index = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' A user whose TrackID is not in the map keeps its old value; this includes a user
                ' pointing at a track removed above. The map has to be built after the deleted
                ' tracks are removed and before this loop.
                Dim userTrackId As String = _Device.DeviceData.Authentication.UserCollection.Item(index).AuthUserSetting.TrackID
                If userTrackId IsNot Nothing AndAlso trackIdMap.ContainsKey(userTrackId) Then
                    _Device.DeviceData.Authentication.UserCollection.Item(index).AuthUserSetting.TrackID = trackIdMap(userTrackId)
                End If
            Next

            '== 認証代行入力をクリア ==========================================================================
            '                           end

            For index = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                Dim cServer As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index)

                ' Server slots are kept by position. Live entries become Modified with IsEntryInfo
                ' True. A Deleted entry is replaced by a fresh one that keeps only its Index, has
                ' IsEntryInfo False and is flagged Registered.
                Select Case cServer.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        cServer.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        cServer.IsEntryInfo = True
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted '既存データを削除する場合削除に書き換える
                        Dim sCServer As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                        sCServer.Index = cServer.Index
                        sCServer.IsEntryInfo = False
                        sCServer.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                        cServer = sCServer

                End Select
                _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index) = cServer
            Next index

            ' Both backup slots receive the result of DeviceData.Copy taken after all the passes
            ' above, so DeviceDataB01 and DeviceDataB02 hold the normalized data, not what the
            ' device had on entry.
            _Device.DeviceDataB01 = _Device.DeviceData.Copy
            _Device.DeviceDataB02 = _Device.DeviceData.Copy
            Dim _BackupContainer As BackupV42.CCommonBackupContainer
            ' The container is built from deviceData, the same object as _Device, so it includes
            ' the two slots just set.
            _BackupContainer = psa.v4.BackupV42.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), deviceData)

            ' LocalFileName is appended with + and no separator, exactly as in LoadLocalFile, so
            ' both methods use the same path when given the same folder string.
            Dim fieldName As String = _DataFolderPath + _DeviceManagementInfo.LocalFileName
            Dim retValue As Boolean = psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, fieldName, cryptoKey)

            ' The locals are cleared and a collection is forced for each generation from 0 to
            ' GC.MaxGeneration before the save result is returned. Clearing _Device affects only
            ' this method's parameter; the caller's reference is untouched.
            _BackupContainer = Nothing
            _Device = Nothing
            Dim i As Integer
            For i = 0 To GC.MaxGeneration
                GC.Collect(i)
            Next
            Return retValue
        End Function

        ''' <summary>
        ''' ファイル出力
        ''' </summary>
        Shared Function ExportToFile(ByVal _Device As DataObjectV42.CDevice, ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

            ' Identity fields are overwritten on the result of _Device.Copy, not on _Device
            ' itself, and are taken from _DeviceManagementInfo rather than from the device.
            Dim deviceData As DataObjectV42.CDevice = _Device.Copy
            deviceData.SysObjectId = _DeviceManagementInfo.SysObjectId
            deviceData.SysName = _DeviceManagementInfo.SysName
            deviceData.HostAddress = _DeviceManagementInfo.HostAddress
            deviceData.MacAddress = _DeviceManagementInfo.MacAddress
            deviceData.ModelName = _DeviceManagementInfo.ModelName
            deviceData.FWVersion = _DeviceManagementInfo.FWVersion
            ' This blanks FWVersion on the caller's management info object, not on a copy. It has
            ' to stay after the line above that reads FWVersion into deviceData. The container
            ' header built below then carries an empty firmware version; the caller's gets its own
            ' back once it is built.
            _DeviceManagementInfo.FWVersion = ""
            ' Only DeviceDataB02 remains on the exported object, because DeviceData and
            ' DeviceDataB01 are cleared before the container is built. WriteToLocalFile, by
            ' contrast, saves all three.
            deviceData.DeviceData = Nothing
            deviceData.DeviceDataB01 = Nothing


            Dim _BackupContainer As BackupV42.CCommonBackupContainer
            _BackupContainer = psa.v4.BackupV42.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), deviceData)
            _DeviceManagementInfo.FWVersion = deviceData.FWVersion

            Dim fieldName As String = _FileName
            ' The output path is _FileName exactly as given, with no folder added, and the save
            ' result is returned directly.
            Return psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, fieldName, cryptoKey)
        End Function

        ''' <summary>
        ''' Any exception inside the Try is caught and ends in the Return Nothing at the bottom.
        ''' That covers reading and decrypting, as well as a first entry or IntegratedMfpData of
        ''' Nothing. Callers therefore get Nothing for every kind of failure. The Device is returned
        ''' straight from the container, as in LoadLocalFile.
        ''' </summary>
        Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV42.CDevice
            Try
                Dim _BackupContainer As BackupV42.CCommonBackupContainer = _
                    psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto( _
                        _FileName, _
                        cryptoKey)

                If _BackupContainer Is Nothing Then
                    Return Nothing
                End If

                If _BackupContainer.MfpDataList Is Nothing Then
                    Return Nothing
                End If

                If _BackupContainer.MfpDataList.Count = 0 Then
                    Return Nothing
                End If

                Dim _Device As DataObjectV42.CDevice = _BackupContainer.MfpDataList(0).IntegratedMfpData.Device
                Return _Device

            Catch ex As Exception

            Finally

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Snapshots DeviceData and DeviceDataB01 through Copy, then saves through
        ''' CreateCacheContainer rather than CreateBackupContainer. Afterwards it puts copies of the
        ''' snapshots back, so whatever container creation or saving did to these two properties,
        ''' the device ends with the values it had on entry. DeviceDataB02 is not snapshotted.
        ''' </summary>
        Shared Function WriteToCacheFile(ByVal deviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                         ByVal device As DataObjectV42.CDevice, _
                                         ByVal cacheFileName As String, _
                                         ByVal cryptoKey As String) As Boolean
            '-- Process -----------------------------------------------------------------------------------
            Dim DeviceDataBack As DataObjectV42.Device.CDeviceData = device.DeviceData.Copy()
            Dim DeviceDataB01Back As DataObjectV42.Device.CDeviceData = device.DeviceDataB01.Copy()

            Dim pBackupContainer As psa.v4.BackupV42.CCommonBackupContainer = psa.v4.BackupV42.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)

            If (pBackupContainer Is Nothing) Then
                ' The function returns through its own name: False when no cache container was
                ' built, otherwise whatever SaveWithCryptoTo reports.
                WriteToCacheFile = False
            Else
                WriteToCacheFile = psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(pBackupContainer, cacheFileName, cryptoKey)
            End If
            ' The restore runs whether or not a container was built, but it is skipped if an
            ' exception escapes from the calls above.
            device.DeviceData = DeviceDataBack.Copy()
            device.DeviceDataB01 = DeviceDataB01Back.Copy()
        End Function
    End Class
End Namespace

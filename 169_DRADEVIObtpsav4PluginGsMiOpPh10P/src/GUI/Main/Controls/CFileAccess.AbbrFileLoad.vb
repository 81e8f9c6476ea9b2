' Loads Abbr entries from an import file into a device's address collection and returns an empty
' string on success, or a message key when the load fails or is cancelled. LoadAbbrFromFile first
' reads the file through the parent form with a V2 request, then mirrors that request and its
' result into V40 objects. When the first read reports NONE, each found address is rebuilt as a
' Hashtable keyed by EAbbrKey, with its send mode mapped by ToAbbrSendModeV40, and the V40 import
' controller runs on those tables. The V40 entries are then turned back into CAbbr objects, with
' option dialogs for network send modes and SIP fax, and handed to Utility.CAbbr.AddressAbbr at a
' row picked from the limit setting. Within this code the device's address list is written only at
' that last step, so a cancel on any dialog leaves it as it was.
Imports PsaV2 = DRADEVIO.bt.psa.v2
Imports PsaV3 = DRADEVIO.bt.psa.v3

Namespace GUI.Main.Controls
    Partial Public Class CFileAccess

        ''' <summary>
        ''' Returns "" when AddressAbbr reports at least one added entry, and otherwise a message
        ''' key such as Message_CancelDataLoad or Message_FailedFileFormat. The two row counts only
        ''' shape the first read's limit setting, while intSelectRow is used only when the V40
        ''' result asks for SELECT_ROW placement. objDeviceInfo supplies the model key, the support
        ''' checks and the market area, and is the target of the final add.
        ''' </summary>
        Public Function LoadAbbrFromFile(ByVal intListStartRowCount As Integer,
                                         ByVal intListSelectRowCount As Integer,
                                         ByRef objDeviceInfo As DataObjectV345.CDevice,
                                         ByVal intSelectRow As Integer) As String

            Dim intAddSize As Integer
            Dim rowIndex As Integer
            Dim fileObjectV345 As DataObjectV345.CDevice
            Dim globalAddress As DataObjectV345.Device.Address.CAbbr
            Dim value As Hashtable
            Dim localAddress As DataObjectV345.Device.Address.CAbbr
            Dim localValue As Hashtable
            ' The four list flags record which of SIP fax, IP address fax, FTP and WebDAV appear
            ' among the loaded entries. They decide whether the import option dialog is shown and
            ' which options it is given.
            Dim ftpListFlg As Boolean
            Dim filterDevice As FFileImportOptionSetting
            Dim webdavListFlg As Boolean
            Dim ipAddressFaxListFlg As Boolean
            Dim sipFaxListFlg As Boolean
            Dim deviceType As DataObjectV345.Device.Common.CEnumDefine.TargetModelType
            ' Values taken from the option dialog and applied alike to every FTP or WebDAV entry
            ' built below; no entry carries its own value for these.
            Dim ftpPasv As Boolean
            Dim ftpProxy As Boolean
            Dim webdavSsl As Boolean
            Dim webdavProxy As Boolean
#Region "DataObject 2.34変換用ローカル変数"
            ' Holds the address data found by the first read, in V345 form, while it is rebuilt
            ' into Hashtables for the V40 request.
            Dim fileObjectV2345 As DataObjectV345.CDevice
            ' Created empty so that its Key can be looked up in the first result; its data is
            ' filled only when the file held a device under that key.
            Dim FileObjectV23 As PsaV2.DataObjectV23.CDevice
#End Region
            ' Port text read from an entry; an empty or missing value keeps the port that
            ' SetDefault left.
            Dim ftpPortNo As String
            Dim ipAddressFaxPortNo As String
            Dim webdavPortNo As String

            ' Runs the second import on the Hashtable entries queued on abbr_requestV3, but only
            ' when the first read's status is NONE.
            Dim fileImportControllerAutoDetectv40 As PsaV3.Library.FileImportLibV40.CFileImportController

            ' The result starts as the empty string, the success value; each failure or cancel
            ' path below overwrites it with a message key.
            LoadAbbrFromFile = ""

            ' The V2 request drives the first read through the parent form; the V3 request is
            ' filled from it afterwards and gets extra send modes that the V2 request has no
            ' options for.
            Dim abbr_request As New PsaV2.Library.FileImportLib.Data.CRequest
            Dim abbr_requestV3 As New PsaV3.Library.FileImportLibV40.Data.CRequest

            ' abbr_result is not created here because FileImportExecute supplies it, while
            ' abbr_resultV3 must exist before SetV3DataObject fills it.
            Dim abbr_result As PsaV2.Library.FileImportLib.Data.CResult
            Dim abbr_resultV3 As New PsaV3.Library.FileImportLibV40.Data.CResult

            fileImportControllerAutoDetectv40 = New PsaV3.Library.FileImportLibV40.CFileImportController()

            ' The second argument is True only when the device's market area text equals "Japan";
            ' the later item conversion uses the WhatIsMyMarketArea enum instead of this text.
            Me.setCommonSetting(abbr_request.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")
            With abbr_request.ImportLimitSetting
                ' The first read uses LIST_SELECT, with the caller's start and select row counts
                ' passed through unchanged.
                .Limit = PsaV2.Library.FileImportLib.Constant.Fixed.ELimit.LIST_SELECT
                .ListStartRowCount = intListStartRowCount
                .ListSelectRowCount = intListSelectRowCount
            End With
            abbr_request.ImportItem = PsaV2.Library.FileImportLib.Constant.Fixed.EImportItem.Abbr
            With abbr_request.AbbrRequestItems.SendModeOptions
                ' Each flag comes from myParameterInfo for this device, so send modes the device
                ' lacks are switched off in the request; the Fax, Ftp and Smb checks get an empty
                ' second argument.
                .Email = Me.myParameterInfo.IsSupportEmail(objDeviceInfo)
                .IFax = Me.myParameterInfo.IsSupportIfax(objDeviceInfo)
                .Fax = Me.myParameterInfo.IsSupportFax(objDeviceInfo, "")
                .Ftp = Me.myParameterInfo.IsSupportFtp(objDeviceInfo, "")
                .Smb = Me.myParameterInfo.IsSupportSmb(objDeviceInfo, "")
            End With
            abbr_request.AbbrRequestItems.AutoChange = False
            ' モデルを指定して動作
            abbr_request.VersionKey = objDeviceInfo.Key

            ' SIP fax, IP address fax and WebDAV are set only on the V3 request, so the first
            ' read, which uses only abbr_request, does not see them.
            With abbr_requestV3.AbbrRequestItems.SendModeOptions
                .SipFax = Me.myParameterInfo.IsSupportSipFax(objDeviceInfo)
                .IPAddressFax = Me.myParameterInfo.IsSupportIPAddressFax(objDeviceInfo)
                'V34対応
                .WebDav = Me.myParameterInfo.IsSupportWebDAV(objDeviceInfo)

            End With


            ' Only the V2 request goes to this call, and everything after it depends on the status
            ' it reports.
            abbr_result = Me.myParentForm.FileImportExecute(abbr_request)

            ' Filling the V3 request and result from the V2 ones lets the status and file class be
            ' read as V40 values from here on; the V3 send-mode options were set before this call.
            abbr_requestV3.SetV3DataObject(abbr_request)
            abbr_resultV3.SetV3DataObject(abbr_result)

            '2.34対応
            FileObjectV23 = New PsaV2.DataObjectV23.CDevice()
            fileObjectV2345 = New DataObjectV345.CDevice()

            ' A NONE status (the file read, not yet imported) from the first read does not end the load. The file is read
            ' again for three device keys in turn: this model's own key, the V23 device key
            ' (converted V23 to V345), then the key of the result's own data object (V20 data).
            ' The first two queue entries on abbr_requestV3 for the V40 controller.
            Select Case abbr_resultV3.Status
                ' Only NONE and OK are handled here; every other first-read status passes straight
                ' to the second Select unchanged.
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE

                    ' Only one branch runs, checked in the order shown. The third branch (V20
                    ' data) converts into fileObjectV2345 but queues no entries on abbr_requestV3,
                    ' and when no key matches nothing is queued at all.
                    If abbr_result.ContainsDevice(objDeviceInfo.Key) = True Then
                        fileObjectV2345.DeviceDataB02 = DirectCast(abbr_result.GetDevice(objDeviceInfo.Key), DataObjectV345.CDevice).DeviceDataB02.Copy()

                        ' Each address becomes one Hashtable keyed by EAbbrKey; adding the same
                        ' key twice to one table would throw, so each key is added once.
                        For Each globalAddress In fileObjectV2345.DeviceDataB02.Address.AbbrCollection
                            value = New Hashtable()
                            ' The send mode text is turned into an ESendMode value here so that
                            ' the later code can compare it with CInt; for example "ftp" becomes
                            ' ESendMode.Ftp.
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, ToAbbrSendModeV40(globalAddress.SendConfiguration.AddressInfo.SendMode))
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrNo, globalAddress.AbbrNo)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName, globalAddress.Name)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo, globalAddress.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber, globalAddress.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo, globalAddress.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost, globalAddress.SendConfiguration.AddressInfo.SmbMode.Host)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder, globalAddress.SendConfiguration.AddressInfo.SmbMode.Folder)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser, globalAddress.SendConfiguration.AddressInfo.SmbMode.User)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword, globalAddress.SendConfiguration.AddressInfo.SmbMode.Password)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress, globalAddress.SendConfiguration.AddressInfo.FtpServerMode.Address)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder, globalAddress.SendConfiguration.AddressInfo.FtpServerMode.Folder)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser, globalAddress.SendConfiguration.AddressInfo.FtpServerMode.User)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword, globalAddress.SendConfiguration.AddressInfo.FtpServerMode.Password)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost, globalAddress.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber, globalAddress.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavAddress, globalAddress.SendConfiguration.AddressInfo.WebDavMode.Address)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavFolder, globalAddress.SendConfiguration.AddressInfo.WebDavMode.Folder)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavUser, globalAddress.SendConfiguration.AddressInfo.WebDavMode.User)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavPassword, globalAddress.SendConfiguration.AddressInfo.WebDavMode.Password)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.EditFlag, globalAddress.EditFlag)
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey, globalAddress.SearchKey)
                            ' AbbrInfoObject keeps the whole address object. When the file class is
                            ' binary, that object is added to the device unchanged, and none of
                            ' the other keys are used.
                            value.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrInfoObject, globalAddress)

                            ' Tables are queued in the order the addresses appear in the
                            ' collection, and the V40 result is read back in that same order
                            ' below.
                            abbr_requestV3.ImportData.DeviceData.AbbrCollection.Add(value)
                        Next
                    ElseIf abbr_result.ContainsDevice(FileObjectV23.Key) = True Then
                        ' The V23 data is converted to V345 first, so that the loop below can read
                        ' the same properties as the loop above.
                        FileObjectV23.DeviceDataB02 = DirectCast(abbr_result.GetDevice(FileObjectV23.Key), PsaV2.DataObjectV23.CDevice).DeviceDataB02.Copy()
                        fileObjectV2345.DeviceDataB02 = DataConvertV345.UnityToUnity.V23toV345.CConvertDevice.DataDataToV345(FileObjectV23.DeviceDataB02)
                        ' This loop builds the same keys as the loop for the model's own key; a
                        ' key added to one loop has to be added to the other, or entries loaded by
                        ' the other path will lack it.
                        For Each localAddress In fileObjectV2345.DeviceDataB02.Address.AbbrCollection

                            localValue = New Hashtable()
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, ToAbbrSendModeV40(localAddress.SendConfiguration.AddressInfo.SendMode))
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrNo, localAddress.AbbrNo)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName, localAddress.Name)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo, localAddress.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber, localAddress.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo, localAddress.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost, localAddress.SendConfiguration.AddressInfo.SmbMode.Host)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder, localAddress.SendConfiguration.AddressInfo.SmbMode.Folder)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser, localAddress.SendConfiguration.AddressInfo.SmbMode.User)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword, localAddress.SendConfiguration.AddressInfo.SmbMode.Password)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress, localAddress.SendConfiguration.AddressInfo.FtpServerMode.Address)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder, localAddress.SendConfiguration.AddressInfo.FtpServerMode.Folder)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser, localAddress.SendConfiguration.AddressInfo.FtpServerMode.User)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword, localAddress.SendConfiguration.AddressInfo.FtpServerMode.Password)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost, localAddress.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber, localAddress.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavAddress, localAddress.SendConfiguration.AddressInfo.WebDavMode.Address)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavFolder, localAddress.SendConfiguration.AddressInfo.WebDavMode.Folder)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavUser, localAddress.SendConfiguration.AddressInfo.WebDavMode.User)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavPassword, localAddress.SendConfiguration.AddressInfo.WebDavMode.Password)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.EditFlag, localAddress.EditFlag)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey, localAddress.SearchKey)
                            localValue.Add(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrInfoObject, localAddress)

                            abbr_requestV3.ImportData.DeviceData.AbbrCollection.Add(localValue)
                        Next
                    ElseIf abbr_result.ContainsDevice(abbr_result.DataObject.Key) = True Then

                        '2.34版からただとりしたい場合(国設定なし)
                        fileObjectV2345.DeviceDataB02 = DataConvertV345.UnityToUnity.V20toV345.CConvertDevice.DataDataToV345(DirectCast(abbr_result.GetDevice(abbr_result.DataObject.Key), PsaV2.DataObject.CDevice).DeviceDataB02).Copy()
                    End If
                    '受け渡し用オブジェクトに変換
                    ' 機種別の場合

                    If abbr_request.VersionKey Is Nothing OrElse "".Equals(abbr_request.VersionKey) Then
                        ' VersionKey was set from objDeviceInfo.Key, so this branch runs only when
                        ' that key is Nothing or empty; the V40 controller is then skipped and the
                        ' second Select reports a file format error.
                        abbr_resultV3.Status = PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    Else
                        ' abbr_resultV3 is replaced here, so the second Select below judges the
                        ' outcome of the V40 import, not the first read. A NONE reported
                        ' below therefore comes from this call.
                        abbr_resultV3 = fileImportControllerAutoDetectv40.Execute(abbr_requestV3)
                    End If

                ' With OK from the first read, abbr_resultV3 stays as SetV3DataObject filled it,
                ' and the second Select builds entries from that result; the conversion here sets
                ' only fileObjectV2345.
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK

                    fileObjectV2345.DeviceData = DataConvertV345.UnityToUnity.V20toV345.CConvertDevice.DataDataToV345(abbr_result.DataObject.DeviceData).Copy()

            End Select




#Region "ファイルデータのチェック"
            ' ロードデータ用オブジェクトを取得
            fileObjectV345 = New DataObjectV345.CDevice()

            ' This Select judges the status of the V40 import when the first read gave NONE, or
            ' the first read's own status otherwise, and maps it to the returned text.
            Select Case abbr_resultV3.Status
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK
                    'ファイルの途中を読み込む設定の場合
                    Select Case abbr_resultV3.LimitListSelect
                        ' rowIndex is given no value before this point, so any other
                        ' LimitListSelect leaves it at 0, the same as START_ROW; with SELECT_ROW
                        ' and intSelectRow 5, AddressAbbr receives 5.
                        Case PsaV3.Library.FileImportLibV40.Constant.Fixed.ELimitListSelect.START_ROW
                            rowIndex = 0                            '０行目から
                        Case PsaV3.Library.FileImportLibV40.Constant.Fixed.ELimitListSelect.SELECT_ROW
                            rowIndex = intSelectRow  '選択された行から
                    End Select

                    '初期化
                    sipFaxListFlg = False
                    ' All flags and options are reset before the scan, so the values used below
                    ' come only from this result and the dialog.
                    ipAddressFaxListFlg = False
                    ftpListFlg = False
                    webdavListFlg = False
                    ' deviceType stays at the enum's zero value unless the dialog picks Color. It
                    ' is written as text into every IP address fax and SIP fax entry.
                    deviceType = 0
                    ' These defaults apply when no dialog is shown, for example for a binary file:
                    ' passive mode and proxy off for FTP, SSL and proxy off for WebDAV.
                    ftpPasv = False
                    ftpProxy = False
                    webdavSsl = False
                    webdavProxy = False

                    'ファイルのインポート先のファイルをチェック
                    For Each value In abbr_resultV3.DeviceData.AbbrCollection
                        ' The stored ESendMode is read back as an Integer; an entry with Email,
                        ' Fax, Ifax, Smb, Box or None sets none of the four flags.
                        Select Case CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode))
                            Case PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.SipFax
                                sipFaxListFlg = True
                            Case PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.IPAddressFax
                                ipAddressFaxListFlg = True
                            Case PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Ftp
                                ftpListFlg = True
                            Case PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.WebDav
                                webdavListFlg = True
                        End Select
                    Next value

                    'ファイルインポートのオプション設定を呼び出し
                    If (sipFaxListFlg Or ipAddressFaxListFlg Or ftpListFlg Or webdavListFlg) = True And IsLoadedBinFile(abbr_resultV3.FileClass) = False Then
                        ' The four flags go to the dialog so that it can offer only the options
                        ' that the loaded entries need.
                        filterDevice = New FFileImportOptionSetting(myParameterInfo, sipFaxListFlg, ipAddressFaxListFlg, ftpListFlg, webdavListFlg)
                        If filterDevice.ShowDialog(CType(myParentForm, System.Windows.Forms.IWin32Window)) = System.Windows.Forms.DialogResult.OK Then
                            ' Only a Color choice is taken over. Any other model leaves deviceType
                            ' at its zero value.
                            If filterDevice.DeviceType = DataObjectV345.Device.Common.CEnumDefine.TargetModelType.Color Then
                                deviceType = DataObjectV345.Device.Common.CEnumDefine.TargetModelType.Color
                            End If
                            ' These four values come from the dialog on OK and are applied to
                            ' every FTP or WebDAV entry built below.
                            ftpPasv = filterDevice.FtpPASV
                            ftpProxy = filterDevice.FtpProxy
                            webdavSsl = filterDevice.WebDAVSsl
                            webdavProxy = filterDevice.WebDAVProxy
                        Else
                            ' A cancel here returns before AddressAbbr runs, so nothing from the
                            ' file is added to objDeviceInfo.
                            LoadAbbrFromFile = "Message_CancelDataLoad"
                            Exit Function
                        End If
                    End If

                    'ロードデータ作成
                    For Each value In abbr_resultV3.DeviceData.AbbrCollection
                        'それぞれの宛先情報読込
                        globalAddress = New DataObjectV345.Device.Address.CAbbr()

                        ' The file class is checked for each entry, but it is the same for all
                        ' entries of one result; the DirectCast throws if AbbrInfoObject does not
                        ' hold a CAbbr.
                        If IsLoadedBinFile(abbr_resultV3.FileClass) = True Then
                            'バイナリで読込んだデータの場合、読込み済のデータを直接設定する。
                            fileObjectV345.DeviceData.Address.AbbrCollection.Add(DirectCast(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrInfoObject), DataObjectV345.Device.Address.CAbbr))

                        Else
#Region "インポート情報取得"
                            ' SetDefault runs first so that every field not set below keeps its
                            ' default; each send mode branch then overwrites only its own fields.
                            globalAddress.SetDefault(True)
                            ' The name is taken for every non-binary entry, whatever its send
                            ' mode.
                            globalAddress.Name = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName)

                            'メルアド
                            If CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Email Then
                                ' The send mode is stored as text, and ToAbbrSendModeV40 reads the
                                ' same words back; for example "Ifax" upper-cases to "IFAX" and
                                ' maps to ESendMode.Ifax.
                                globalAddress.SendConfiguration.AddressInfo.SendMode = "Email"
                                globalAddress.SendConfiguration.AddressInfo.EmailMode.ToInfo = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo)
                            ElseIf CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Fax Then
                                globalAddress.SendConfiguration.AddressInfo.SendMode = "Fax"
                                globalAddress.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber)
                            ElseIf CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Ifax Then
                                globalAddress.SendConfiguration.AddressInfo.SendMode = "Ifax"
                                globalAddress.SendConfiguration.AddressInfo.IfaxMode.ToInfo = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo)
                            ElseIf CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Smb Then
                                globalAddress.SendConfiguration.AddressInfo.SendMode = "Smb"
                                globalAddress.SendConfiguration.AddressInfo.SmbMode.Host = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost)
                                globalAddress.SendConfiguration.AddressInfo.SmbMode.Folder = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder)
                                globalAddress.SendConfiguration.AddressInfo.SmbMode.User = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser)
                                globalAddress.SendConfiguration.AddressInfo.SmbMode.Password = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword)
                            ElseIf CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Ftp Then
                                globalAddress.SendConfiguration.AddressInfo.SendMode = "Ftp"
                                globalAddress.SendConfiguration.AddressInfo.FtpServerMode.Address = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress)
                                globalAddress.SendConfiguration.AddressInfo.FtpServerMode.Folder = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder)

                                ' When the entry has no FtpPortNo key, Hashtable.Item returns
                                ' Nothing, and VB's <> treats Nothing as equal to "", so the port
                                ' set by SetDefault stays.
                                ftpPortNo = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPortNo)
                                If ftpPortNo <> "" Then
                                    globalAddress.SendConfiguration.AddressInfo.FtpServerMode.PortNo = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPortNo)
                                End If

                                globalAddress.SendConfiguration.AddressInfo.FtpServerMode.User = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser)
                                globalAddress.SendConfiguration.AddressInfo.FtpServerMode.Password = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword)
                                ' Passive and proxy come from the dialog, or from the False
                                ' defaults when no dialog was shown, and not from the file.
                                globalAddress.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = ftpPasv
                                globalAddress.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = ftpProxy

                            ElseIf CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.IPAddressFax Then
                                globalAddress.SendConfiguration.AddressInfo.SendMode = "IPAddressFax"
                                globalAddress.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost)

                                ' Same rule as the FTP port: a missing or empty IPAddressFaxPortNo
                                ' leaves the default port in place.
                                ipAddressFaxPortNo = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxPortNo)
                                If ipAddressFaxPortNo <> "" Then
                                    globalAddress.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = ipAddressFaxPortNo
                                End If
                                ' The model is stored as the enum member's name, "Color" when that
                                ' was chosen in the dialog.
                                globalAddress.FaxConfiguration.NetworkFaxMode.Model = deviceType.ToString

                            ElseIf CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.SipFax Then
                                globalAddress.SendConfiguration.AddressInfo.SendMode = "SipFax"
                                globalAddress.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber)

                                ' SIP fax entries get the same model text as IP address fax
                                ' entries, taken from the one deviceType value.
                                globalAddress.FaxConfiguration.NetworkFaxMode.Model = deviceType.ToString

                            ElseIf CInt(value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode)) = PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.WebDav Then

                                globalAddress.SendConfiguration.AddressInfo.SendMode = "WebDav"
                                globalAddress.SendConfiguration.AddressInfo.WebDavMode.Address = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavAddress)
                                globalAddress.SendConfiguration.AddressInfo.WebDavMode.Folder = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavFolder)

                                ' A missing or empty WebDavPortNo keeps the default port, as for
                                ' FTP.
                                webdavPortNo = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavPortNo)
                                If webdavPortNo <> "" Then
                                    globalAddress.SendConfiguration.AddressInfo.WebDavMode.PortNo = webdavPortNo
                                End If
                                globalAddress.SendConfiguration.AddressInfo.WebDavMode.User = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavUser)
                                globalAddress.SendConfiguration.AddressInfo.WebDavMode.Password = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavPassword)
                                ' SSL and proxy come from the dialog choices, shared by every
                                ' WebDAV entry of this load.
                                globalAddress.SendConfiguration.AddressInfo.WebDavMode.IsSsl = webdavSsl
                                globalAddress.SendConfiguration.AddressInfo.WebDavMode.IsProxy = webdavProxy
                            End If

                            ' The search key is copied for every non-binary entry, after the send
                            ' mode branches.
                            globalAddress.SearchKey = value.Item(PsaV3.Library.FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey)

                            ' Entries are added in the order of abbr_resultV3's collection, which
                            ' sets the order in which AddressAbbr receives them.
                            fileObjectV345.DeviceData.Address.AbbrCollection.Add(globalAddress)
#End Region

                        End If


                    Next value


                    ' Item conversion is skipped only for the Japan market area.
                    If objDeviceInfo.WhatIsMyMarketArea() <> DataObjectV345.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                        ' The conversion runs on the complete collection, binary entries included,
                        ' after all entries have been built.
                        Utility.CAbbr.ConvertItemData(fileObjectV345.DeviceData.Address.AbbrCollection)
                    End If

                    '機種別の場合、機器情報取得
                    If abbr_resultV3.FileClass <> PsaV3.Library.FileImportLibV40.Constant.Fixed.EFileClass.BIN AndAlso
                        abbr_resultV3.FileClass <> PsaV3.Library.FileImportLibV40.Constant.Fixed.EFileClass.BIN Then
                        ' This step runs only for a file that is not binary, on a device whose
                        ' network fax type is SIP fax, and when at least one entry was loaded; the
                        ' Count check keeps item 0 from being read on an empty list.
                        If objDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax AndAlso fileObjectV345.DeviceData.Address.AbbrCollection.Count > 0 Then
                            ' Only the first entry's send mode is checked, and it decides for the
                            ' whole list whether the fax option dialog is shown.
                            If fileObjectV345.DeviceData.Address.AbbrCollection(0).WhatIsMySendMode = DataObjectV345.Device.Common.CEnumDefine.SendModeType.Fax Then
                                Dim fileFaxModel = New FFaxOptionSetting(myParameterInfo)
                                ' Cancelling returns the cancel message before anything is added,
                                ' while OK with a send mode other than SipFax leaves the entries
                                ' unchanged.
                                If fileFaxModel.ShowDialog(CType(myParentForm, System.Windows.Forms.IWin32Window)) = System.Windows.Forms.DialogResult.OK Then
                                    Dim sip = fileFaxModel.SendMode
                                    Dim model = fileFaxModel.DeviceType
                                    If sip = DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax Then
                                        ' ConvertSendMode gets the whole collection along with the
                                        ' send mode and model chosen in the dialog.
                                        Utility.CAbbr.ConvertSendMode(fileObjectV345.DeviceData.Address.AbbrCollection, sip, model)
                                    End If
                                Else
                                    LoadAbbrFromFile = "Message_CancelDataLoad"
                                    Exit Function
                                End If
                            End If
                        End If
                    End If

                    '読み込んだデータを登録する
                    intAddSize = Utility.CAbbr.AddressAbbr(
                            fileObjectV345.DeviceData.Address.AbbrCollection,
                    objDeviceInfo.DeviceData.Address.AbbrCollection, rowIndex)

                    ' AddressAbbr is the only call that hands entries to objDeviceInfo's address
                    ' list, and it comes after both dialogs; a returned count of zero or less is
                    ' reported as a failed load.
                    If intAddSize > 0 Then
                        LoadAbbrFromFile = ""
                    Else
                        'エラーメッセージを返す
                        LoadAbbrFromFile = "Message_FailedDataLoad"
                    End If

                ' A cancel reported by the import itself returns the same key as a cancel in
                ' either dialog above.
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.Cancel
                    LoadAbbrFromFile = "Message_CancelDataLoad"

                ' NONE at this point is treated as a failed load, not as a cancel.
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
                    LoadAbbrFromFile = "Message_FailedDataLoad"
                ' Each error status maps to its own message key string, which is returned to the
                ' caller.
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                    LoadAbbrFromFile = "Message_FailedFileEmpty"

                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    LoadAbbrFromFile = "Message_FailedFileDataNothing"

                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    LoadAbbrFromFile = "Message_FailedFileFormat"

                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                    LoadAbbrFromFile = "Message_FailedFileSelect"
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_USE
                    LoadAbbrFromFile = "Message_FailedFileUsing"
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                    LoadAbbrFromFile = "Message_FailedFileUnmatchPassword"
                Case PsaV3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNSUPPORTED_FILE_FORMAT
                    LoadAbbrFromFile = "Message_FailedFileUnsuportedFormat"
            End Select

#End Region

        End Function

        ''' <summary>
        ''' Maps send mode text to the V40 send mode, in any case (ToUpper). Any text not listed
        ''' becomes ESendMode.None.
        ''' </summary>
        Private Function ToAbbrSendModeV40(ByVal sendMode As String) As PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode
            ' sendMode must not be Nothing, since ToUpper is called on it; for example "WebDav"
            ' becomes "WEBDAV" and maps to ESendMode.WebDav, while "Box" maps to ESendMode.Box,
            ' which the load loop above has no branch for.
            Select Case sendMode.ToUpper
                Case "EMAIL"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Email
                Case "FAX"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Fax
                Case "IFAX"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Ifax
                Case "SMB"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Smb
                Case "FTP"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Ftp
                Case "IPADDRESSFAX"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.IPAddressFax
                Case "SIPFAX"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.SipFax
                Case "BOX"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.Box
                Case "WEBDAV"
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.WebDav
                Case Else
                    Return PsaV3.Library.FileImportLibV40.Constant.Fixed.ESendMode.None
            End Select
        End Function

    End Class
End Namespace

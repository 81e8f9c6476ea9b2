' Builds, edits and reads the encrypted backup files that hold a device's local data.
' SaveLocalFile either makes a new container from the management info and a default device built
' by createNewDeviceData, or loads an existing file. For a loaded file it rewrites the first MFP
' entry's key mode and authentication types, checks the header and writes it to a new name under a
' new key. GetDeviceData and LoadLocalFile read a file back and return the first entry's device.
' Every member is Shared and keeps no state between calls; all loading and saving goes through
' CBackupDataFactory.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.BackupV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Common
Imports DRADEVIO.bt.psa.Plugin.DenebRENNEVOPh10Plugin.Result
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace MainControl

    Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' Returns False when the source file cannot be loaded, its format version is not "4.0" or it
        ''' holds another model than the device's.
        ''' Only the first entry of MfpDataList is edited.
        ''' </summary>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
            Dim common As CCommonBackupContainer

            ' An empty load name means there is no source file, so a new container is built and
            ' saved directly, skipping every edit and the format and model check below.
            If loadFilename.Equals("") Then
                'VBFixedStringにてNothingがEmptyに変換されるため、IsNullOrEmptyではなくEmptyで判断
                Dim Device As CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
                ' The container pairs the converted management info with the default device, so a
                ' new file carries the device's own identity.
                common = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), Device)
                Return CBackupDataFactory.SaveWithCryptoTo(common, saveFileName, saveCryptoKey)


            End If

            ' A failed load gives Nothing, which ends the method with False before any field is
            ' touched.
            common = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If common Is Nothing Then Return False

            '作成したバックアップファイルを元の機器にリストアすると
            '機器を操作不能にする調査結果を受けて（実機確認はしていません）予防的に
            '鍵管理方式をリストア時に強制的に「NONE」にする
            common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "None"

            '20140206 追加
            'MiddleServerの処理を追加
            '中間サバにてデータの参照可否を確認し、データを書き込んだ後、None設定へ戻します
            If common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                ' Only AuthType is reset here; DefaultAuthType keeps whatever the file held.
                common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "None"
            End If
            '20140217 追加
            'ExtServer認証の処理を追加
            'D2認証方式にてログイン、書き込み・読込処理後、DeviceAndExtServer認証はXXX権限を取得されるので
            '暫定処理としてDeviceの認証方式へ切替する。
            If common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                ' For this mode both AuthType and DefaultAuthType become "Device", so the default
                ' cannot point back at the rewritten mode.
                common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "Device"
                common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device"
            End If
            'VLAN情報が有効な場合の処理
            If common.MfpDataList(0).IntegratedMfpData.Device.IsVLANEnable Then
                ' The VLAN copy of the settings gets the same two rewrites, but only when VLAN is
                ' enabled; otherwise DeviceDataB02VLAN is left as loaded.
                If common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                    common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "None"
                End If
                ' A MiddleServer value was already turned into "None" above, so it can never match
                ' this second test.
                If common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                    common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "Device"
                    common.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device"
                End If
            End If
            'ファイルフォマート検証 (a file of another plug-in holds another model, whose data this one cannot read)
            If common.FileHeader.FileFormatVersion.Equals("4.0") AndAlso common.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then

                ' The edits above are made before this check, so on a mismatch nothing is written
                ' and the edited container is simply dropped. For example, a "4.0" header whose
                ' SysObjectID differs from the device's returns False.
                Return CBackupDataFactory.SaveWithCryptoTo(common, saveFileName, saveCryptoKey)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Every step from the container down to IntegratedMfpData is checked for Nothing, and any
        ''' gap returns Nothing. Device itself is not checked. The result is what Device.Copy
        ''' returns, not the loaded Device instance.
        ''' </summary>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
            Dim common As CCommonBackupContainer
            common = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If common Is Nothing Then Return Nothing
            If common.MfpDataList Is Nothing Then Return Nothing
            If common.MfpDataList.Count = 0 Then Return Nothing
            If common.MfpDataList.Item(0) Is Nothing Then Return Nothing
            If common.MfpDataList.Item(0).IntegratedMfpData Is Nothing Then Return Nothing
            Return common.MfpDataList(0).IntegratedMfpData.Device.Copy
        End Function

        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice
            ' The path is plain concatenation, so _DataFolderPath must already end with a
            ' separator, for example "C:\data\" & "dev.bin".
            Dim common = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _
                                        _DeviceManagementInfo.LocalFileName, cryptoKey) 'LocalFileNameはCDeviceMAnagementInfoのプロパティ

            ' Only a failed load is guarded here. An empty MfpDataList or a missing
            ' IntegratedMfpData fails on the next line instead of returning Nothing. The loaded
            ' device itself is returned, not a copy.
            If common Is Nothing Then
                Return Nothing
            Else
                Return common.MfpDataList(0).IntegratedMfpData.Device
            End If
        End Function

        ''' <summary>
        ''' A new local file's device: the management info's identity, the address book's, groups' and
        ''' program keys' empty slots, device authentication with account tracks, and the scan
        ''' contents and subjects, as a device out of the box holds them.
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As CDevice
            Dim retData As New CDevice

            With retData
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' Support flags are stored as the string Boolean.TrueString, "True", not as
                    ' Boolean values.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With
                ' The address, group and program key maximums match the slot counts made in the
                ' loops below: 2000, 100 and 400. MaxEntry has no loop that fills it.
                .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
                .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
                .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
                .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"
            End With

            With retData.DeviceDataB02.Address
                For Count As Integer = 1 To 2000
                    Dim address As New Device.Address.CAbbr
                    ' "D3" pads to at least three digits, so 7 gives "007" while 2000 stays
                    ' "2000".
                    address.AbbrNo = Count.ToString("D3")
                    ' Every slot starts as NotRegistered, which marks an empty entry rather than a
                    ' registered one.
                    address.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .AbbrCollection.Add(address)
                Next
                For Count As Integer = 1 To 100
                    Dim groupaddress As New Device.Address.CGroupAbbr
                    groupaddress.GroupAbbrNo = Count.ToString("D3")
                    groupaddress.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .GroupAbbrCollection.Add(groupaddress)
                Next
                For Count As Integer = 1 To 400
                    Dim programkey As New Device.Address.CProgramKey
                    programkey.KeyNo = Count.ToString("D3")
                    programkey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .ProgramKeyCollection.Add(programkey)
                Next
            End With

            With retData.DeviceDataB02.Authentication.AuthSetting
                ' A new device starts with device authentication and account and password
                ' tracking.
                .AuthMode.AuthType = "Device"
                .TrackMode.TrackType = "AccountPassword"
            End With

            With retData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                For Count As Integer = 1 To 10
                    Dim contentSetting As New Device.AdminSetting.Permanent.Parameter.CContentSetting
                    ' Content and subject numbers use plain ToString with no padding, giving "1"
                    ' through "10". Each pass adds one of each, so both lists end with 10 entries.
                    contentSetting.ContentNo = Count.ToString
                    .ContentSettingList.Add(contentSetting)
                    Dim subjectSetting As New Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    subjectSetting.SubjectNo = Count.ToString
                    .SubjectSettingList.Add(subjectSetting)
                Next
            End With

            ' The returned device has only these fields and collections filled. Every other field
            ' keeps what the CDevice constructor gives it.
            Return retData
        End Function
    End Class

End Namespace

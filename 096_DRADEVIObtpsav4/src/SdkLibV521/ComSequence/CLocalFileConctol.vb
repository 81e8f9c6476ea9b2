' Reads and writes encrypted device data files through BackupV521.CBackupDataFactory, turning a
' CDevice and its device management info into a backup or cache container and back. Every method
' is Shared and keeps no state, so calls need no set-up and share nothing but the files they
' touch. Loading goes through LoadFromFileWithCrypto and takes the Device of the first MFP entry
' in the container. Each save path that writes ends in SaveWithCryptoTo. Before that,
' WriteToLocalFile normalises edit flags and numbering, while ExportToFile and SaveToCacheFile
' clear DeviceData and DeviceDataB01. SaveLocalFile either re-encrypts an existing "4.0" file
' under a new name and key or, given no source name, builds a default device through
' createNewDeviceData and saves that.
Namespace SdkLibV521.ComSequence

    ''' <summary>
    ''' ローカルファイルのI/O担当クラス
    ''' </summary>
    ''' <remarks>
    ''' 各Sequenceから利用される。
    ''' </remarks>
    Public Class CLocalFileConctol


        ''' <summary>
        ''' ローカルファイルの新規作成/追記保存を行う
        ''' </summary>
        ''' <param name="loadFilename">追記対象のファイルパス</param>
        ''' <param name="loadCryptoKey">追記対象の復号鍵</param>
        ''' <param name="saveFileName">保存先のファイルパス</param>
        ''' <param name="saveCryptoKey">保存先ファイル用の暗号鍵</param>
        ''' <param name="_DeviceManagementInfo">ローカルファイル用を受動的生成するために必要な、デバイス情報A05</param>
        ''' <returns>OKで保存完了しているならtrue</returns>
        ''' <remarks>
        ''' 具体値が存在しない、インスペクタを利用した先でデバイスの初期値がないlfgファイルを渡された際、これを起点に生成と保存を起こす。
        ''' </remarks>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, _
                                             ByVal loadCryptoKey As String, _
                                             ByVal saveFileName As String, _
                                             ByVal saveCryptoKey As String, _
                                             ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            ' An empty loadFilename selects the branch that builds a default device from the
            ' management info; loadFilename must not be Nothing, because Equals is called on it
            ' directly.
            If loadFilename.Equals("") Then
                ' ファイル名が無いならパラメタを利用し初期状態を生成する
                Dim device As DataObjectV521.CDevice = createNewDeviceData(_DeviceManagementInfo)
                ' The container is built from the converted management info and the freshly
                ' generated device, whose defaults sit in DeviceDataB02 and the top-level fields
                ' only.
                Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), device)
                ' The result of SaveWithCryptoTo is returned as is, so True means the new file was
                ' written under saveFileName with saveCryptoKey.
                Return BackupV521.CBackupDataFactory.SaveWithCryptoTo(oBackupData, saveFileName, saveCryptoKey)
            Else
                ' ファイル名を持つなら一度通常のLoadを試みる
                Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

                ' A container that could not be loaded with loadCryptoKey gives False before
                ' anything is written, so this method writes no file in that case.
                If oBackupData Is Nothing Then
                    ' デバイスデータ破損などの理由で読み込めない場合は何もしない
                    Return False
                End If

                ' The version is matched as an exact string, so only a header reading "4.0"
                ' passes; "3.2" or "4.00" returns False without writing. On a match the loaded
                ' container is written unchanged, decrypted with loadCryptoKey and re-encrypted
                ' with saveCryptoKey under saveFileName.
                If True = oBackupData.FileHeader.FileFormatVersion.Equals("4.0") Then
                    ' 読み込んだファイルをそのまま保存する
                    Return BackupV521.CBackupDataFactory.SaveWithCryptoTo(oBackupData, saveFileName, saveCryptoKey)
                Else
                    ' フォーマットが異なる場合は保存しない
                    Return False
                End If
            End If
        End Function

        ''' <summary>
        ''' 装置データを取得する
        ''' </summary>
        ''' <param name="loadFilename">対象のファイルパス</param>
        ''' <param name="loadCryptoKey">対象の復号鍵</param>
        ''' <returns>ファイルから読み込んだ装置情報</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, _
                                             ByVal loadCryptoKey As String) As DataObjectV521.CDevice

            ' データの読み込み
            Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            ' Each guard below returns Nothing rather than throwing, so callers must test the
            ' result for Nothing; only the first MfpDataList entry is ever looked at.
            If oBackupData Is Nothing Then
                Return Nothing
            End If

            If oBackupData.MfpDataList Is Nothing Then
                Return Nothing
            End If

            ' An empty list would make index 0 throw, so the count is checked before
            ' MfpDataList(0) is read.
            If oBackupData.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            If oBackupData.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If

            If oBackupData.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            ' Returns Device.Copy, whereas LoadLocalFile and ImportLocalFile hand back the Device
            ' property itself.
            Return oBackupData.MfpDataList(0).IntegratedMfpData.Device.Copy

        End Function

        ''' <summary>
        ''' ローカルファイルから情報を取得する
        ''' </summary>
        ''' <param name="_DataFolderPath">Inspectors\Data/</param>
        ''' <param name="_DeviceManagementInfo">ローカルファイルを指し示すA05情報</param>
        ''' <param name="cryptoKey">暗号鍵</param>
        ''' <returns>ローカルファイルから読み込まれたCDeviceデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, _
                                             ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                             ByVal cryptoKey As String) As DataObjectV521.CDevice

            '空ファイル(ファイル存在するが容量0)の場合は、読み込みできないためnullリターン
            If ( _
                IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) AndAlso _
                 CType(New IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName), IO.FileInfo).Length = 0) Then
                ' An existing file of zero bytes returns Nothing before any decryption is tried; a
                ' missing file fails Exists and goes on to the loader.
                Return Nothing
            End If

            ' データの読み込み
            Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _
                                                                                                                        _DeviceManagementInfo.LocalFileName, cryptoKey)

            ' The file path is _DataFolderPath and LocalFileName joined with no separator, so the
            ' folder path must already end in one; only a Nothing container is turned into Nothing
            ' here.
            If oBackupData Is Nothing Then
                Return Nothing
            End If

            ' Unlike GetDeviceData, this path expects a decrypted container to hold a first MFP
            ' entry with IntegratedMfpData, and returns Device itself rather than Device.Copy.
            Return oBackupData.MfpDataList(0).IntegratedMfpData.Device

        End Function

        ''' <summary>
        ''' 装置管理情報を元に初期状態の装置データを生成して返す。
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">装置管理情報(A05)</param>
        ''' <returns>初期状態の装置データ</returns>
        ''' <remarks></remarks>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV521.CDevice
            ' Builds a device in its initial state from the management info alone; being Private,
            ' it is reached only from SaveLocalFile when no source file name is given.
            Dim retDevice As New DataObjectV521.CDevice

            ' Identity fields are copied straight from the management info onto the device itself,
            ' outside any versioned data set.
            With retDevice
                '起動(1回目)時に読み込んだDeviceInfoからlfgファイルデータへの移し替え

                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion

                '.DeviceDataB02（.DeviceData)へのデータ設定
                '本来、Plugin内でのデータの編集は、バージョニングデータ:"DeviceDataB02内のみで行われるべき"(他のデータに対し、編集をしない)
                'だが、LFGにおける項目で他のデータに項目が存在しない項目については、仮で.DeviceData内に項目を持たせA05取得時点で設定する。
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                    ' MarketArea is the only management-info value written into DeviceDataB02; the
                    ' other copied values stay on the top-level device.
                    .MarketArea = _DeviceManagementInfo.MarketArea
                End With

                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                ' Support flags are stored as the strings from Boolean.TrueString and
                ' Boolean.FalseString, not as Boolean values: CopyInfo, Fax, Print, Scan and an
                ' installed HDD are on, while Fax2 to Fax4 are off.
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.FalseString
                    .SupportFunction.Fax3 = Boolean.FalseString
                    .SupportFunction.Fax4 = Boolean.FalseString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With
                ' The user limit is set to "1000" as text, but no user entries are created to go
                ' with it, unlike the address tables below.
                With .DeviceDataB02.Authentication.AuthCapability
                    .MaxEntry = "1000"
                End With

                ' These three maxima, "2000", "100" and "400", match the literal loop bounds that
                ' fill the tables further down; changing one without the other leaves the limit
                ' and the entry count out of step.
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

            '初期状態の作成と登録
            With retDevice.DeviceDataB02.Address
                ' A new temporary is made on every pass, and its Copy is what gets added to the
                ' collection.
                Dim tmpAbbreviationAddress As DataObjectV521.Device.Address.CAbbr
                Dim tmpGroupAbbreviationAddress As DataObjectV521.Device.Address.CGroupAbbr
                Dim tmpProgramKey As DataObjectV521.Device.Address.CProgramKey
                ' Fills all 2000 abbreviation slots, each flagged Appended with only its number
                ' set, so a new file starts with every slot present.
                For i As Integer = 1 To 2000
                    tmpAbbreviationAddress = New DataObjectV521.Device.Address.CAbbr()
                    ' D3 pads to at least three digits: 7 becomes "007", 42 becomes "042", and
                    ' 1000 to 2000 keep all four digits, e.g. "2000".
                    tmpAbbreviationAddress.AbbrNo = i.ToString("D3")
                    '以降、EnumDefineTypeを文字列から数値及び依存するEnum定義に一括変更| Start SDKV40 Change
                    tmpAbbreviationAddress.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    .AbbrCollection.Add(tmpAbbreviationAddress.Copy())
                Next

                ' Same scheme for the 100 group slots, numbered "001" to "100".
                For i As Integer = 1 To 100
                    tmpGroupAbbreviationAddress = New DataObjectV521.Device.Address.CGroupAbbr()
                    tmpGroupAbbreviationAddress.GroupAbbrNo = i.ToString("D3")
                    '以降、EnumDefineTypeを文字列から数値及び依存するEnum定義に一括変更| Start SDKV40 Change
                    tmpGroupAbbreviationAddress.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    .GroupAbbrCollection.Add(tmpGroupAbbreviationAddress.Copy())
                Next

                ' And for the 400 program key slots, numbered "001" to "400".
                For i As Integer = 1 To 400
                    tmpProgramKey = New DataObjectV521.Device.Address.CProgramKey()
                    tmpProgramKey.KeyNo = i.ToString("D3")
                    '以降、EnumDefineTypeを文字列から数値及び依存するEnum定義に一括変更| Start SDKV40 Change
                    tmpProgramKey.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    .ProgramKeyCollection.Add(tmpProgramKey.Copy())
                Next
            End With
            '特定のデータ格納場所以外で初期化
            With retDevice.DeviceDataB02.Authentication
                ' Authentication starts in "Device" mode with "AccountPassword" tracking, both
                ' held as plain strings.
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With
            With retDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                Dim content As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CContentSetting
                ' Each of the four scan lists gets ten entries numbered "1" to "10" by plain
                ' ToString, so these carry no zero padding, unlike the D3 address numbers above.
                For i As Integer = 1 To 10
                    content = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    content.ContentNo = i.ToString
                    .ContentSettingList.Add(content)
                Next

                Dim subject As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                For i As Integer = 1 To 10
                    subject = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    subject.SubjectNo = i.ToString
                    .SubjectSettingList.Add(subject)
                Next

                Dim prefix As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                For i As Integer = 1 To 10
                    prefix = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    prefix.Index = i.ToString
                    .PrefixSettingList.Add(prefix)
                Next

                Dim suffix As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                For i As Integer = 1 To 10
                    suffix = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    suffix.Index = i.ToString
                    .SuffixSettingList.Add(suffix)
                Next
            End With


            ' Only the top-level fields and DeviceDataB02 are filled; DeviceData and DeviceDataB01
            ' are not touched here.
            Return retDevice
        End Function

        ''' <summary>
        ''' SDKのローカルファイルへの保存用
        ''' </summary>
        ''' <param name="_Device">保存する装置データ</param>
        ''' <param name="_DeviceManagementInfo">A05情報</param>
        ''' <param name="_DataFolderPath">保存するファイル</param>
        ''' <param name="cryptoKey">暗号鍵</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV521.CDevice, _
                                                ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                ByVal _DataFolderPath As String, _
                                                ByVal cryptoKey As String) As Boolean
            ' All flag and numbering work is done on DeviceData. DeviceDataB01 and DeviceDataB02
            ' are then overwritten from it, so any earlier contents of those two are discarded.
            With _Device
                ' 編集フラグを保存用のフラグに設定する
                ' NONE,CREATED→EDITED
                ' DELETED→空データのADDED

                For i As Integer = 0 To .DeviceData.Address.AbbrCollection.Count - 1
                    ' Each slot is read, adjusted and written back to the same index, so the
                    ' abbreviation table keeps its size and order.
                    Dim tmpAbbrInfo As DataObjectV521.Device.Address.CAbbr
                    tmpAbbrInfo = .DeviceData.Address.AbbrCollection(i)
                    ' Registered and Appended become Modified; Modified and any other flag fall to
                    ' Case Else and stay as they are.
                    Select Case tmpAbbrInfo.EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                            tmpAbbrInfo.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETED
                            ' A deleted slot is not removed but replaced by a blank entry that
                            ' keeps only the old AbbrNo; for example, slot "015" stays "015",
                            ' flagged Appended, with no other data.
                            tmpAbbrInfo = New DataObjectV521.Device.Address.CAbbr
                            tmpAbbrInfo.AbbrNo = .DeviceData.Address.AbbrCollection(i).AbbrNo
                            tmpAbbrInfo.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            '' 上記以外は処理なし
                    End Select
                    ' The updated entry or its blank replacement goes back into slot i, so the
                    ' table size never changes.
                    .DeviceData.Address.AbbrCollection(i) = tmpAbbrInfo
                Next

                ' Group abbreviations follow the same rules, keeping GroupAbbrNo on a deleted
                ' slot.
                For i As Integer = 0 To .DeviceData.Address.GroupAbbrCollection.Count - 1
                    Dim tmpGroupAbbrAddress As DataObjectV521.Device.Address.CGroupAbbr
                    tmpGroupAbbrAddress = .DeviceData.Address.GroupAbbrCollection(i)
                    Select Case tmpGroupAbbrAddress.EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                            tmpGroupAbbrAddress.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETED
                            tmpGroupAbbrAddress = New DataObjectV521.Device.Address.CGroupAbbr
                            tmpGroupAbbrAddress.GroupAbbrNo = .DeviceData.Address.GroupAbbrCollection(i).GroupAbbrNo
                            tmpGroupAbbrAddress.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            '' 上記以外は処理なし
                    End Select
                    .DeviceData.Address.GroupAbbrCollection(i) = tmpGroupAbbrAddress
                Next

                ' Program keys likewise, keeping KeyNo on a deleted slot.
                For i As Integer = 0 To .DeviceData.Address.ProgramKeyCollection.Count - 1
                    Dim tmpProgramKeyAddress As DataObjectV521.Device.Address.CProgramKey
                    tmpProgramKeyAddress = .DeviceData.Address.ProgramKeyCollection(i)
                    Select Case tmpProgramKeyAddress.EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                            tmpProgramKeyAddress.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETED
                            tmpProgramKeyAddress = New DataObjectV521.Device.Address.CProgramKey
                            tmpProgramKeyAddress.KeyNo = .DeviceData.Address.ProgramKeyCollection(i).KeyNo
                            tmpProgramKeyAddress.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            '' 上記以外は処理なし
                    End Select
                    .DeviceData.Address.ProgramKeyCollection(i) = tmpProgramKeyAddress
                Next

                Dim tmpUserInfo As DataObjectV521.Device.UserAuth.CUserInfo
                ' Users and tracks differ from the address tables. Here live entries become
                ' Modified, while DELETED ones are left alone so that the next loop can remove
                ' them outright.
                For i As Integer = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    tmpUserInfo = .DeviceData.Authentication.UserCollection(i)
                    Select Case tmpUserInfo.EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            tmpUserInfo.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            ' 上記以外は処理なし
                    End Select
                    .DeviceData.Authentication.UserCollection(i) = tmpUserInfo
                Next

                ' Runs from the end so that RemoveAt(i) only shifts entries already visited; a
                ' forward pass would skip the entry after each removal.
                For i As Integer = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    tmpUserInfo = .DeviceData.Authentication.UserCollection(i)
                    Select Case tmpUserInfo.EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETED
                            .DeviceData.Authentication.UserCollection.RemoveAt(i)
                    End Select
                Next

                ' After removal, users are renumbered from 1 with no gaps. For example, three
                ' users flagged Modified, DELETED and Appended leave two, whose AuthNo becomes "1"
                ' and "2" in both AuthUserSetting and AuthCounter.
                For i As Integer = 0 To .DeviceData.Authentication.UserCollection.Count - 1
                    .DeviceData.Authentication.UserCollection(i).AuthUserSetting.AuthNo = (i + 1).ToString
                    .DeviceData.Authentication.UserCollection(i).AuthCounter.AuthNo = (i + 1).ToString
                Next

                Dim tmpTrackInfo As DataObjectV521.Device.UserAuth.CTrackInfo
                For i As Integer = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    tmpTrackInfo = .DeviceData.Authentication.TrackCollection(i)
                    Select Case tmpTrackInfo.EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            tmpTrackInfo.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            ' 上記以外は処理なし
                    End Select
                    .DeviceData.Authentication.TrackCollection(i) = tmpTrackInfo
                Next

                ' Tracks use the same removal from the end.
                For i As Integer = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    tmpTrackInfo = .DeviceData.Authentication.TrackCollection(i)
                    Select Case tmpTrackInfo.EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETED
                            .DeviceData.Authentication.TrackCollection.RemoveAt(i)
                    End Select
                Next

                ' Tracks are renumbered the same way, with TrackID written into both TrackSetting
                ' and TrackCounter.
                For i As Integer = 0 To .DeviceData.Authentication.TrackCollection.Count - 1
                    .DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString
                    .DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString
                Next

            End With

            ' B01
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()

            ' B02
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()

            ' By this point DeviceDataB01 and DeviceDataB02 have been set from the adjusted
            ' DeviceData, and the container is built from that device.
            Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            ' localfilename

            Dim filenameDeviceDeta As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName

            ' The target path joins _DataFolderPath and LocalFileName without a separator, as
            ' LoadLocalFile does, so both address the same file for the same arguments.
            Return BackupV521.CBackupDataFactory.SaveWithCryptoTo(oBackupData, filenameDeviceDeta, cryptoKey)

        End Function

        ''' <summary>
        ''' ファイルへのExport用
        ''' </summary>
        ''' <param name="_Device">ファイルに保存するデバイス</param>
        ''' <param name="_DeviceManagementInfo">装置情報</param>
        ''' <param name="_FileName">ファイル名</param>
        ''' <param name="cryptoKey">暗号鍵</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ExportToFile(ByVal _Device As DataObjectV521.CDevice, _
                                            ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                            ByVal _FileName As String, _
                                            ByVal cryptoKey As String) As Boolean

            ' Export時は設定情報を保持しない
            With _Device
                ' DeviceData and DeviceDataB01 are set to Nothing before the container is built,
                ' so neither is handed to it.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            ' Uses CreateBackupContainer, the same factory call as WriteToLocalFile and
            ' SaveLocalFile.
            Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            ' Writes to _FileName exactly as given, with no folder prefix.
            Return BackupV521.CBackupDataFactory.SaveWithCryptoTo(oBackupData, _FileName, cryptoKey)

        End Function

        ''' <summary>
        ''' キャッシュファイルに保存する
        ''' </summary>
        ''' <param name="_Device">ファイルに保存するデバイス</param>
        ''' <param name="_DataFolderPath">保存するファイル名</param>
        ''' <param name="_DeviceManagementInfo">装置情報</param>
        ''' <param name="cryptoKey">暗号鍵</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SaveToCacheFile(ByVal _Device As DataObjectV521.CDevice, _
                                               ByVal _DataFolderPath As String, _
                                               ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                               ByVal cryptoKey As String) As Boolean

            ' Exportと同様、キャッシュファイルも設定情報を保持しない
            With _Device
                ' Same clearing as ExportToFile, done before the container is built.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            ' CreateCacheContainer is used here instead of CreateBackupContainer; it is the only
            ' save method in this class that builds a cache container.
            Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            ' Unlike LoadLocalFile and WriteToLocalFile, this call inserts a backslash between
            ' folder and file name, so _DataFolderPath is expected without a trailing separator;
            ' one that has it gives a doubled backslash.
            Return BackupV521.CBackupDataFactory.SaveWithCryptoTo(oBackupData, _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName, cryptoKey)

        End Function

        ''' <summary>
        ''' ファイルをCDevice型で読み込む
        ''' </summary>
        ''' <param name="_FileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV521.CDevice
            ' Only a Nothing container is handled here. The file must decrypt to a container whose first MFP entry
            ' has IntegratedMfpData.
            Dim oBackupData As BackupV521.CCommonBackupContainer = BackupV521.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If oBackupData Is Nothing Then
                Return Nothing
            End If
            ' Returns the Device property itself, as LoadLocalFile does, rather than the Copy that
            ' GetDeviceData returns; unlike LoadLocalFile, no zero-length file check is made
            ' first.
            Return oBackupData.MfpDataList(0).IntegratedMfpData.Device
        End Function

    End Class


End Namespace

' Reads and writes encrypted device backup files through CBackupDataFactory, converting between
' CDevice objects and CCommonBackupContainer. SaveLocalFile either builds a fresh device with
' createNewDeviceData or re-saves an existing format 4.0 file under a new key. WriteToLocalFile
' normalises edit flags, drops deleted users and tracks, and renumbers what remains. It then
' copies DeviceData into DeviceDataB01 and DeviceDataB02 before saving. ExportToFile and
' SaveToCacheFile clear DeviceData and DeviceDataB01 on the same object and save what remains. The
' readers GetDeviceData, LoadLocalFile and ImportLocalFile each return the device of the first
' MfpDataList entry, or Nothing when loading fails.
Imports DRADEVIO.bt.psa.v4.BackupV54
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.SdkLibV54

Namespace SdkLibV54.ComSequence
    ''' <summary>
    ''' All members are Shared and keep no state between calls; each works only on its arguments and
    ''' the files they name.
    ''' </summary>
    Public Class CLocalFileConctol
        ''' <summary>
        ''' CSV からインポートできるバックアップファイルの作成
        ''' </summary>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, _
                                             ByVal saveFileName As String, ByVal saveCryptoKey As String, _
                                             ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            Dim _Container As CCommonBackupContainer

            ' An empty load file name selects the new-device path; any other name is treated as an
            ' existing encrypted file to be re-saved.
            If loadFilename.Equals("") Then
                '新規登録用データを読み込み
                Dim newDevice As CDevice
                ' The generated device already holds every numbered address and scan slot, so the
                ' saved file starts with the full set of entries.
                newDevice = createNewDeviceData(_DeviceManagementInfo)

                '__________________________________________________________________
                '
                ' デバイス登録情報作成（マシン追加の場合、実行直後にExportを実行し、
                ' かつデバイス一覧画面にて結果を受け取る前に作成・破棄しなければ
                ' ならない）
                '__________________________________________________________________
                _Container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), newDevice)

                ' On this path no file is read; the result is whatever SaveWithCryptoTo reports
                ' for the new container.
                Return CBackupDataFactory.SaveWithCryptoTo(_Container, saveFileName, saveCryptoKey)
            Else
                ' Decrypts with loadCryptoKey; the same container is then written with
                ' saveCryptoKey, so this branch can move a file from one key to another.
                _Container = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

                ' A Nothing container means the load failed, and nothing is written.
                If _Container Is Nothing Then
                    Return False
                Else
                    ' Only header format version "4.0" is accepted; a file whose header reads
                    ' "3.2", for example, returns False without writing anything.
                    If _Container.FileHeader.FileFormatVersion.Equals("4.0") Then
                        Return CBackupDataFactory.SaveWithCryptoTo(_Container, saveFileName, saveCryptoKey)
                    Else
                        Return False
                    End If
                End If

            End If

        End Function

        ''' <summary>
        ''' 暗号化LocalFileの読み込み（デバイスデータのみ読み込み）
        ''' </summary>
        ''' <returns>デバイス情報</returns>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice

            Dim _Container As CCommonBackupContainer

            ' Each guard below returns Nothing instead of throwing, so the caller gets Nothing for
            ' a failed load, a missing or empty list, or a first entry without integrated data.
            _Container = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            If _Container Is Nothing Then
                Return Nothing
            Else
                If _Container.MfpDataList Is Nothing Then
                    Return Nothing
                End If

                If _Container.MfpDataList.Count = 0 Then
                    Return Nothing
                End If

                If _Container.MfpDataList(0) Is Nothing Then
                    Return Nothing
                End If

                If _Container.MfpDataList(0).IntegratedMfpData Is Nothing Then
                    Return Nothing
                Else
                    ' Only the first entry in MfpDataList is used; any later entries are ignored.
                    ' The value returned is the result of Device.Copy.
                    Return _Container.MfpDataList(0).IntegratedMfpData.Device.Copy
                End If
            End If

        End Function

        ''' <summary>
        ''' LOCALデータの作成とロード
        ''' </summary>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice

            Dim _Container As CCommonBackupContainer

            'データファイル存在チェック
            If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) = True Then

                'データファイルサイズチェック
                Dim _FileInfo As System.IO.FileInfo = New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                Dim _FileSize As Long = _FileInfo.Length
                _FileInfo = Nothing

                '保持するデータ量がない場合は異常
                If _FileSize = 0 Then
                    ' An existing but zero-length file returns Nothing before any decryption is
                    ' tried; a missing file skips this check and goes straight to the load below.
                    Return Nothing
                End If

            End If

            ' Folder path and file name are joined with no separator inserted, so _DataFolderPath
            ' must already end with one, unlike SaveToCacheFile, which adds "\" itself.
            _Container = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            If _Container Is Nothing Then
                Return Nothing
            Else
                ' Returns the first entry's Device as held in the container, without the Copy call
                ' that GetDeviceData makes.
                Return _Container.MfpDataList(0).IntegratedMfpData.Device
            End If

        End Function

        ''' <summary>
        ''' ・新規登録用デバイス情報のDeviceを生成して返す
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As CDevice
            ' Builds a device from the management info plus fixed defaults. Only DeviceDataB02 is
            ' populated here, and that is the part ExportToFile and SaveToCacheFile also keep.
            Dim newDevice As New CDevice

            Dim i As Integer

            Dim _Abbr As Device.Address.CAbbr
            Dim _GroupAbbr As Device.Address.CGroupAbbr
            Dim _ProgramKey As Device.Address.CProgramKey

            With newDevice
                ' Identity fields come straight from the management info; MarketArea goes into the
                ' general info node of DeviceDataB02.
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
                    ' Flags are stored as Boolean.ToString text, that is "True" or "False", not as
                    ' Boolean values.
                    .SupportFunction.CopyInfo = True.ToString
                    .SupportFunction.Fax = True.ToString
                    .SupportFunction.Fax2 = False.ToString
                    .SupportFunction.Fax3 = False.ToString
                    .SupportFunction.Fax4 = False.ToString
                    .SupportFunction.Print = True.ToString
                    .SupportFunction.Scan = True.ToString
                    .LoadingOption.Hdd.Installed = True.ToString
                End With

                With .DeviceDataB02.Authentication.AuthCapability
                    ' Capacities are stored as strings. The address maxima 2000, 100 and 400 match
                    ' the loop counts below that pre-create the slots.
                    .MaxEntry = 1000.ToString
                End With

                With .DeviceDataB02.Address.AbbrConfiguration
                    .MaxValue = 2000.ToString
                End With

                With .DeviceDataB02.Address.GroupAbbrConfiguration
                    .MaxValue = 100.ToString
                End With

                With .DeviceDataB02.Address.ProgramKeyConfiguration
                    .MaxValue = 400.ToString
                End With
            End With

            With newDevice.DeviceDataB02.Address

                '短縮番号

                For i = 1 To 2000

                    _Abbr = New Device.Address.CAbbr
                    With _Abbr
                        ' D3 pads to at least three digits: 7 becomes "007", 123 stays "123", and
                        ' 2000 becomes "2000".
                        .AbbrNo = i.ToString("D3")
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End With
                    ' The collection receives the result of _Abbr.Copy, and a fresh object is
                    ' built on each pass, so no two slots share one instance.
                    .AbbrCollection.Add(_Abbr.Copy)
                Next

                For i = 1 To 100

                    _GroupAbbr = New Device.Address.CGroupAbbr
                    With _GroupAbbr
                        .GroupAbbrNo = i.ToString("D3")
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End With
                    .GroupAbbrCollection.Add(_GroupAbbr.Copy)
                Next

                For i = 1 To 400

                    _ProgramKey = New Device.Address.CProgramKey
                    With _ProgramKey
                        .KeyNo = i.ToString("D3")
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End With
                    .ProgramKeyCollection.Add(_ProgramKey.Copy)
                Next

            End With

            With newDevice.DeviceDataB02.Authentication
                ' Authentication defaults are fixed strings, written over whatever the new CDevice
                ' held.
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With

            Dim _Scan As Device.AdminSetting.Permanent.CScan
            _Scan = newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            Dim _CContentSetting As Device.AdminSetting.Permanent.Parameter.CContentSetting
            ' Ten scan content, subject, prefix and suffix entries are created, numbered "1" to
            ' "10" without padding, unlike the D3 address slots above.
            For i = 1 To 10

                _CContentSetting = New Device.AdminSetting.Permanent.Parameter.CContentSetting

                _CContentSetting.ContentNo = i.ToString
                ' _Scan refers to the object held inside newDevice, so adding to its lists fills
                ' the returned device directly.
                _Scan.ContentSettingList.Add(_CContentSetting)
            Next

            '件名設定
            Dim _CSubjectSetting As Device.AdminSetting.Permanent.Parameter.CSubjectSetting

            For i = 1 To 10

                _CSubjectSetting = New Device.AdminSetting.Permanent.Parameter.CSubjectSetting

                _CSubjectSetting.SubjectNo = i.ToString
                _Scan.SubjectSettingList.Add(_CSubjectSetting)
            Next

            '件名接頭語追加登録
            Dim _CPrefixSetting As Device.AdminSetting.Permanent.Parameter.CPrefixSetting
            For i = 1 To 10

                _CPrefixSetting = New Device.AdminSetting.Permanent.Parameter.CPrefixSetting

                _CPrefixSetting.Index = i.ToString
                _Scan.PrefixSettingList.Add(_CPrefixSetting)
            Next

            '件名接尾語追加設定
            Dim _CSuffixSetting As Device.AdminSetting.Permanent.Parameter.CSuffixSetting
            For i = 1 To 10

                _CSuffixSetting = New Device.AdminSetting.Permanent.Parameter.CSuffixSetting

                _CSuffixSetting.Index = i.ToString
                _Scan.SuffixSettingList.Add(_CSuffixSetting)
            Next


            Return newDevice
        End Function


        ''' <param name="_Device">登録対象のデバイス情報クラス</param>
        ''' <param name="_DeviceManagementInfo">永続化情報</param>
        ''' <returns>登録処理結果(Boolean型)</returns>
        ''' <remarks>本クラスのコンテナクラス各ノードにNewという値が存在する場合、FAULTとはならず登録処理を行う。</remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean
            '_____________________________________________________
            '
            ' ワークのToolcommonフォルダへテンプレート情報を作成する
            '_____________________________________________________
            Dim _Container As CCommonBackupContainer
            ' Mutates the caller's _Device in place before saving. Edit flags are normalised,
            ' deleted users and tracks are removed, and numbering is rebuilt.
            With _Device
                'NEW or DEL のものをUPD or NON に戻す
                For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                    Dim abbr As Device.Address.CAbbr
                    abbr = _Device.DeviceData.Address.AbbrCollection(i)
                    ' Appended or NotRegistered slots become Modified. A Deleted slot is replaced
                    ' by a fresh Registered object that keeps only its number, which clears its
                    ' other contents. Other flags pass through unchanged.
                    Select Case abbr.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newAbbr As New Device.Address.CAbbr
                            newAbbr.AbbrNo = abbr.AbbrNo
                            newAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                            abbr = newAbbr
                    End Select
                    ' Writing back is needed for the Deleted case, where abbr now points to the
                    ' replacement object rather than the one in the list.
                    _Device.DeviceData.Address.AbbrCollection.Item(i) = abbr
                Next

                For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                    Dim groupAbbr As Device.Address.CGroupAbbr
                    groupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
                    ' Group entries follow the same rule as abbreviations, keyed by GroupAbbrNo.
                    Select Case groupAbbr.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            groupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newGroupAbbr As New Device.Address.CGroupAbbr
                            newGroupAbbr.GroupAbbrNo = groupAbbr.GroupAbbrNo
                            newGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                            groupAbbr = newGroupAbbr
                    End Select
                    _Device.DeviceData.Address.GroupAbbrCollection.Item(i) = groupAbbr
                Next

                For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                    Dim progKey As Device.Address.CProgramKey
                    progKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                    ' Program keys follow the same rule, keyed by KeyNo.
                    Select Case progKey.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            progKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newProgKey As New Device.Address.CProgramKey
                            newProgKey.KeyNo = progKey.KeyNo
                            newProgKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                            progKey = newProgKey
                    End Select
                    _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = progKey
                Next

                '認証ユーザー情報のNON,NEW,UPDをUPDにする
                For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    Dim userInfo As Device.UserAuth.CUserInfo
                    userInfo = _Device.DeviceData.Authentication.UserCollection(i)
                    ' Appended, NotRegistered and Modified all end as Modified. Deleted users are
                    ' left untouched here for the removal pass below.
                    Select Case userInfo.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.NotRegistered, Device.Common.CEnumDefine.EEditFlag.Modified
                            userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                    _Device.DeviceData.Authentication.UserCollection.Item(i) = userInfo
                Next

                'DELのものを削除する
                For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    Dim userInfo As Device.UserAuth.CUserInfo
                    userInfo = _Device.DeviceData.Authentication.UserCollection(i)
                    Select Case userInfo.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Iterating from the end means RemoveAt never shifts an entry that has
                            ' not been visited yet.
                            _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                    End Select
                Next

                '管理番号を再度設定する
                For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    '管理番号再設定
                    _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
                    ' AuthNo is rebuilt 1-based from list position. For users [A, B deleted, C],
                    ' the list ends as A="1" and C="2", in both AuthUserSetting and AuthCounter.
                    _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
                Next

                '認証部門情報のNON,NEW,UPDをUPDにする
                For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    Dim trackInfo As Device.UserAuth.CTrackInfo
                    trackInfo = _Device.DeviceData.Authentication.TrackCollection(i)
                    Select Case trackInfo.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.NotRegistered, Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Tracks use the same flag rule as users, and their deleted entries
                            ' are removed in the reverse pass below.
                            trackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                    _Device.DeviceData.Authentication.TrackCollection.Item(i) = trackInfo
                Next

                'DELのものを削除する
                For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    Dim trackInfo As Device.UserAuth.CTrackInfo
                    trackInfo = _Device.DeviceData.Authentication.TrackCollection(i)
                    Select Case trackInfo.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                    End Select
                Next

                '部門番号を再度設定する
                For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                    '部門番号再設定
                    _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString
                    ' TrackID is renumbered the same way, so a removed track closes the gap in
                    ' both TrackSetting and TrackCounter.
                    _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString
                Next


                ' DeviceDataB01 and DeviceDataB02 each receive their own Copy of the normalised
                ' DeviceData, so all three start equal before the container is built.
                _Device.DeviceDataB01 = .DeviceData.Copy
                _Device.DeviceDataB02 = .DeviceData.Copy
            End With

            'ヘッダ情報と機器情報からバックアップデータのコンテナを生成する
            _Container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            '生成したコンテナを元に、バックアップファイルを作成する
            Dim localFilePath As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            ' Returns the save result directly; the device has already been changed even if this
            ' returns False.
            Dim result As Boolean = CBackupDataFactory.SaveWithCryptoTo(_Container, localFilePath, cryptoKey)

            Return result
        End Function

        ''' <summary>
        ''' CSV書き出し
        ''' </summary>
        ''' <param name="_Device">登録対象のデバイス情報クラス</param>
        ''' <param name="_DeviceManagementInfo">永続化情報</param>
        ''' <param name="_FileName">登録するファイル名</param>
        ''' <returns>登録処理結果(Boolean型)</returns>
        Public Shared Function ExportToFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

            Dim _Container As CCommonBackupContainer

            With _Device
                'DeviceDataはLocal作成時に既に複製している為、作成しない
                .DeviceData = Nothing
                ' Both are set to Nothing on the caller's object, so afterwards only DeviceDataB02
                ' and the top-level fields remain. WriteToLocalFile, which reads DeviceData, has
                ' to run before this call.
                .DeviceDataB01 = Nothing
            End With

            _Container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            ' Returns whatever SaveWithCryptoTo reports for _FileName; no separator or folder is
            ' added to the name.
            Return CBackupDataFactory.SaveWithCryptoTo(_Container, _FileName, cryptoKey)

        End Function


        ''' <summary>
        ''' 暗号化LocalFile(Cache)を作成し保存する
        ''' </summary>
        ''' <param name="_Device">登録対象のデバイス情報クラス</param>
        ''' <param name="_DataFolderPath">登録するフォルダパス</param>
        ''' <param name="_DeviceManagementInfo">永続化情報</param>
        ''' <returns>登録処理結果(Boolean型)</returns>
        Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean

            Dim _Container As CCommonBackupContainer

            With _Device
                ' Clears the same two parts as ExportToFile, but the container comes from
                ' CreateCacheContainer instead of CreateBackupContainer.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            '生成したコンテナを元に、バックアップファイルを作成する
            _Container = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' Here, unlike WriteToLocalFile, a "\" is inserted between folder path and file name.
            Return CBackupDataFactory.SaveWithCryptoTo(_Container, _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName, cryptoKey)

        End Function

        ''' <summary>
        ''' CSVインポートで使用する、.comファイルをオブジェクトとして読み込むメソッド
        ''' </summary>
        ''' <param name="_FileName">読み込みたいファイル名</param>
        ''' <returns>デバイスデータ</returns>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice
            Dim _Container As CCommonBackupContainer

            _Container = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

            If _Container Is Nothing Then
                Return Nothing
            End If

            ' Only a Nothing container is checked; the first MfpDataList entry is taken as it is.
            Return _Container.MfpDataList(0).IntegratedMfpData.Device

        End Function
    End Class
End Namespace

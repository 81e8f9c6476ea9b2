' Moves CDevice data between memory and encrypted backup files, always through CBackupDataFactory,
' which wraps a device together with converted management info in a container and saves or loads
' it with a crypto key. The loaders read the device from the first entry of the container's
' MfpDataList and return Nothing when loading fails. The writers either build a fresh default
' device (SaveLocalFile with no source file) or take the caller's device. WriteToLocalFile first
' settles pending edit flags in DeviceData and mirrors it into DeviceDataB01 and DeviceDataB02,
' while ExportToFile and SaveToCacheFile clear DeviceData and DeviceDataB01 so only DeviceDataB02
' is written. Every method is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Backup
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Namespace ComSequence
Public Class CLocalFileConctol
    ''' <summary>
    ''' With an empty loadFilename a new default device is built and saved. Otherwise the source
    ''' file is decrypted with loadCryptoKey and written to saveFileName with saveCryptoKey, so this
    ''' can re-key or copy a file. It returns False if the source cannot be loaded or its format
    ''' version is not exactly "2.0"; otherwise it returns the result of SaveWithCryptoTo.
    ''' </summary>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String _
                                      , _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
        ' Only the exact empty string selects the new-device path; calling Equals on a Nothing
        ' filename throws before any branch is taken.
        If loadFilename.Equals("") = True Then
            ' デバイス情報作成
            Dim paramDevice As CDevice = createNewDeviceData(_DeviceManagementInfo)
            ' The converted management info and the generated default device go into one
            ' container, so the saved file carries both.
            Dim container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), paramDevice)
            Return CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
        Else
            Dim loadContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            ' Nothing from the loader means the file could not be loaded, and the caller only sees
            ' False.
            If (loadContainer Is Nothing) Then
                Return False
            Else
                ' This is a string comparison, so "2.0" passes while "2.2" or "2" return False and
                ' nothing is written.
                If (loadContainer.FileHeader.FileFormatVersion.Equals("2.0") = True) Then
                    ' The loaded container is written back unchanged, only re-encrypted with
                    ' saveCryptoKey at the new path.
                    Return CBackupDataFactory.SaveWithCryptoTo(loadContainer, saveFileName, saveCryptoKey)
                Else
                    Return False
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Walks the chain container, MfpDataList, first entry, IntegratedMfpData and returns Nothing
    ''' at the first gap, so a caller needs just one Nothing check. Any entries after the first are
    ''' ignored.
    ''' </summary>
    Public Overloads Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
        Dim loadContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
        If (loadContainer Is Nothing) Then
            Return Nothing
        Else
            If (loadContainer.MfpDataList Is Nothing) Then
                Return Nothing
            ElseIf (loadContainer.MfpDataList.Count = 0) Then
                Return Nothing
            ElseIf (loadContainer.MfpDataList(0) Is Nothing) Then
                Return Nothing
            ElseIf (loadContainer.MfpDataList(0).IntegratedMfpData Is Nothing) Then
                Return Nothing
            Else
                ' Device.Copy() is returned rather than the stored object, unlike LoadLocalFile
                ' and ImportLocalFile.
                Return loadContainer.MfpDataList(0).IntegratedMfpData.Device.Copy()
            End If
        End If
    End Function
    Public Overloads Shared Function LoadLocalFile(_DataFolderPath As String, _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo _
                                   , ByVal cryptoKey As String) As CDevice
        ' ファイルが空の場合があるためチェックする
        If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
            Dim fi = New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
            If fi.Length = 0 Then
                Return Nothing
            End If
        End If
        ' Folder path and LocalFileName are joined without a separator, so _DataFolderPath must
        ' already end with one; WriteToLocalFile builds the same path.
        Dim Container = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
        If (Container Is Nothing) Then
            ' 取込失敗時
            Return Nothing
        Else
            ' The first entry's device object is returned directly, not a copy, with no Nothing
            ' checks on the list or the entry.
            Return Container.MfpDataList(0).IntegratedMfpData.Device
        End If
    End Function
    ''' <summary>
    ''' Creates new device data with default settings.
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">A CDeviceManagementInfo object that contain device information.</param>
    Private Shared Function createNewDeviceData(_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As CDevice
        ' Every value set below goes into DeviceDataB02; DeviceData and DeviceDataB01 stay as the
        ' CDevice constructor leaves them. Only the identity fields and the market area come from
        ' the management info; the rest are fixed defaults.
        Dim _Device As CDevice = New CDevice

        ' デバイス固有情報の設定
        With _Device
            .HostAddress = _DeviceManagementInfo.HostAddress
            .MacAddress = _DeviceManagementInfo.MacAddress
            .SysName = _DeviceManagementInfo.SysName
            .FWVersion = _DeviceManagementInfo.FWVersion

            With (.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                ' 基本設定情報リスト
                With .DeviceGeneralInfo
                    .MarketArea = _DeviceManagementInfo.MarketArea
                End With
            End With

            .SysObjectId = _DeviceManagementInfo.SysObjectId
            .ModelName = _DeviceManagementInfo.ModelName

            With _Device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                ' The support flags are stored as the strings from Boolean.TrueString and
                ' Boolean.FalseString: copy, fax, print and scan are on, Fax2 is off, and the HDD
                ' is marked installed.
                .SupportFunction.CopyInfo = Boolean.TrueString
                .SupportFunction.Fax = Boolean.TrueString
                .SupportFunction.Fax2 = Boolean.FalseString
                .SupportFunction.Print = Boolean.TrueString
                .SupportFunction.Scan = Boolean.TrueString
                .LoadingOption.Hdd.Installed = Boolean.TrueString
            End With

            With _Device.DeviceDataB02.Authentication.AuthCapability
                ' No users are created here, so this is only the stated capacity.
                .MaxEntry = "1000"
            End With

            ' These MaxValue strings match the loop bounds below (2000, 100, 400), so every slot
            ' up to each maximum gets an entry.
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

        Dim _Abbr As Device.Address.CAbbr
        Dim _GroupAbbr As Device.Address.CGroupAbbr
        Dim _ProgramKey As Device.Address.CProgramKey

        With _Device.DeviceDataB02.Address
            Dim no As Integer
            ' The "D3" format gives at least three digits: 7 becomes "007", 45 becomes "045", and
            ' 2000 stays "2000". Each slot is flagged Appended, which WriteToLocalFile later turns
            ' into Deleted.
            For no = 1 To 2000 Step 1
                _Abbr = New Device.Address.CAbbr
                _Abbr.AbbrNo = no.ToString("D3")
                _Abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                ' A Copy is added rather than _Abbr itself, and a new _Abbr is made on each pass.
                .AbbrCollection.Add(_Abbr.Copy)
            Next
            For no = 1 To 100 Step 1
                _GroupAbbr = New Device.Address.CGroupAbbr
                _GroupAbbr.GroupAbbrNo = no.ToString("D3")
                _GroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                .GroupAbbrCollection.Add(_GroupAbbr.Copy)
            Next
            For no = 1 To 400 Step 1
                _ProgramKey = New Device.Address.CProgramKey
                _ProgramKey.KeyNo = no.ToString("D3")
                _ProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                .ProgramKeyCollection.Add(_ProgramKey.Copy)
            Next
        End With

        With _Device.DeviceDataB02.Authentication
            ' The authentication mode and the tracking mode are held as plain strings.
            .AuthSetting.AuthMode.AuthType = "Device"
            .AuthSetting.TrackMode.TrackType = "AccountPassword"
        End With

        Dim _ContentSetting As Device.AdminSetting.Permanent.Parameter.CContentSetting
        Dim _PrefixSetting As Device.AdminSetting.Permanent.Parameter.CPrefixSetting
        Dim _SubjectSetting As Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Dim _SuffixSetting As Device.AdminSetting.Permanent.Parameter.CSuffixSetting
        With _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            Dim no As Integer
            ' Each scan list gets ten entries numbered "1" to "10" with plain ToString, so there
            ' is no zero padding. These objects are added directly, without Copy.
            For no = 1 To 10 Step 1
                _ContentSetting = New Device.AdminSetting.Permanent.Parameter.CContentSetting
                _ContentSetting.ContentNo = no.ToString
                .ContentSettingList.Add(_ContentSetting)
            Next
            For no = 1 To 10 Step 1
                _SubjectSetting = New Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                _SubjectSetting.SubjectNo = no.ToString
                .SubjectSettingList.Add(_SubjectSetting)
            Next
            For no = 1 To 10 Step 1
                _PrefixSetting = New Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                _PrefixSetting.Index = no.ToString
                .PrefixSettingList.Add(_PrefixSetting)
            Next
            For no = 1 To 10 Step 1
                _SuffixSetting = New Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                _SuffixSetting.Index = no.ToString
                .SuffixSettingList.Add(_SuffixSetting)
            Next
        End With

        Return _Device
    End Function
    ''' <summary>
    ''' Settles pending edits in DeviceData, copies the result into DeviceDataB01 and DeviceDataB02,
    ''' then saves the whole device encrypted to folder path plus LocalFileName. The caller's device
    ''' is changed in place.
    ''' </summary>
    Public Overloads Shared Function WriteToLocalFile(_Device As CDevice _
                                      , _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo _
                                      , ByVal _DataFolderPath As String _
                                      , ByVal cryptoKey As String _
                                      ) As Boolean
        ' _SaveDevice is only another reference to _Device, so every edit below is part of what is
        ' saved.
        Dim _SaveDevice As CDevice = _Device

        '------------------------------------------------
        '以下はInputDataではなくデータ反映用の処理のため移行しない
        'abbrのEditFlagの書き換え
        Dim _Abbr As Device.Address.CAbbr
        ' For address slots, Appended becomes Deleted and Deleted becomes a blank entry with the
        ' same number flagged NotRegistered; other flags are kept. For example, a Deleted slot
        ' "005" is replaced by a new CAbbr with AbbrNo "005" and every other field at its default.
        For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1 Step 1
            _Abbr = _Device.DeviceData.Address.AbbrCollection(i)
            Select Case _Abbr.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    _Abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Dim _AbbrWorkAdd As Device.Address.CAbbr = New Device.Address.CAbbr
                    _AbbrWorkAdd.AbbrNo = _Abbr.AbbrNo
                    _AbbrWorkAdd.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    _Abbr = _AbbrWorkAdd
            End Select
            ' Writing back by index matters in the Deleted case, where a new object replaces the
            ' one in the list.
            _Device.DeviceData.Address.AbbrCollection(i) = _Abbr
        Next

        'GroupAbbrのEditFlagの書き換え
        Dim _GroupAbbr As Device.Address.CGroupAbbr
        ' Group entries follow the same transitions, keeping only GroupAbbrNo when a Deleted entry
        ' is blanked.
        For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1 Step 1
            _GroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
            Select Case _GroupAbbr.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    _GroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Dim _GroupWorkAdd As Device.Address.CGroupAbbr = New Device.Address.CGroupAbbr
                    _GroupWorkAdd.GroupAbbrNo = _GroupAbbr.GroupAbbrNo
                    _GroupWorkAdd.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    _GroupAbbr = _GroupWorkAdd
            End Select
            _Device.DeviceData.Address.GroupAbbrCollection(i) = _GroupAbbr
        Next

        'ProgramKeyのEditFlagの書き換え
        Dim _ProgramKey As Device.Address.CProgramKey
        ' Program keys follow the same transitions, keeping only KeyNo when a Deleted entry is
        ' blanked.
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1 Step 1
            _ProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
            Select Case _ProgramKey.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    _ProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Dim _ProgramAdd As Device.Address.CProgramKey = New Device.Address.CProgramKey
                    _ProgramAdd.KeyNo = _ProgramKey.KeyNo
                    _ProgramAdd.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    _ProgramKey = _ProgramAdd
            End Select
            _Device.DeviceData.Address.ProgramKeyCollection(i) = _ProgramKey
        Next

        'ユーザー情報、トラック情報の編集

        '２段削除する必要があるので後ろからの循環とする
        Dim _UserInfo As Device.UserAuth.CUserInfo
        ' Users flagged Appended or Deleted are both marked Deleted, so the next loop drops both;
        ' other flags are kept.
        For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            _UserInfo = _Device.DeviceData.Authentication.UserCollection(i)
            Select Case _UserInfo.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Deleted
                    _UserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
            _Device.DeviceData.Authentication.UserCollection(i) = _UserInfo
        Next

        'ユーザー情報はDel操作しているeditflagとそうでないものを分ける
        For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            ' Walking from the end means RemoveAt(i) only shifts entries already visited, so none
            ' is skipped.
            _UserInfo = _Device.DeviceData.Authentication.UserCollection(i)
            Select Case _UserInfo.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                Case Else
            End Select
        Next

        '番号振り直し
        For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1 Step 1
            ' The remaining users are renumbered 1..n in both AuthUserSetting and AuthCounter so
            ' the two stay matched. For example, users A (Appended), B, C (Deleted), D leave B and
            ' D with AuthNo "1" and "2".
            _Device.DeviceData.Authentication.UserCollection(i).AuthUserSetting.AuthNo = (i + 1).ToString
            _Device.DeviceData.Authentication.UserCollection(i).AuthCounter.AuthNo = (i + 1).ToString
        Next

        'トラック情報
        Dim _Track As Device.UserAuth.CTrackInfo
        ' Tracks follow the same mark, remove and renumber steps as users, keyed by TrackID.
        For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            _Track = _Device.DeviceData.Authentication.TrackCollection(i)
            Select Case _Track.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Deleted
                    _Track.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
            _Device.DeviceData.Authentication.TrackCollection(i) = _Track
        Next

        For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            _Track = _Device.DeviceData.Authentication.TrackCollection(i)
            Select Case _Track.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' Removal again runs from the end so that the indices still to be visited stay
                    ' valid.
                    _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                Case Else
            End Select
        Next

        '番号振り直し
        For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1 Step 1
            ' TrackID is reset to 1..n in both TrackSetting and TrackCounter.
            _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString
            _Device.DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString
        Next

        '以上はInputDataではなくデータ反映用の処理のため移行しない
        '------------------------------------------------

        ' 取得データを反映する。
        _Device.DeviceDataB01 = _Device.DeviceData.Copy
        ' DeviceDataB01, set just before, and DeviceDataB02 each get their own Copy of the settled
        ' DeviceData rather than sharing one object.
        _Device.DeviceDataB02 = _Device.DeviceData.Copy

        ' デバイス情報作成
        Dim loadContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _SaveDevice)
        ' The path is joined the same way as in LoadLocalFile, so both methods address the same
        ' file.
        Dim fileName As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName

        Return CBackupDataFactory.SaveWithCryptoTo(loadContainer, fileName, cryptoKey)
    End Function

    ''' <summary>
    ''' Only DeviceDataB02 is saved, because DeviceData and DeviceDataB01 are set to Nothing on the
    ''' caller's device, which stays cleared after the call. _FileName is the full target path.
    ''' </summary>
    Public Shared Function ExportToFile(_Device As CDevice _
                                  , _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo _
                                  , ByVal _FileName As String _
                                  , ByVal cryptoKey As String
                                  ) As Boolean
        Dim _SaveDevice As CDevice = _Device
        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing

        ' デバイス情報作成
        Dim container = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _SaveDevice)
        Dim fileName As String = _FileName
        Return CBackupDataFactory.SaveWithCryptoTo(container, fileName, cryptoKey)
    End Function
    ''' <summary>
    ''' Clears DeviceData and DeviceDataB01 like ExportToFile, but builds the container with
    ''' CreateCacheContainer and writes to the folder plus LocalFileName.
    ''' </summary>
    Public Overloads Shared Function SaveToCacheFile(_Device As CDevice, _DataFolderPath As String _
                                , _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo _
                                , cryptoKey As String) As Boolean
        '機能仕様課長回答　No.1　①更新を行わない

        Dim _SaveDevice As CDevice = _Device
        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing

        Dim container = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _SaveDevice)
        ' Unlike LoadLocalFile and WriteToLocalFile, a "\" is inserted between the folder and the
        ' file name.
        Dim fileName As String = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName

        Return CBackupDataFactory.SaveWithCryptoTo(container, fileName, cryptoKey)

    End Function


    ''' <summary>
    ''' Loads an encrypted file by its full path and returns the first entry's device object
    ''' directly; Nothing is returned only when the load itself fails.
    ''' </summary>
    Public Overloads Shared Function ImportLocalFile(_FileName As String, ByVal cryptoKey As String) As CDevice
        Dim Container = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
        If (Container Is Nothing) Then
            Return Nothing
        End If

        Return Container.MfpDataList(0).IntegratedMfpData.Device
    End Function

End Class
End Namespace

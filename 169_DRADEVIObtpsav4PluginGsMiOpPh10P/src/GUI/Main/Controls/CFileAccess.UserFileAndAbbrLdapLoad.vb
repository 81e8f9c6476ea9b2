' Loads user accounts from an import file and address-book entries from LDAP into a CDevice. Both
' functions return an empty string on success, or a resource key naming the message to show.
' LoadUserFromFile first has the parent form run a v2 file import, limited to the free user slots
' and given the existing user names. When that read ends in NONE, it repacks each user as a
' hashtable keyed by EUserKey and runs the v3 import controller. LoadAbbrFromLDAP fills the LDAP
' controller's request, runs it and turns each returned hashtable into an abbreviation by send
' mode. It may ask the user for a SIP fax choice, then merges the entries into the device's
' abbreviation collection from a start row.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports v4DataObjCAbbr = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
Imports v2FileImportLibDataRequest = DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest
Imports v2FileImportLibDataResult = DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult
Imports v2FileImportLibConstantFixed = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed
Imports v2FileImportLibDataInfoParameterCLimitSetting = DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter.CImportLimitSetting
Imports v2FileImportLibDataInfoCUserRequestItems = DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.CUserRequestItems
Imports v2DataObjCDevice = DRADEVIO.bt.psa.v2.DataObject.CDevice
Imports v23DataObjCDevice = DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
Imports v3FileImportLibController = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.CFileImportController
Imports v3FileImportLibDataRequest = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CRequest
Imports v3FileImportLibDataResult = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CResult
Imports v3FileImportLibConstantFixed = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed
Imports v4ConvertCV20_345 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V20toV345.CConvertDevice
Imports v4ConvertCV23_345 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV345.CConvertDevice
Imports v4LDAPImportLibController = DRADEVIO.bt.psa.v4.Library.LDAPImportLibV40.CLDAPImportController
Imports v4LDAPImportLibConstantFixed = DRADEVIO.bt.psa.v4.Library.LDAPImportLibV40.Constant.Fixed
Imports v4LDAPImportLibtDataInfoParameterCLimitSetting = DRADEVIO.bt.psa.v4.Library.LDAPImportLibV40.Data.Info.Parameter.CImportLimitSetting
Imports v4LDAPImportLibtDataInfoParameterCSendModeOptions = DRADEVIO.bt.psa.v4.Library.LDAPImportLibV40.Data.Info.Parameter.CSendModeOptions

Namespace GUI.Main.Controls
    Partial Public Class CFileAccess

        ''' <summary>
        ''' 概要：ユーザファイルを読込み、ユーザ情報を追加する.
        ''' </summary>
        ''' <param name="objDeviceInfo">マシン情報</param>
        ''' <returns>ユーザファイル読込時に発生したエラーコード(そのときのリソースＩＤが戻る)</returns>
        ''' <remarks></remarks>
        Public Function LoadUserFromFile(ByRef objDeviceInfo As CDevice) As String

            ' The v2 request is filled here and handed to the parent form. The v3 request and
            ' result then take over the same data through SetV3DataObject, so the later Select
            ' statements branch on v3 status values.
            Dim v2Request As New v2FileImportLibDataRequest
            Dim v2Result As v2FileImportLibDataResult
            Dim v3FileImportController As v3FileImportLibController
            Dim v3Request As New v3FileImportLibDataRequest
            Dim v3Result As New v3FileImportLibDataResult
            ' An empty string is the success return. Any other value is a resource ID that the
            ' caller looks up.
            Dim strResource As String = ""

            ' The controller is created up front but runs only in the NONE branch, and only when a
            ' VersionKey is present.
            v3FileImportController = New v3FileImportLibController

            '個別共通設定
            Call setCommonSetting(v2Request.CommonSetting, _
                                objDeviceInfo.DeviceData.DeviceAdminSetting _
                                            .DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

            '共通制限設定
            Dim objImportLimitSetting As v2FileImportLibDataInfoParameterCLimitSetting = v2Request.ImportLimitSetting
            objImportLimitSetting.Limit = v2FileImportLibConstantFixed.ELimit.LIMIT_YES
            ' The import row ceiling is the number of empty user entries that CUser.GetEmptyCount
            ' reports for the target device. For example, if three entries are free,
            ' LimitMaxRowCount becomes 3.
            objImportLimitSetting.LimitMaxRowCount = CUser.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)

            ' Only the local alias is cleared. The settings object stays attached to v2Request.
            objImportLimitSetting = Nothing
            v2Request.ImportItem = v2FileImportLibConstantFixed.EImportItem.USER

            'ユーザ制限設定
            Dim objUserRequestItems As v2FileImportLibDataInfoCUserRequestItems = v2Request.UserRequestItems
            ' The device's server-authentication and tracking flags go out with the request so the
            ' import can match the device's user layout.
            objUserRequestItems.AuthTypeServer = Me.myParameterInfo.IsAuthTypeServer(objDeviceInfo)
            objUserRequestItems.TrackOnWith = Me.myParameterInfo.IsTrackOnWith(objDeviceInfo)
            ' KeyList collects the names of existing users. Rows with a blank name and rows
            ' flagged IsDeleted are skipped.
            For Each objUserInfo As CUserInfo In objDeviceInfo.DeviceData.Authentication.UserCollection
                If (objUserInfo.AuthUserSetting.UserName <> "") And (objUserInfo.IsDeleted = False) Then
                    objUserRequestItems.KeyList.Add(objUserInfo.AuthUserSetting.UserName)
                End If
            Next
            objUserRequestItems = Nothing
            ' The device key travels with the request. An empty or missing VersionKey later makes
            ' the NONE branch report a file-format error instead of running the v3 controller.
            v2Request.VersionKey = objDeviceInfo.Key

            ' The parent form runs the v2 import and returns the read data and status. Both
            ' request and result are then mirrored into their v3 counterparts.
            v2Result = Me.myParentForm.FileImportExecute(v2Request)
            v3Request.SetV3DataObject(v2Request)
            v3Result.SetV3DataObject(v2Result)

            'サーバサポート判定
            Dim boolAuthTypeServer As Boolean = Me.myParameterInfo.IsAuthTypeServer(objDeviceInfo)
            Dim hashTableServer As Hashtable = Nothing
            ' Stays -1 unless server authentication is on, in which case it takes the
            ' DefaultServer value.
            Dim intServerIndex As Integer = -1
            Dim strServerName As String = ""
            ' Keeps the missing-server warning to one message box per import, however many users
            ' are rejected.
            Dim boolFirstEntry As Boolean = True
            Dim boolAddUserEnable As Boolean = True

            'サーバ認証時のみサーバ名とインデックスを保持する.
            If boolAuthTypeServer Then
                '現在設定されているサーバ名とインデックスを閉じ込めるテーブルを作成
                hashTableServer = New Hashtable()
                ' The default server's setting is converted to an integer. It is later used as a
                ' list position into AuthenticationServerInfoList.
                intServerIndex = CInt(objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode _
                    .ServerSetting.DefaultServer)
                With objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
                    ' Only entries with IsEntry set are recorded, keyed by each entry's Index
                    ' value rather than its list position, so a repeated Index overwrites the
                    ' earlier name. For example, two entered servers with Index 1 and 3 give a
                    ' table of two names under keys 1 and 3.
                    For intServerCnt As Integer = 0 To .Count - 1
                        If .Item(intServerCnt).IsEntry Then
                            hashTableServer(.Item(intServerCnt).Index) = .Item(intServerCnt).ServerName
                        End If
                    Next
                End With
            End If

            ' This fresh instance is used only for its Key, to look up a v2.3-format device inside
            ' v2Result.
            Dim objDeviceV20 As v23DataObjCDevice = New v23DataObjCDevice
            Dim objDevice As CDevice = New CDevice
            ' When the v2 read reports NONE (the file read, not yet imported), the user data is repacked into v3 hashtables and run
            ' again through the v3 controller. The second Select below reads the status that
            ' results from that run.
            Select Case v3Result.Status

                Case v3FileImportLibConstantFixed.EStatus.NONE

                    Dim objUserInf As CUserInfo
                    Dim objUserV40 As Hashtable
                    ' Three lookups are tried in order: the current device's key, the v2.3 key,
                    ' then the key of the v2 result's own data object. Only the first match is
                    ' used.
                    If (v2Result.ContainsDevice(objDeviceInfo.Key) = True) Then
                        ' The matching device's DeviceDataB02 is taken via Copy and its users are
                        ' repacked one by one into the v3 request.
                        objDevice.DeviceDataB02 = DirectCast(v2Result.GetDevice(objDeviceInfo.Key), CDevice).DeviceDataB02.Copy
                        For Each objUserInf In objDevice.DeviceDataB02.Authentication.UserCollection
                            ' Each user becomes its own hashtable. The UserInfoObject entry keeps
                            ' the CUserInfo itself, so a BIN import can later add that object
                            ' directly instead of rebuilding it.
                            objUserV40 = New Hashtable()
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.USERNAME, objUserInf.AuthUserSetting.UserName)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.PASSWORD, objUserInf.AuthUserSetting.Password)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.ADDRESS, objUserInf.AuthUserSetting.Address)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.TrackName, objUserInf.AuthUserSetting.TrackName)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.EditFlag, objUserInf.EditFlag)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.UserInfoObject, objUserInf)
                            ' AuthServerName is added only under server authentication. The
                            ' server-name check in the second Select reads this key only under the
                            ' same flag.
                            If boolAuthTypeServer Then
                                'サーバサポートならば、サーバ名を追加
                                objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.AuthServerName, objUserInf.AuthUserSetting.ServerName)
                            End If
                            v3Request.ImportData.DeviceData.UserCollection.Add(objUserV40)
                        Next
                        ' The string auth type is mapped onto the v3 enum. Any value other than
                        ' Device or Server becomes None.
                        Select Case objDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
                            Case "Device"
                                v3Request.ImportData.DeviceData.AuthType = v3FileImportLibConstantFixed.EAuthType.Device
                            Case "Server"
                                v3Request.ImportData.DeviceData.AuthType = v3FileImportLibConstantFixed.EAuthType.Server
                            Case Else
                                v3Request.ImportData.DeviceData.AuthType = v3FileImportLibConstantFixed.EAuthType.None
                        End Select
                    ElseIf (v2Result.ContainsDevice(objDeviceV20.Key) = True) Then
                        objDeviceV20.DeviceDataB02 = DirectCast(v2Result.GetDevice(objDeviceV20.Key), v23DataObjCDevice).DeviceDataB02.Copy
                        ' v2.3 data is copied and then converted to the V345 layout before
                        ' repacking. Users from this branch are packed without an AuthServerName
                        ' entry.
                        objDevice.DeviceDataB02 = v4ConvertCV23_345.DataDataToV345(objDeviceV20.DeviceDataB02)
                        For Each objUserInf In objDevice.DeviceDataB02.Authentication.UserCollection
                            objUserV40 = New Hashtable()
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.USERNAME, objUserInf.AuthUserSetting.UserName)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.PASSWORD, objUserInf.AuthUserSetting.Password)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.ADDRESS, objUserInf.AuthUserSetting.Address)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.TrackName, objUserInf.AuthUserSetting.TrackName)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.EditFlag, objUserInf.EditFlag)
                            objUserV40.Add(v3FileImportLibConstantFixed.EUserKey.UserInfoObject, objUserInf)
                            v3Request.ImportData.DeviceData.UserCollection.Add(objUserV40)
                        Next
                        ' The auth type is read from the v2.3 copy, not from the converted data.
                        Select Case objDeviceV20.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
                            Case "Device"
                                v3Request.ImportData.DeviceData.AuthType = v3FileImportLibConstantFixed.EAuthType.Device
                            Case "Server"
                                v3Request.ImportData.DeviceData.AuthType = v3FileImportLibConstantFixed.EAuthType.Server
                            Case Else
                                v3Request.ImportData.DeviceData.AuthType = v3FileImportLibConstantFixed.EAuthType.None
                        End Select
                    ElseIf (v2Result.ContainsDevice(v2Result.DataObject.Key) = True) Then
                        ' Data from the v2 data object is converted to V345 and stored in
                        ' objDevice only. No users are added to the v3 request here.
                        objDevice.DeviceDataB02 = v4ConvertCV20_345.DataDataToV345(DirectCast(v2Result.GetDevice(v2Result.DataObject.Key), v2DataObjCDevice).DeviceDataB02).Copy
                    End If

                    ' OrElse keeps the empty-string comparison from running on Nothing. A missing
                    ' or empty key ends as a file-format error.
                    If (v2Request.VersionKey Is Nothing) OrElse ("".Equals(v2Request.VersionKey)) Then
                        v3Result.Status = v3FileImportLibConstantFixed.EStatus.ERROR_FILE_FORMAT
                    Else
                        ' The controller's result replaces v3Result, so the second Select reads
                        ' the status from the v3 run rather than the v2 read.
                        v3Result = v3FileImportController.Execute(v3Request)
                    End If

                ' When the v2 read already ends in OK, v3Result keeps what was mirrored from
                ' v2Result. Only objDevice.DeviceData receives the converted data here.
                Case v3FileImportLibConstantFixed.EStatus.OK

                    v4ConvertCV20_345.DataDataToV345(v2Result.DataObject.DeviceData).Copy()
                    objDevice.DeviceData = v4ConvertCV20_345.DataDataToV345(v2Result.DataObject.DeviceData).Copy

            End Select

            ' objDeviceTemp collects the accepted users before they are merged into the device.
            ' intAddedRow counts how many were accepted.
            Dim objDeviceTemp As CDevice = New CDevice
            Dim intAddedRow As Integer = 0

            Select Case v3Result.Status

                Case v3FileImportLibConstantFixed.EStatus.OK

                    For Each objUserV40 As Hashtable In v3Result.DeviceData.UserCollection

                        ' A new CUserInfo is built only for non-BIN files. BIN rows reuse the
                        ' object stored under UserInfoObject.
                        Dim objInsertUser As New CUserInfo

                        '認証ファイルでなければ(デバイスＣＳＶ設定であれば)ユーザー情報をセット.
                        If (IsLoadedBinFile(v3Result.FileClass) = False) Then

                            objInsertUser.AuthUserSetting.UserName = objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.USERNAME)
                            objInsertUser.AuthUserSetting.Password = objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.PASSWORD)
                            objInsertUser.AuthUserSetting.Address = objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.ADDRESS)
                            objInsertUser.AuthUserSetting.TrackName = objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.TrackName)

                            ' Reset for each user so that one rejection does not carry over to the
                            ' next row.
                            boolAddUserEnable = True

                            If boolAuthTypeServer Then
                                'サーバがサポートならば、登録可能かどうかのチェックを行う
                                '現在設定されているサーバ情報にあるかどうかをチェックする.
                                '新規インポートする場合にもチェックしないと保存時にエラーされる.
                                strServerName = objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.AuthServerName)
                                ' A user passes if its server name equals the default server's
                                ' name or any entered server name. For example, with entered
                                ' servers S1 (default) and S2, a user naming S3 is rejected. A
                                ' user whose name is empty also fails, through the ElseIf, when
                                ' the first test lets it through.
                                If Not objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intServerIndex).ServerName.Equals(strServerName) _
                                    AndAlso Not hashTableServer.ContainsValue(strServerName) Then
                                    '一覧に無かったらエラー
                                    If boolFirstEntry Then
                                        ' Shown only for the first rejected user. Later rejections
                                        ' are dropped silently.
                                        MessageBox.Show(CResource.GetResource("Message_DisableAddUserCozSeverMissing", "", ""), _
                                                        Application.ProductName, _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        boolFirstEntry = False
                                    End If
                                    boolAddUserEnable = False
                                ElseIf strServerName = "" Then
                                    'なしの場合はError
                                    If boolFirstEntry Then
                                        MessageBox.Show(CResource.GetResource("Message_DisableAddUserCozSeverMissing", "", ""), _
                                                        Application.ProductName, _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        boolFirstEntry = False
                                    End If
                                    boolAddUserEnable = False
                                End If
                                ' The server name is copied even for a rejected user, but a
                                ' rejected user is never added to objDeviceTemp.
                                objInsertUser.AuthUserSetting.ServerName = objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.AuthServerName)
                            End If

                            If boolAddUserEnable Then
                                intAddedRow = intAddedRow + 1
                                objDeviceTemp.DeviceData.Authentication.UserCollection.Add(objInsertUser)
                            End If
                        Else

                            ' BIN rows are counted and added without any server-name check.
                            intAddedRow = intAddedRow + 1

                            'ユーザー情報のAuthNoを空にしてからセット.
                            CType(objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.UserInfoObject), CUserInfo).AuthUserSetting.AuthNo = ""
                            ' The stored CUserInfo has its AuthNo cleared on the line above, then
                            ' is added as it is.
                            objDeviceTemp.DeviceData.Authentication.UserCollection.Add(CType(objUserV40.Item(v3FileImportLibConstantFixed.EUserKey.UserInfoObject), CUserInfo))

                        End If

                    Next

                    '認証ファイルでない場合、AuthNoを採番
                    If Not IsLoadedBinFile(v3Result.FileClass) AndAlso intAddedRow > 0 Then
                        '認証使用/未使用順にauthnoをセットする。
                        CTemplateAccess.SelectUser(objDeviceTemp.DeviceData.Authentication.UserCollection, objDeviceInfo, Me.myParameterInfo)

                    End If

                    Dim intResult As Integer
                    ' Merges the collected users into the device's own user collection. The
                    ' returned count decides success below.
                    intResult = CUser.AuthUser(objDeviceTemp.DeviceData.Authentication.UserCollection, objDeviceInfo.DeviceData.Authentication.UserCollection, False, objDeviceInfo)

                    '追加されたユーザーの入力チェック
                    Call CUser.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.UserCollection, _
                                                          objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                                          objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                                          objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                                          CUser.IsVisibleTrackSetting(objDeviceInfo), _
                                                          objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

                    ' Success needs both a positive merge result and at least one accepted row.
                    ' For example, if every row fails the server check, intAddedRow stays 0 and
                    ' Message_FailedFileDataNothing is returned even though the file had rows.
                    If (intResult > 0) AndAlso (intAddedRow > 0) Then

                        strResource = ""

                    Else

                        If (intAddedRow = 0) Then
                            strResource = "Message_FailedFileDataNothing"
                        Else
                            strResource = "Message_FailedDataLoad"
                        End If

                    End If

                ' Each remaining status maps to a fixed message key. A status not listed here
                ' leaves strResource empty, which the caller reads as success.
                Case v3FileImportLibConstantFixed.EStatus.CANCEL

                    strResource = "Message_CancelDataLoad"

                Case v3FileImportLibConstantFixed.EStatus.NONE

                    strResource = "Message_FailedDataLoad"

                Case v3FileImportLibConstantFixed.EStatus.ERROR_FILE_EMPTY

                    strResource = "Message_FailedFileEmpty"

                Case v3FileImportLibConstantFixed.EStatus.ERROR_FILE_TARGET_NOTHING

                    strResource = "Message_FailedFileDataNothing"

                Case v3FileImportLibConstantFixed.EStatus.ERROR_FILE_FORMAT

                    strResource = "Message_FailedFileFormat"

                Case v3FileImportLibConstantFixed.EStatus.ERROR_FILE_SELECT

                    strResource = "Message_FailedFileSelect"

                Case v3FileImportLibConstantFixed.EStatus.ERROR_FILE_USE

                    strResource = "Message_FailedFileUsing"

                Case v3FileImportLibConstantFixed.EStatus.ERROR_UNMATCH_PASSWORD

                    strResource = "Message_FailedFileUnmatchPassword"

                Case v3FileImportLibConstantFixed.EStatus.ERROR_UNSUPPORTED_FILE_FORMAT

                    strResource = "Message_FailedFileUnsuportedFormat"

            End Select

            ' The resource key, or an empty string, is the function's only output. The loaded
            ' users are already in objDeviceInfo by this point.
            Return strResource

        End Function

        ''' <summary>
        ''' 概要：追加された認証ファイルであればTrueを返却する。
        ''' </summary>
        ''' <param name="enmFileClass">ファイルクラス</param>
        ''' <returns>読込ファイルであればTrue</returns>
        ''' <remarks></remarks>
        Private Function IsLoadedBinFile(ByVal enmFileClass As v3FileImportLibConstantFixed.EFileClass) As Boolean
            ' Only the BIN file class counts as a loaded authentication file. Every other class
            ' goes down the per-field user path.
            Select Case enmFileClass
                Case v3FileImportLibConstantFixed.EFileClass.BIN
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 概要：エントリリストをLDAPから読込む.
        ''' </summary>
        ''' <param name="intListStartRowCount">取得件数重複が発生する場合の抽出開始インデックス</param>
        ''' <param name="intListSelectRowCount">取得件数重複が発生する場合の総抽出件数</param>
        ''' <param name="objDeviceInfo">マシン情報</param>
        ''' <param name="intSelectRow">選択されている行</param>
        ''' <returns>ファイル読込時に発生したエラーコード(そのときのリソースＩＤが戻る)</returns>
        ''' <remarks></remarks>
        Public Function LoadAbbrFromLDAP(ByVal intListStartRowCount As Integer, ByVal intListSelectRowCount As Integer, ByRef objDeviceInfo As CDevice, ByVal intSelectRow As Integer) As String

            ' Stays 0 if LimitListSelect returns a value other than the two handled below.
            Dim intAddStartRow As Integer

            ' The controller holds its own Request and Result. The Request must be filled before
            ' Execute, and Result is read afterwards.
            Dim objLDAPImportController As New v4LDAPImportLibController
            Dim strResource As String = ""

            '個別共通設定
            Call setCommonSetting(objLDAPImportController.Request.CommonSetting, _
                                objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

            '共通制限設定
            Dim objImportLimitSetting As v4LDAPImportLibtDataInfoParameterCLimitSetting = objLDAPImportController.Request.ImportLimitSetting
            ' The LIST limit passes a paging window to the import. For example, a start of 100 and
            ' a count of 50 ask for entries from index 100, fifty in all.
            objImportLimitSetting.Limit = v4LDAPImportLibConstantFixed.ELimit.LIST
            objImportLimitSetting.ListStartRowCount = intListStartRowCount
            objImportLimitSetting.ListSelectRowCount = intListSelectRowCount
            objImportLimitSetting = Nothing
            objLDAPImportController.Request.ImportItem = v4LDAPImportLibConstantFixed.EImportItem.ENTRY

            '更新項目設定
            'LDAPではAbbrRequest.VisibleItemsは会員しか使用しないので値設定は行わない
            Dim objSendModeOptions As v4LDAPImportLibtDataInfoParameterCSendModeOptions = objLDAPImportController.Request.AbbrRequestItems.SendModeOptions
            ' Each send mode is enabled only if the device supports it. Fax support is queried
            ' with an empty string as the second argument.
            objSendModeOptions.Email = Me.myParameterInfo.IsSupportEmail(objDeviceInfo)
            objSendModeOptions.IFax = Me.myParameterInfo.IsSupportIfax(objDeviceInfo)
            objSendModeOptions.Fax = Me.myParameterInfo.IsSupportFax(objDeviceInfo, "")
            objSendModeOptions = Nothing

            'LDAPからエントリリスト読込時は自動変換はしない(ユーザにタイプ変換を行わせる)
            objLDAPImportController.Request.AbbrRequestItems.AutoChange = False

            ' Runs the LDAP import synchronously, so Result.Status is ready on the next line.
            objLDAPImportController.Execute()

            Select Case objLDAPImportController.Result.Status

                Case v4LDAPImportLibConstantFixed.EStatus.Completed

                    'リスト選択数に応じた読込み開始番号
                    Select Case objLDAPImportController.Result.LimitListSelect
                        Case v4LDAPImportLibConstantFixed.ELimitListSelect.ListSelectNO
                            intAddStartRow = 0
                        Case v4LDAPImportLibConstantFixed.ELimitListSelect.ListSelectYES
                            ' With list selection active, new entries are inserted from the
                            ' currently selected row instead of from the top.
                            intAddStartRow = intSelectRow
                    End Select

                    '読み込み後のカウント
                    Dim intAddCnt As Integer

                    '変換後データの移行
                    Dim objAbbrCollection As New CAbbrCollection
                    '週間以内送信先が存在するか否かの判定
                    Dim boolHasWeekly As Boolean = False
                    Dim objAbbrInfo As v4DataObjCAbbr
                    ' When no entries come back, objAbbrCollection stays empty and AddressAbbr
                    ' later decides the outcome.
                    If objLDAPImportController.Result.DeviceData.AbbrCollection.Count > 0 Then
                        For Each objAbbrFromFile As Hashtable In objLDAPImportController.Result.DeviceData.AbbrCollection
                            objAbbrInfo = New v4DataObjCAbbr
                            'Name 
                            objAbbrInfo.Name = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.DESTINATION_NAME)
                            ' The stored send mode drives the Select below. Entries whose mode is
                            ' not Email, Fax or Ifax are created but never added.
                            objAbbrInfo.SendConfiguration.AddressInfo.SendMode = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.DESTINATION_REGIST_TYPE)
                            objAbbrInfo.SearchKey = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.SEARCH_KEY)
                            Select Case objAbbrInfo.SendConfiguration.AddressInfo.SendMode
                                Case "Email"
                                    'E-Mail
                                    objAbbrInfo.SendConfiguration.AddressInfo.EmailMode.ToInfo = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.EMAIL_DESTINATION)
                                    'S/MIME
                                    objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.CertData = CType(objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.CERTIFICATE), Byte())
                                    ' A certificate is kept only when its size is numeric and no
                                    ' larger than SMIME_MAX_SIZE. Otherwise the data is cleared,
                                    ' the size set to "0" and SmimeData marked NoExist. When no
                                    ' certificate came back, SmimeData is left unset.
                                    If Not objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing Then
                                        'S/MIME証明書
                                        objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.CertSize = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.CERTIFICATE_SIZE)
                                        If (IsNumeric(objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.CertSize) AndAlso _
                                            CDbl(objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.CertSize) <= SMIME_MAX_SIZE) Then
                                            '証明書種別
                                            objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.AddressType = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.CERTIFICATE_TYPE)

                                            objAbbrInfo.SendConfiguration.AddressInfo.SmimeData = "Exist"
                                        Else
                                            objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.CertData = Nothing
                                            objAbbrInfo.SendConfiguration.AddressInfo.SmimeSetting.CertSize = "0"
                                            objAbbrInfo.SendConfiguration.AddressInfo.SmimeData = "NoExist"
                                        End If
                                    End If
                                    objAbbrCollection.Add(objAbbrInfo)
                                ' Any Fax entry sets boolHasWeekly, which decides whether the SIP
                                ' fax dialog is needed.
                                Case "Fax"
                                    'Fax
                                    boolHasWeekly = True
                                    '電話番号
                                    objAbbrInfo.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.DESTINATION)
                                    objAbbrCollection.Add(objAbbrInfo)
                                Case "Ifax"
                                    'Ifax
                                    '相手先送信情報
                                    objAbbrInfo.SendConfiguration.AddressInfo.IfaxMode.ToInfo = objAbbrFromFile.Item(v4LDAPImportLibConstantFixed.EAbbrKey.DESTINATION_INTERNET_FAX)
                                    objAbbrCollection.Add(objAbbrInfo)
                            End Select
                        Next
                    End If

                    'Fax宛先とSipFax宛先のどちらかの設定を選択する。
                    If objDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax Then
                        '中間ファイルにWeeklyがある場合、設定する.
                        If boolHasWeekly Then
                            ' The option dialog appears only when the device's network fax type is
                            ' SIP fax and at least one Fax entry was imported. Using disposes the
                            ' form on every exit path.
                            Using frmOptionSetting As New FFaxOptionSetting(Me.myParameterInfo)
                            If frmOptionSetting.ShowDialog(myParentForm) = Windows.Forms.DialogResult.OK Then
                                Dim intSendModeSelected As CEnumDefine.SendModeType = frmOptionSetting.SendMode
                                Dim intDeviceTypeSelected As CEnumDefine.TargetModelType = frmOptionSetting.DeviceType

                                ' Only a SIPFax choice rewrites the collected entries. Any other
                                ' choice leaves them as imported.
                                If intSendModeSelected = CEnumDefine.SendModeType.SIPFax Then
                                    'ユーザ選択後に現在のデータを書き換え
                                    Utility.CAbbr.ConvertSendMode(objAbbrCollection, intSendModeSelected, intDeviceTypeSelected)
                                End If
                            Else
                                strResource = "Message_CancelDataLoad"
                                ' Exit Select leaves the status Select, skipping AddressAbbr, so
                                ' nothing is added to the device after a cancel.
                                Exit Select
                            End If
                            End Using

                        End If
                    End If
                    ' Inserts the collected entries into the device's abbreviation collection
                    ' starting at intAddStartRow and returns how many were added.
                    intAddCnt = Utility.CAbbr.AddressAbbr(objAbbrCollection, objDeviceInfo.DeviceData.Address.AbbrCollection, intAddStartRow)

                    ' Zero additions, including the case of an empty LDAP result, is reported as a
                    ' failed load.
                    If intAddCnt > 0 Then
                        strResource = ""
                    Else
                        strResource = "Message_FailedDataLoad"
                    End If

                ' A failed LDAP import adds nothing and returns the generic load-failure key.
                Case v4LDAPImportLibConstantFixed.EStatus.Failed

                    strResource = "Message_FailedDataLoad"

                ' Cancelling the LDAP import returns the same key as cancelling the fax dialog.
                Case v4LDAPImportLibConstantFixed.EStatus.Canceled

                    strResource = "Message_CancelDataLoad"

            End Select

            ' An empty string means entries were added. Any other status not handled above also
            ' returns an empty string.
            Return strResource

        End Function
    End Class
End Namespace

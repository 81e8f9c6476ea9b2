' Writes user authentication, S/MIME, track and counter settings to a device through the SDK held
' in m_sdk. Each method builds an SDK input object, mostly filled by CAuthConverter, logs it as
' XML, makes the call, and where the call has an output object logs that too. An error number of 1
' counts as success; any other value is stored in LastSdkError and logged through log. The user
' registration variants share one loop shape and differ in when the device numbers the entry
' automatically, whether a failure stops the loop, and where the returned authentication number is
' written. isGoodId and isGoodKey are the shared checks behind those choices.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Imports DRADEVIO.OpenApiSDKv3
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Inner
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Namespace ComSequence
Partial Public Class CSdkSequence


    'Discription:SMimeセッティング設定(単体)を削除する
    '
    'Argument:
    '1.smimeDataList  スマイムセッティングデータ(更新データ)
    '
    'RetvalL Boolean
    Protected Function Delete_SMimeSetting_Abbr(ByVal smimeDataList As CSMimeSettingList) As Boolean

        ' Set only by the SDK call; 1 is the only value treated as success.
        Dim errorNo As Integer

        'IP address setting data
        Dim deleteSmimeIPData As New cDeleteSmimeIPData

        ' An empty list skips the loop and returns True without calling the SDK.
        For i As Integer = 0 To smimeDataList.Count - 1
            ' CShort needs AddressNo to fit in a Short, from -32768 to 32767; a value such as
            ' 40000 raises an overflow exception rather than giving a False result.
            deleteSmimeIPData.AddressNo = CShort(smimeDataList(i).AddressNo)
            ' The comparison is exact and case-sensitive, so "abbr", "ABBR" or Nothing all fall to
            ' the Direct branch.
            If smimeDataList(i).AddressType = "Abbr" Then
                deleteSmimeIPData.AddressType = eDeleteSmimeAddressType.Abbr
            Else
                deleteSmimeIPData.AddressType = eDeleteSmimeAddressType.Direct
            End If

            'XMLログを出力する
            myLogger.XmlLog("Delete_SMime_In", XmlSerializeToString(deleteSmimeIPData))

            'Delete_Smime
            Dim bRet As Boolean = m_sdk.Delete_Smime(deleteSmimeIPData, errorNo)

            ' A failure stops the loop at once, so entries before it stay deleted on the device
            ' and the entries after it are not attempted.
            If errorNo = 1 Then
                log("Delete_SMIME", True, smimeDataList(i).AddressNo)
            Else
                LastSdkError = errorNo
                log("Delete_SMIME", False, smimeDataList(i).AddressNo)
                Return False
            End If


        Next

        Return True
    End Function


    ''' <summary>
    ''' 永続領域への書込みし、vb.net ver2.3とvb.net ver3.1で切り分けるために使用する
    ''' UpdateFromDeviceから取得したデータを前提とする
    ''' </summary>
    ''' <param name="_Device">SDK-IFへコピーしたい機器情報</param>
    ''' <returns>成功したか否か</returns>
    Protected Function SetAuthPermanentSetting(ByVal _Device As CDevice) As Boolean

        ' Filled by the SDK call; 1 means the permanent setting was accepted.
        Dim errorNo As Integer

        '--- set
        '   設定データ作成 
        Dim setAuthPermanentSettingInfo As New cSetAuthPermanentSettingIPData
        Dim setAuthPermanentSettingOPData As New cSetAuthPermanentSettingOPData

        setAuthPermanentSettingOPData = New cSetAuthPermanentSettingOPData

        'コンバータで一度に反映できるように変更。
        CAuthConverter.UpdateAuthSettingToSdk(_Device.DeviceData.Authentication.AuthSetting, _
                                              setAuthPermanentSettingInfo.SetAuthInf)
        'XMLログを出力する
        myLogger.XmlLog("SetAuthPermanentSetting_In", XmlSerializeToString(setAuthPermanentSettingInfo.SetAuthInf))

        ' Only errorNo decides the result; the Boolean the call returns is kept in bRet but never
        ' tested.
        Dim bRet As Boolean = m_sdk.Set_AuthPermanent_Setting(setAuthPermanentSettingInfo, setAuthPermanentSettingOPData, errorNo)
        'OUT パラメータのXMLログを出力する
        myLogger.XmlLog("SetAuthPermanentSetting_Out", XmlSerializeToString(setAuthPermanentSettingOPData))


        If errorNo = 1 Then
            log("SetAuthPermanentSetting", True)
            Return True
        Else
            LastSdkError = errorNo
            log("SetAuthPermanentSetting", False)
            Return False
        End If
    End Function

    ''' <summary>
    ''' ユーザー短縮転写
    ''' 新規登録(OverWrite有効)
    ''' </summary>
    ''' <param name="_UserInfoCollection">認証情報コレクション</param>
    ''' <returns>成功したか否か</returns>
    Protected Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection _
                                             , ByVal OverWritePassword As Boolean) As Boolean

        ' Written by each Set_UserAuth_Setting call and checked straight after, so only the
        ' current entry's code matters.
        Dim errorNo As Integer
        Dim returnValue As Boolean

        '--- set user DB
        '   設定データ作成 
        Dim setUserAuthSettingInf As New cSetUserAuthSettingIPData
        Dim ldata As cSetUserAuthSettingOPData

        ldata = New cSetUserAuthSettingOPData

        returnValue = True
        ' These defaults are overridden inside the loop: Auto is set on every pass, OverWrite
        ' stays True for every entry.
        setUserAuthSettingInf.CreateCondition.Auto = False '他人チェックあり=手動設定
        setUserAuthSettingInf.CreateCondition.OverWrite = True  'イメージスキャナー設定など上書き実行

        ldata = New cSetUserAuthSettingOPData
        ' The request object is shared by all entries; every field the loop depends on is assigned
        ' again on each pass, so nothing from the previous user carries over except what the
        ' converter leaves untouched.
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            ' Status changes after the call go to this object from Copy; the collection item
            ' itself is not assigned here.
            Dim _userInfo As CUserInfo = _UserInfoCollection.Item(i).Copy
            CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), setUserAuthSettingInf.UserAuthSetting)
            ' Set after the converter so the caller's flag wins over anything the converter wrote
            ' into OverWritePassword.
            setUserAuthSettingInf.UserAuthSetting.OverWritePassword = OverWritePassword

            ' A missing AuthNo lets the device number the user: Nothing, "" or "0" give automatic
            ' numbering with AuthNo 1 sent, while "5" keeps manual numbering with the number the
            ' converter put in.
            If (isGoodId(_userInfo.AuthUserSetting.AuthNo) = False) Then
                setUserAuthSettingInf.CreateCondition.Auto = True '認証番号指定なし=自動
                setUserAuthSettingInf.UserAuthSetting.AuthNo = 1
            Else
                setUserAuthSettingInf.CreateCondition.Auto = False '認証番号指定あり
            End If

            ' With a non-empty TrackName the device picks the track by name; otherwise TrackName
            ' is cleared to "" so Nothing is never sent. TrackID is 1 in both branches.
            If (isGoodKey(setUserAuthSettingInf.UserAuthSetting.TrackName) = True) Then
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
            Else
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByNoTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
                setUserAuthSettingInf.UserAuthSetting.TrackName = ""
            End If

            'XMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(setUserAuthSettingInf))

            'Set_UserAuth_Setting
            Dim bRet As Boolean = m_sdk.Set_UserAuth_Setting(setUserAuthSettingInf, ldata, errorNo)
            'OUT パラメータのXMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(ldata))

            ' The first failing user ends the loop; earlier users stay registered and the method
            ' returns False.
            If errorNo <> 1 Then
                LastSdkError = errorNo
                returnValue = False
                log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)
                Exit For
            Else

                '短縮転写後、元データを、TmpTableへ移行する。
                'User IDをTMPTable用に設定する。
                _userInfo.AuthUserSetting.AuthNo = ldata.AuthNo.ToString
                ' The number the device assigned, for example 12 when automatic numbering was
                ' used, is kept on both the user setting and the counter of the same object.
                _userInfo.AuthCounter.AuthNo = ldata.AuthNo.ToString
                log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)
            End If
        Next

        Return returnValue
    End Function

    ''' <summary>
    ''' "バックアップ"用ユーザー転写
    ''' ユーザー短縮転写
    ''' 転写先チェックが有効な場合、データの上書きを行う
    ''' </summary>
    ''' <param name="_UserInfoCollection">認証情報コレクション</param>
    ''' <returns>成功したか否か</returns>
    Protected Function RegistUserAuthSettingForDetail(ByVal _UserInfoCollection As CUserInfoCollection _
                                                      , ByVal OverWritePassword As Boolean) As Boolean

        ' 1 from the SDK means the user was stored.
        Dim errorNo As Integer
        Dim returnValue As Boolean

        '--- set user DB
        '   設定データ作成 
        Dim setUserAuthSettingInf As New cSetUserAuthSettingIPData
        Dim ldata As cSetUserAuthSettingOPData

        ldata = New cSetUserAuthSettingOPData

        returnValue = True
        setUserAuthSettingInf.CreateCondition.Auto = False '他人チェックあり=手動設定
        setUserAuthSettingInf.CreateCondition.OverWrite = True  'イメージスキャナー設定など上書き実行

        ldata = New cSetUserAuthSettingOPData
        ' Same loop as RegistUserAuthSetting, except for how Auto is chosen, the write-back into
        ' the collection and the periodic lock cycling.
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            Dim _userInfo As CUserInfo = _UserInfoCollection.Item(i).Copy
            CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), setUserAuthSettingInf.UserAuthSetting)
            ' Applied after the converter so the caller's choice decides password overwrite for
            ' every user.
            setUserAuthSettingInf.UserAuthSetting.OverWritePassword = OverWritePassword

            ' Here automatic numbering depends on EditFlag Appended, not on whether AuthNo is valid. Any
            ' other flag sends the number the converter put in, whatever its value.
            If (_UserInfoCollection.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                setUserAuthSettingInf.CreateCondition.Auto = True '認証番号指定なし=自動
                setUserAuthSettingInf.UserAuthSetting.AuthNo = 1
            Else
                setUserAuthSettingInf.CreateCondition.Auto = False '認証番号指定あり
            End If

            ' A non-empty TrackName selects the track by name; otherwise the name is cleared to ""
            ' and the track is not chosen by name.
            If (isGoodKey(setUserAuthSettingInf.UserAuthSetting.TrackName) = True) Then
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
            Else
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByNoTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
                setUserAuthSettingInf.UserAuthSetting.TrackName = ""
            End If

            'XMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(setUserAuthSettingInf))

            'Set_UserAuth_Setting
            Dim bRet As Boolean = m_sdk.Set_UserAuth_Setting(setUserAuthSettingInf, ldata, errorNo)
            'OUT パラメータのXMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(ldata))

            ' Stops at the first failure; users already sent stay on the device.
            If errorNo <> 1 Then
                LastSdkError = errorNo
                returnValue = False
                log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)
                Exit For
            Else

                '短縮転写後、元データを、TmpTableへ移行する。
                'User IDをTMPTable用に設定する。
                _userInfo.AuthUserSetting.AuthNo = ldata.AuthNo.ToString
                _userInfo.AuthCounter.AuthNo = ldata.AuthNo.ToString
                ' Unlike the other variants, the assigned number is also written to the caller's
                ' collection item, so the caller sees the device numbers after the call.
                _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = ldata.AuthNo.ToString
                log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)
            End If

            ' After every 100th user (i = 99, 199, ...) the device lock is released and taken
            ' again. With 250 users this happens twice, after the 100th and 200th, and not after
            ' the last one. A failed user leaves the loop before this point.
            If ((i + 1) Mod 100) = 0 Then
                Dim isSuccess = ExitDeviceLock()
                If Not (isSuccess) Then
                    ' Lock failures set LastError rather than LastSdkError and return at once,
                    ' skipping the remaining users.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                isSuccess = EnterDeviceLock()
                If Not (isSuccess) Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
            End If
        Next

        Return returnValue
    End Function


    ''' <summary>
    ''' 機器上書き登録時に転写先チェックが無効な環境でユーザー短縮転写
    ''' 画像PRO w/A3以降で使用可能であり、上書き時に短縮数等を超過している場合は上書き失敗する
    ''' 既存データ削除時に他の欄のデータに影響をおよぼす場合は上書き失敗する
    ''' </summary>
    ''' <param name="_UserInfoCollection">認証情報コレクション</param>
    ''' <returns>成功したか否か</returns>
    Protected Function RegistUserAuthSettingAsNew(ByVal _UserInfoCollection As CUserInfoCollection _
                                                  , ByVal OverWritePassword As Boolean) As Boolean

        ' 1 from the SDK means success.
        Dim errorNo As Integer
        Dim returnValue As Boolean

        '--- set user DB
        '   設定データ作成 
        Dim setUserAuthSettingInf As New cSetUserAuthSettingIPData
        Dim ldata As cSetUserAuthSettingOPData

        ldata = New cSetUserAuthSettingOPData

        ' Stays True only if every user is stored.
        returnValue = True

        ' Every user in this variant gets automatic numbering, so any existing AuthNo in the input
        ' is ignored.
        setUserAuthSettingInf.CreateCondition.Auto = True
        setUserAuthSettingInf.CreateCondition.OverWrite = True  'イメージスキャナー設定など上書き実行

        ldata = New cSetUserAuthSettingOPData
        ' The request object is reused; Auto and AuthNo are set again each pass after the
        ' converter runs, so the converter's number never reaches the device.
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            ' This is the collection item itself, not a copy, so the number written after a
            ' successful call updates the caller's data.
            Dim _userInfo As CUserInfo = _UserInfoCollection.Item(i)
            CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), setUserAuthSettingInf.UserAuthSetting)

            '認証番号指定なし=自動
            setUserAuthSettingInf.CreateCondition.Auto = True
            '再利用されそうな認証番号1で実行
            setUserAuthSettingInf.UserAuthSetting.AuthNo = 1
            ' Set after the converter so the caller's flag decides.
            setUserAuthSettingInf.UserAuthSetting.OverWritePassword = OverWritePassword

            ' A non-empty TrackName means lookup by name; otherwise TrackName is normalised to ""
            ' and TrackID stays 1.
            If (isGoodKey(setUserAuthSettingInf.UserAuthSetting.TrackName) = True) Then
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
            Else
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByNoTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
                setUserAuthSettingInf.UserAuthSetting.TrackName = ""
            End If

            'XMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(setUserAuthSettingInf.UserAuthSetting))

            'Set_UserAuth_Setting
            Dim bRet As Boolean = m_sdk.Set_UserAuth_Setting(setUserAuthSettingInf, ldata, errorNo)
            'OUT パラメータのXMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(ldata))

            ' The first failure ends the loop and the method returns False.
            If errorNo <> 1 Then
                LastSdkError = errorNo
                returnValue = False
                log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)
                Exit For
            Else

                '短縮転写後、元データを、TmpTableへ移行する。
                'User IDをTMPTable用に設定する。
                _userInfo.AuthUserSetting.AuthNo = ldata.AuthNo.ToString
                ' Both the user setting and the counter take the device-assigned number, for
                ' example 7, as a string.
                _userInfo.AuthCounter.AuthNo = ldata.AuthNo.ToString
                log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)
            End If
        Next

        Return returnValue
    End Function

    ''' <summary>
    ''' 一括複製用
    ''' </summary>
    Protected Function RegistUserAuthSettingForBulkCopy(ByVal _UserInfoCollection As CUserInfoCollection _
                                                      , ByVal OverWritePassword As Boolean) As Boolean

        ' 1 means success; the loop treats 3 differently from other failures.
        Dim errorNo As Integer
        Dim returnValue As Boolean

        '--- set user DB
        '   設定データ作成 
        Dim setUserAuthSettingInf As New cSetUserAuthSettingIPData
        Dim ldata As cSetUserAuthSettingOPData

        ldata = New cSetUserAuthSettingOPData

        ' Once a user fails this stays False even if later users succeed.
        returnValue = True

        ' As in RegistUserAuthSettingAsNew, all users are numbered automatically by the device.
        setUserAuthSettingInf.CreateCondition.Auto = True
        setUserAuthSettingInf.CreateCondition.OverWrite = True  'イメージスキャナー設定など上書き実行

        ldata = New cSetUserAuthSettingOPData
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            ' The collection item itself, so successful users get their assigned number written
            ' back.
            Dim _userInfo As CUserInfo = _UserInfoCollection.Item(i)
            CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), setUserAuthSettingInf.UserAuthSetting)

            '認証番号指定なし=自動
            setUserAuthSettingInf.CreateCondition.Auto = True
            '再利用されそうな認証番号1で実行
            setUserAuthSettingInf.UserAuthSetting.AuthNo = 1
            ' Applied after the converter so it is not overwritten.
            setUserAuthSettingInf.UserAuthSetting.OverWritePassword = OverWritePassword

            ' Non-empty TrackName selects the track by name; otherwise the name is cleared to "".
            If (isGoodKey(setUserAuthSettingInf.UserAuthSetting.TrackName) = True) Then
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
            Else
                setUserAuthSettingInf.UserAuthSetting.TargetTrackType = eTargetTrackType.SpecifiedByNoTrackName
                setUserAuthSettingInf.UserAuthSetting.TrackID = 1
                setUserAuthSettingInf.UserAuthSetting.TrackName = ""
            End If

            'XMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(setUserAuthSettingInf.UserAuthSetting))

            'Set_UserAuth_Setting
            Dim bRet As Boolean = m_sdk.Set_UserAuth_Setting(setUserAuthSettingInf, ldata, errorNo)
            'OUT パラメータのXMLログを出力する
            myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(ldata))

            ' Unlike the other variants, failures do not stop the run: error 3 ends the loop, any
            ' other code is logged and the next user is tried. LastSdkError keeps the last failing
            ' code, for example 5 then 3 leaves 3.
            If errorNo <> 1 Then
                LastSdkError = errorNo
                returnValue = False
                log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)
                ' With errors 2, 3 for users one and two, the first is skipped and the loop stops
                ' at the second, leaving later users unsent.
                If errorNo = 3 Then
                    Exit For
                End If
                Continue For
            Else

                '短縮転写後、元データを、TmpTableへ移行する。
                'User IDをTMPTable用に設定する。
                _userInfo.AuthUserSetting.AuthNo = ldata.AuthNo.ToString
                _userInfo.AuthCounter.AuthNo = ldata.AuthNo.ToString
                log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)
            End If
        Next

        Return returnValue
    End Function


#Region "ユーザー設定関連"
    ''' <summary>
    ''' 渡されたIDの型が文字列型
    ''' </summary>
    ''' <param name="id">検証したいId</param>
    ''' <returns>有効であればtrue, </returns>
    Protected Function isGoodId(ByVal id As String) As Boolean
        ' Rejects Nothing, "" and "0"; any other string passes, including " ", "00" or "-1", since
        ' no numeric parse is made.
        If (IsNothing(id)) Then
            Return False
        End If
        If ("".Equals(id)) Then
            Return False
        End If
        If ("0".Equals(id)) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 渡されたIDの型が数値型
    ''' </summary>
    ''' <param name="id">検証したいId</param>
    ''' <returns>有効であればtrue, </returns>
    Protected Function isGoodId(ByVal id As Short) As Boolean
        ' Zero and negatives are rejected: -1 and 0 give False, 1 gives True.
        If (id <= 0) Then
            Return False
        End If

        Return True
    End Function

    Protected Function isGoodKey(ByVal key As String) As Boolean
        ' Only Nothing and "" fail; a string of spaces such as " " counts as a usable key.
        If (IsNothing(key)) Then
            Return False
        End If
        If ("".Equals(key)) Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' パブリックユーザー設定
    ''' </summary>
    ''' <param name="_publicUserInfo">paramとして渡される設定値</param>
    Protected Function RegistPublicUserSetting(ByVal _publicUserInfo As CUserInfo) As Boolean

        ' 1 means the public user was stored.
        Dim errorNo As Integer

        '--- set
        '   設定データ作成 
        Dim setUserAuthSettingInfo As New cSetUserAuthSettingIPData
        Dim setUserAuthSettingOPData As New cSetUserAuthSettingOPData

        ' Manual numbering, so the authentication number placed by the converter is sent as is.
        setUserAuthSettingInfo.CreateCondition.Auto = False '認証番号指定あり
        setUserAuthSettingInfo.CreateCondition.OverWrite = True  '常に上書き実行
        setUserAuthSettingOPData = New cSetUserAuthSettingOPData


        'コンバータで一度に反映できるように変更。
        CAuthConverter.UpdatePublicUserAuthSettingToSdk(_publicUserInfo, setUserAuthSettingInfo.UserAuthSetting)

        'XMLログを出力する
        myLogger.XmlLog("RegistPublicUserSetting_In", XmlSerializeToString(setUserAuthSettingInfo.UserAuthSetting))

        'SDK-IF呼び出し
        Dim bRet As Boolean = m_sdk.Set_UserAuth_Setting(setUserAuthSettingInfo, setUserAuthSettingOPData, errorNo)
        'OUT パラメータのXMLログを出力する
        myLogger.XmlLog("RegistPublicUserSetting_Out", XmlSerializeToString(setUserAuthSettingOPData))

        ' A single call; any code other than 1 is recorded in LastSdkError and returns False.
        If errorNo = 1 Then
            log("RegistPublicUserSetting", True)
        Else
            LastSdkError = errorNo
            log("RegistPublicUserSetting", False)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' ユーザー台帳上の各ユーザーカウンターのカウント数を置き換え
    ''' </summary>
    ''' <param name="_UserInfoCollection">認証情報コレクション</param>
    ''' <returns>成功したか否か</returns>
    ''' <remarks>
    ''' BackUpとして、一時テーブルに現在の値を保存する
    ''' </remarks>
    Protected Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        ' 1 means the counter was written.
        Dim errorNo As Integer
        Dim returnValue As Boolean

        '------ SetUserCounter_KM
        '設定データ作成
        Dim ipData As New cSetUserCounterIPData_KM
        Dim OPData As New cSetUserCounterOPData_KM

        returnValue = True

        '対象のユーザーがいない場合は、動作終了
        If (_UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0) Then
            Return True
        End If

        ' Backup mode and password are set once and apply to every user's counter write.
        ipData.BackUp = True
        ipData.BackUpPassword = BACKUP_PASSWORD
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            ' A fresh output object each pass keeps one user's response out of the next log entry.
            OPData = New cSetUserCounterOPData_KM
            ' Only the SetUserCounterInf part of the shared request is refreshed per user.
            CAuthConverter.UpdateUserCounterToSdk(_UserInfoCollection.Item(i), ipData.SetUserCounterInf)

            'XMLログを出力する
            myLogger.XmlLog("SetUserCounter_In", XmlSerializeToString(ipData.SetUserCounterInf))

            'SDK-IF呼び出し
            Dim bRet As Boolean = m_sdk.Set_User_Counter_KM(ipData, OPData, errorNo)

            'OUT パラメータのXMLログを出力する
            myLogger.XmlLog("SetUserCounter_Out", XmlSerializeToString(OPData))

            ' Stops at the first failure; counters already written stay on the device.
            If errorNo <> 1 Then
                LastSdkError = errorNo
                returnValue = False
                log("SetUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                Exit For
            Else
                log("SetUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
            End If
        Next
        Return returnValue
    End Function


    ''' <summary>
    ''' ユーザー台帳上の各ユーザーの認証データの設定  
    ''' </summary>
    ''' <param name="_UserInfoCollection">認証情報コレクション</param>
    ''' <returns>成功したか否か</returns>
    Protected Function SetUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        ' 1 means the auth data was stored.
        Dim errorNo As Integer
        Dim returnValue As Boolean

        '------ SetUserAuthData
        '設定データ作成
        Dim ipData As New cSetUserAuthDataIPData
        Dim OPData As New cSetUserAuthDataOPData

        returnValue = True

        '対象のユーザーがいない場合は、動作終了
        If (_UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0) Then
            Return True
        End If

        ' Only BiometricAuth and CardAuth lead to writes; any other method returns True without
        ' sending anything, since only those two map to eDeviceAuthMethod values.
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth")) Then
            ipData.SetUserAuthDataInf.DeviceAuthMethod = eDeviceAuthMethod.Biometric
        ElseIf (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
            ipData.SetUserAuthDataInf.DeviceAuthMethod = eDeviceAuthMethod.CardAuth
        Else
            Return True
        End If

        For i As Integer = 0 To _UserInfoCollection.Count - 1
            Dim _userInfo As CUserInfo = _UserInfoCollection.Item(i)

            ' Users without auth data (Nothing or "") are skipped silently and do not affect the
            ' result.
            If (_userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(_userInfo.UserAuthData.AuthData)) Then
                Continue For
            End If

            ' The converter fills the shared SetUserAuthDataInf; DeviceAuthMethod was set before
            ' the loop and applies to all users.
            CAuthConverter.UpdateUserAuthDataToSdk(_userInfo, ipData.SetUserAuthDataInf)
            'XMLログを出力する
            myLogger.XmlLog("SetUserAuthData_In", XmlSerializeToString(ipData.SetUserAuthDataInf))

            'SDK-IF呼び出し
            Dim bRet As Boolean = m_sdk.Set_UserAuthData(ipData, OPData, errorNo)

            'OUT パラメータのXMLログを出力する
            myLogger.XmlLog("SetUserAuthData_Out", XmlSerializeToString(OPData))

            ' The first failure stops the loop and returns False; skipped users never fail.
            If errorNo <> 1 Then
                LastSdkError = errorNo
                returnValue = False
                log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                Exit For
            Else
                log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
            End If
        Next

        Return returnValue
    End Function


    ''' <summary>
    ''' ユーザー台帳上の特定ユーザーカウンタ-のカウンタ値を削除
    ''' 内部変数「IsExecuteCounterClear」がTRUEのユーザーを対象とする
    ''' </summary>
    ''' <param name="_UserInfoCollection">認証情報コレクション</param>
    ''' <returns>成功したか否か</returns>
    Protected Function ClearUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        Dim errorNo As Integer
        ' Starts True so a collection with no flagged users succeeds without an SDK call.
        Dim returnValue As Boolean = True

        '対象のユーザーがいない場合は、動作終了
        If (_UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0) Then
            Return True
        End If

        '--- ClearUserCounter
        Dim clearCounterData As New cClearUserCounterIPData

        ' AllItem False limits each clear to the one user named by AuthNo; UserType is fixed for
        ' every request.
        clearCounterData.AllItem = False
        clearCounterData.UserType = eCounterUserType.User    '「01」＝ユーザー
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            ' Only users flagged with IsExecuteCounterClear are cleared; the others are passed
            ' over without logging.
            If (_UserInfoCollection.Item(i).IsExecuteCounterClear) Then

                ' Convert.ToInt16 raises FormatException on a non-numeric AuthNo such as "abc" and
                ' OverflowException on a value such as "40000", so those reach the caller as
                ' exceptions.
                clearCounterData.AuthNo = Convert.ToInt16(_UserInfoCollection.Item(i).AuthUserSetting.AuthNo)

                'XMLログを出力する
                myLogger.XmlLog("ClearUserCounter", XmlSerializeToString(clearCounterData))

                'SDK-IF呼び出し
                Dim bRet As Boolean = m_sdk.Clear_User_Counter(clearCounterData, errorNo)

                ' The first failure ends the loop; counters cleared before it stay cleared.
                If errorNo <> 1 Then
                    LastSdkError = errorNo
                    returnValue = False
                    log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    Exit For
                Else
                    log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                End If
            End If

        Next

        Return returnValue
    End Function
#End Region

#Region "トラック設定"
    ''' <summary>
    ''' トラック設定追加(既存)
    ''' </summary>
    ''' <param name="_TrackInfoCollection">Trackコレクション</param>
    ''' <returns>成功したか否か</returns>
    Protected Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        ' 1 means the track was stored.
        Dim errorno As Integer
        Dim result As Boolean

        '--- set user DB
        '   設定データ作成 
        Dim setTrackSettingInfo As New cSetTrackSettingIPData

        Dim setTrackSettingOPData As New cSetTrackSettingOPData
        result = True

        '対象のTrackがいない場合は、動作終了
        If (_TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0) Then
            Return True
        End If

        setTrackSettingInfo.CreateCondition.Auto = False '他人チェックあり=手動設定
        ' OverWrite stays True for every track; Auto is reset inside the loop.
        setTrackSettingInfo.CreateCondition.OverWrite = True

        setTrackSettingOPData = New cSetTrackSettingOPData
        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            ' Used only for the ID check and for logging; the converter reads the collection item.
            Dim _TrackInfo As CTrackInfo = _TrackInfoCollection.Item(i).Copy

            CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), setTrackSettingInfo.TrackSetting)
            ' Set after the converter so every track is sent with its password enabled.
            setTrackSettingInfo.TrackSetting.EnableTrackPassword = True
            ' Reset each pass so an automatic choice made for the previous track does not carry
            ' over to this one.
            setTrackSettingInfo.CreateCondition.Auto = False

            ' A TrackID of Nothing, "0" or "" gives automatic numbering with 1 sent; any other
            ' value, for example "4", keeps manual numbering with the converter's ID.
            If Not (_TrackInfo.TrackSetting.TrackID Is Nothing) Then
                If _TrackInfo.TrackSetting.TrackID.Equals("0") _
                    OrElse _TrackInfo.TrackSetting.TrackID.Equals("") Then
                    setTrackSettingInfo.CreateCondition.Auto = True
                    setTrackSettingInfo.TrackSetting.TrackID = 1
                End If
            Else
                setTrackSettingInfo.CreateCondition.Auto = True
                setTrackSettingInfo.TrackSetting.TrackID = 1
            End If

            'XMLログを出力する
            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(setTrackSettingInfo))

            'Set_Track_Setting
            Dim bRet As Boolean = m_sdk.Set_Track_Setting(setTrackSettingInfo, setTrackSettingOPData, errorno)
            'OUT パラメータのXMLログを出力する
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(setTrackSettingOPData))


            ' The first failing track ends the loop and the method returns False.
            If errorno <> 1 Then
                LastSdkError = errorno
                result = False
                ' The log shows TrackName when it is non-empty, falling back to TrackInfo so
                ' unnamed tracks can still be told apart.
                If Not (_TrackInfo.TrackSetting.TrackName Is Nothing) AndAlso Not (_TrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackInfo)
                End If
                Exit For
            Else
                ' Success uses the same TrackName-or-TrackInfo choice for the log entry.
                If Not (_TrackInfo.TrackSetting.TrackName Is Nothing) AndAlso Not (_TrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackInfo)
                End If
            End If
        Next
        Return result
    End Function
#End Region

End Class
End Namespace

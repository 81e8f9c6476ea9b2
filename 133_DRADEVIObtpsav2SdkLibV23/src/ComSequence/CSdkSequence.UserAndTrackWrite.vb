' Writes user-authentication settings, the public-user setting, track settings and their counters
' to the device through m_sdk, one SDK call per item. Each method fills a single reused input
' object for the current item through Converter.CAuthConverter, logs the input and output as XML
' through myLogger, and checks the SDK error code. When a call fails, the method stores that code
' in LastSdkError and returns False. Methods that let the device pick the number write the number
' it returns (op.AuthNo or op.TrackNo) back into the item as a string. ClearUserCounter parses
' AuthUserSetting.AuthNo, which the user-registration methods fill from the device reply, so for
' newly created users it can only target them after registration has run.
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace ComSequence
Partial Public Class CSdkSequence


#Region "プロトコル(ユーザーアカウント) - 設定ユーザー情報をプリンタに登録　※ 新規用"
    ''' <summary>
    ''' Registers every user in the collection in order and stops at the first failure, so the users
    ''' after a failing one are never sent. Returns True only if every call reports NON; an empty
    ''' collection makes no SDK call and returns True.
    ''' </summary>
    Protected Function RegistUserAuthSettingAsNew(ByVal _UserInfoCollection As CUserInfoCollection,
                                                  ByVal OverWritePassword As Boolean) As Boolean

        Dim rtn As Boolean = True

        'UserAuthSettingをスキャナーに登録する
        Dim ip As New cSetUserAuthSettingIPData
        Dim op As New cSetUserAuthSettingOPData
        ' OverWrite stays True for the whole loop. Auto is also set again inside the loop, after
        ' the converter has refilled UserAuthSetting.
        ip.CreateCondition.Auto = True
        ip.CreateCondition.OverWrite = True
        op = New cSetUserAuthSettingOPData

        ' One ip object is reused for every user, so each field that must differ per user is
        ' assigned again after the converter runs.
        For idx As Integer = 0 To _UserInfoCollection.Count - 1

            Dim info As CUserInfo = _UserInfoCollection.Item(idx)
            'SetUserAuthSettingに登録するデータをIPへ登録
            Converter.CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(idx), ip.UserAuthSetting)
            ip.CreateCondition.Auto = True
            ' With Auto True, the AuthNo of 1 only fills the field; the number actually used comes
            ' back in op.AuthNo.
            ip.UserAuthSetting.AuthNo = 1
            ip.UserAuthSetting.OverWritePassword = OverWritePassword

            ' A non-empty TrackName links the user to a track by name. Otherwise the link is by
            ' number, and TrackName is set to "" so that a Nothing value is not sent. TrackID is 1
            ' in both branches.
            If isGoodKey(ip.UserAuthSetting.TrackName) Then
                ip.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackName
                ip.UserAuthSetting.TrackID = 1
            Else
                ip.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackNo
                ip.UserAuthSetting.TrackID = 1
                ip.UserAuthSetting.TrackName = ""
            End If

            Dim ret As Integer
            Dim err As Integer

            myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(ip.UserAuthSetting))
            ret = m_sdk.Set_UserAuth_Setting(ip, op, err)
            myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(op))

            ' Only the err output decides success here.
            If err <> eSetUserAuthSettingError.NON Then
                LastSdkError = err
                rtn = False
                log("RegistUserAuthSetting", False, info.AuthUserSetting.UserName)
                Exit For
            Else
                ' The device-assigned number is stored on both the setting and the counter parts
                ' of the same CUserInfo, for example op.AuthNo 7 becomes "7" in both.
                ' SetUserCounter and ClearUserCounter work from these values later.
                info.AuthUserSetting.AuthNo = op.AuthNo.ToString
                info.AuthCounter.AuthNo = op.AuthNo.ToString
                log("RegistUserAuthSetting", True, info.AuthUserSetting.UserName)
            End If
        Next
        Return rtn

    End Function

    ''' <summary>
    ''' ユーザー情報登録(一括コピー用)
    ''' </summary>
    Protected Function RegistUserAuthSettingForBulkCopy(ByVal _UserInfoCollection As CUserInfoCollection,
                                                        ByVal OverWritePassword As Boolean) As Boolean

        Dim rtn As Boolean = True

        'UserAuthSettingをスキャナーに登録する
        Dim ip As New cSetUserAuthSettingIPData
        Dim op As New cSetUserAuthSettingOPData
        ip.CreateCondition.Auto = True
        ip.CreateCondition.OverWrite = True
        op = New cSetUserAuthSettingOPData

        ' Same per-user steps as RegistUserAuthSettingAsNew, but a failure does not end the loop
        ' unless it is INVALID_USERNAME. The result is False if any user failed, and LastSdkError
        ' then holds the code of the last failure seen.
        For idx As Integer = 0 To _UserInfoCollection.Count - 1

            Dim info As CUserInfo = _UserInfoCollection.Item(idx)
            'SetUserAuthSettingに登録するデータをIPへ登録
            Converter.CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(idx), ip.UserAuthSetting)
            ip.CreateCondition.Auto = True
            ip.UserAuthSetting.AuthNo = 1
            ip.UserAuthSetting.OverWritePassword = OverWritePassword

            If isGoodKey(ip.UserAuthSetting.TrackName) Then
                ip.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackName
                ip.UserAuthSetting.TrackID = 1
            Else
                ip.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackNo
                ip.UserAuthSetting.TrackID = 1
                ip.UserAuthSetting.TrackName = ""
            End If

            Dim ret As Integer
            Dim err As Integer

            myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(ip.UserAuthSetting))
            ret = m_sdk.Set_UserAuth_Setting(ip, op, err)
            myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(op))

            ' A failed user keeps whatever AuthNo it had before, because the write-back below runs
            ' only on success.
            If err <> eSetUserAuthSettingError.NON Then
                LastSdkError = err
                rtn = False
                log("RegistUserAuthSetting", False, info.AuthUserSetting.UserName)
                ' An invalid user name stops the copy. Any other error is logged, and the next
                ' user is still tried.
                If err = eSetUserAuthSettingError.INVALID_USERNAME Then
                    Exit For
                End If
            Else
                info.AuthUserSetting.AuthNo = op.AuthNo.ToString
                info.AuthCounter.AuthNo = op.AuthNo.ToString
                log("RegistUserAuthSetting", True, info.AuthUserSetting.UserName)
            End If
        Next
        Return rtn

    End Function

    ''' <summary>
    ''' Only strictly positive numbers count as valid, so 0 and any negative value give False.
    ''' </summary>
    Protected Function isGoodId(ByVal id As Int16) As Boolean

        If id > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The comparisons are exact: "0" is rejected, but "00" or " " is accepted.
    ''' </summary>
    Protected Function isGoodId(ByVal id As String) As Boolean

        If id Is Nothing Then Return False
        If "".Equals(id) Then Return False
        If "0".Equals(id) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Only Nothing and "" are rejected, so a key of only spaces counts as good.
    ''' RegistUserAuthSetting* use this to choose name-based or number-based track linking.
    ''' </summary>
    Protected Function isGoodKey(ByVal key As String) As Boolean

        If key Is Nothing Then Return False
        If "".Equals(key) Then Return False
        Return True
    End Function
#End Region


#Region "プロトコル(公開ユーザー) - 公開ユーザー設定をプリンタに登録"
    ''' <summary>
    ''' Sends the single public-user setting in one call and returns False with LastSdkError set if
    ''' the device reports an error.
    ''' </summary>
    Protected Function RegistPublicUserSetting(ByVal _publicUserInfo As CUserInfo) As Boolean

        'UserAuthSettingをスキャナーに登録する
        Dim ip As New cSetUserAuthSettingIPData

        Dim op As New cSetUserAuthSettingOPData
        ' Unlike the per-user registration, Auto is False here, and the converter's values are
        ' sent without any later field overrides.
        ip.CreateCondition.Auto = False
        ip.CreateCondition.OverWrite = True
        op = New cSetUserAuthSettingOPData

        'SetUserAuthSettingに登録するデータをIPへ登録
        Converter.CAuthConverter.UpdatePublicUserAuthSettingToSdk(_publicUserInfo, ip.UserAuthSetting)
        Dim ret As Integer
        Dim err As Integer
        myLogger.XmlLog("RegistPublicUserSetting_In", XmlSerializeToString(ip.UserAuthSetting))
        ret = m_sdk.Set_UserAuth_Setting(ip, op, err)
        myLogger.XmlLog("RegistPublicUserSetting_Out", XmlSerializeToString(op))

        If err = eSetUserAuthSettingError.NON Then
            log("RegistPublicUserSetting", True)
        Else
            LastSdkError = err
            log("RegistPublicUserSetting", False)
            Return False
        End If
        Return True
    End Function

#End Region

#Region "プロトコル - ユニバーサル認証ユーザー"

    ''' <summary>
    ''' Writes counter values for each user in order and stops at the first error. A Nothing or
    ''' empty collection returns True without calling the SDK.
    ''' </summary>
    Protected Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        Dim blRet As Boolean = True

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If
        Dim err As Integer

        Dim ip As New cSetUserCounterIPData_KM
        ' The backup flag and BACKUP_PASSWORD are set once. Only SetUserCounterInf is refilled for
        ' each user.
        ip.BackUp = True
        ip.BackUpPassword = BACKUP_PASSWORD
        Dim op As New cSetUserCounterOPData_KM
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            ' A fresh output object is made for every call, so values from the previous user's
            ' reply cannot show up in this user's logged output.
            op = New cSetUserCounterOPData_KM
            'SetUserCounterに登録するデータをIPへ登録
            Converter.CAuthConverter.UpdateUserCounterToSdk(_UserInfoCollection.Item(i), ip.SetUserCounterInf)
            myLogger.XmlLog("SetUserCounter_In", XmlSerializeToString(ip.SetUserCounterInf))
            Dim ret As Integer = Me.m_sdk.Set_User_Counter_KM(ip, op, err)
            myLogger.XmlLog("SetUserCounter_Out", XmlSerializeToString(op))
            If err <> eSetUserCounterError.NON Then
                LastSdkError = err
                blRet = False
                log("SetUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                Exit For
            Else
                log("SetUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
            End If
        Next
        Return blRet
    End Function

    ''' <summary>
    ''' Clears the name counter of each user whose IsExecuteCounterClear is set, and stops at the
    ''' first error. The result is True if no user is flagged or the collection is Nothing or empty.
    ''' </summary>
    Protected Function ClearUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        Dim blRet As Boolean = True

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim err As Integer
        Dim ip As cClearUserCounterIPData
        ' AllItem False, together with the NameCounter type, limits each clear to the single
        ' AuthNo set below.
        ip.AllItem = False
        ip.UserType = eCounterUserType.NameCounter
        For i As Integer = 0 To _UserInfoCollection.Count - 1
            If _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                ' Convert.ToInt16 turns "12" into 12. It throws for text that is not a number or
                ' that lies outside -32768..32767, and an AuthNo of Nothing becomes 0.
                ip.AuthNo = Convert.ToInt16(_UserInfoCollection.Item(i).AuthUserSetting.AuthNo)
                myLogger.XmlLog("ClearUserCounter", XmlSerializeToString(ip))
                Dim ret As Boolean = Me.m_sdk.Clear_User_Counter(ip, err)
                If err <> eClearUserCounterError.NON Then
                    LastSdkError = err
                    blRet = False
                    log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    Exit For
                Else
                    log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                End If
            End If

        Next
        Return blRet
    End Function
#End Region

#Region "プロトコル(部門管理番号・ユーザー) - 設定部門管理番号・ユーザー情報をプリンタに登録"
    ''' <summary>
    ''' Registers or updates each track in order and stops at the first failure. Whether the device
    ''' creates a new track is decided per item by its TrackID.
    ''' </summary>
    Protected Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

        Dim err As Integer
        Dim ret As Integer
        Dim rtn As Boolean = True

        Dim ip As New cSetTrackSettingIPData
        Dim op As New cSetTrackSettingOPData

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ip.CreateCondition.Auto = False
        ip.CreateCondition.OverWrite = True
        op = New cSetTrackSettingOPData
        Dim trackinfo As CTrackInfo
        For i As Integer = 0 To _TrackInfoCollection.Count - 1

            ' The copy is used only to choose the log label, while the converter reads the
            ' collection item itself. No device-assigned number is written back in this method.
            trackinfo = _TrackInfoCollection.Item(i).Copy
            'SetTrackSettingに登録するデータをIPへ登録
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), ip.TrackSetting)
            ip.TrackSetting.EnableTrackPassword = True
            ' A TrackID of Nothing, "0" or "" means a new track: Auto becomes True and TrackID 1
            ' only fills the field. Any other ID, for example "4", keeps Auto False and the ID the
            ' converter wrote.
            If trackinfo.TrackSetting.TrackID Is Nothing OrElse trackinfo.TrackSetting.TrackID.Equals("0") OrElse trackinfo.TrackSetting.TrackID.Equals("") Then
                ip.CreateCondition.Auto = True
                ip.TrackSetting.TrackID = 1
            Else
                ip.CreateCondition.Auto = False
            End If
            ' Unlike RegistTrackSettingAsNew, the whole ip is logged, so CreateCondition is
            ' visible in the log.
            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(ip))
            ret = m_sdk.Set_Track_Setting(ip, op, err)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(op))

            If err <> eSetTrackSettingError.NON Then
                LastSdkError = err
                rtn = False
                ' The log names the track by TrackName when it is non-empty and falls back to
                ' TrackInfo otherwise. The same rule repeats in every track method below.
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackInfo)
                End If
                Exit For
            Else
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackInfo)
                End If
            End If
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Same flow as RegistTrackSetting, but the choice to create a new track comes from the item's
    ''' EditFlag instead of its TrackID.
    ''' </summary>
    Protected Function RegistTrackSettingForDetail(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

        Dim err As Integer
        Dim ret As Integer
        Dim rtn As Boolean = True

        Dim ip As New cSetTrackSettingIPData
        Dim op As New cSetTrackSettingOPData

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ip.CreateCondition.Auto = False
        ip.CreateCondition.OverWrite = True
        op = New cSetTrackSettingOPData
        Dim trackinfo As CTrackInfo
        For i As Integer = 0 To _TrackInfoCollection.Count - 1

            trackinfo = _TrackInfoCollection.Item(i).Copy
            'SetTrackSettingに登録するデータをIPへ登録
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), ip.TrackSetting)
            ip.TrackSetting.EnableTrackPassword = True
            ' Only items marked Appended are created with Auto True. An item with an existing
            ' TrackID is still updated in place, and an unmarked item with TrackID "0" is sent
            ' with Auto False.
            If _TrackInfoCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Appended Then
                ip.CreateCondition.Auto = True
                ip.TrackSetting.TrackID = 1
            Else
                ip.CreateCondition.Auto = False
            End If
            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(ip))
            ret = m_sdk.Set_Track_Setting(ip, op, err)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(op))

            If err <> eSetTrackSettingError.NON Then
                LastSdkError = err
                rtn = False
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackInfo)
                End If
                Exit For
            Else
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackInfo)
                End If
            End If
        Next
        Return rtn
    End Function


    ''' <summary>
    ''' Creates every track as new, with Auto always True, and stops at the first failure. On
    ''' success the number chosen by the device is written back to the item.
    ''' </summary>
    Protected Function RegistTrackSettingAsNew(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

        Dim err As Integer
        Dim ret As Integer
        Dim rtn As Boolean = True

        Dim ip As New cSetTrackSettingIPData
        Dim op As New cSetTrackSettingOPData

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ip.CreateCondition.Auto = True
        ip.CreateCondition.OverWrite = True
        op = New cSetTrackSettingOPData
        Dim trackinfo As CTrackInfo
        For i As Integer = 0 To _TrackInfoCollection.Count - 1

            ' Here trackinfo is the item returned by the collection, not a Copy, and the
            ' write-back below is made on it.
            trackinfo = _TrackInfoCollection.Item(i)
            'SetTrackSettingに登録するデータをIPへ登録
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), ip.TrackSetting)
            ip.CreateCondition.Auto = True
            ip.TrackSetting.TrackID = 1
            ip.TrackSetting.EnableTrackPassword = True
            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(ip.TrackSetting))
            ret = m_sdk.Set_Track_Setting(ip, op, err)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(op))

            If err <> eSetTrackSettingError.NON Then
                LastSdkError = err
                rtn = False
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackInfo)
                End If
                Exit For
            Else
                ' Both TrackSetting.TrackID and TrackCounter.TrackID get the returned number, for
                ' example op.TrackNo 3 becomes "3". SetTrackCounter then works with the same item.
                trackinfo.TrackSetting.TrackID = op.TrackNo.ToString
                trackinfo.TrackCounter.TrackID = op.TrackNo.ToString
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackInfo)
                End If
            End If
        Next
        Return rtn
    End Function


    ''' <summary>
    ''' トラック情報登録(一括コピー用)
    ''' </summary>
    Protected Function RegistTrackSettingForBulkCopy(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

        Dim err As Integer
        Dim ret As Integer
        Dim rtn As Boolean = True

        ' Bulk-copy form of RegistTrackSettingAsNew: every track is created as new and gets its
        ' number written back, but a failed track does not stop the loop unless the device is out
        ' of track capacity.
        Dim ip As New cSetTrackSettingIPData
        Dim op As New cSetTrackSettingOPData

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        '新規登録の場合は連番が必要なのでAutoを1にする
        '名称が等しいものは上書きするのでOverwrite1にする
        ip.CreateCondition.Auto = True
        ip.CreateCondition.OverWrite = True
        op = New cSetTrackSettingOPData
        Dim trackinfo As CTrackInfo
        For i As Integer = 0 To _TrackInfoCollection.Count - 1

            '部門登録するデータ
            trackinfo = _TrackInfoCollection.Item(i)

            '部門管理番号IPデータを取得
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), ip.TrackSetting)

            '連番を持たせる
            ip.CreateCondition.Auto = True
            ip.TrackSetting.TrackID = 1
            ip.TrackSetting.EnableTrackPassword = True

            '部門登録
            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(ip.TrackSetting))
            ret = m_sdk.Set_Track_Setting(ip, op, err)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(op))

            If err <> eSetTrackSettingError.NON Then
                LastSdkError = err
                rtn = False
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, trackinfo.TrackSetting.TrackInfo)
                End If
                ' Running out of capacity ends the loop, since no later track could be stored
                ' either. Any other error moves on to the next track, and the result stays False.
                If err <> eSetTrackSettingError.OUT_OF_TRACK_CAPACITY Then
                    Continue For
                Else
                    Exit For
                End If

            Else
                trackinfo.TrackSetting.TrackID = op.TrackNo.ToString
                trackinfo.TrackCounter.TrackID = op.TrackNo.ToString
                If Not ((trackinfo.TrackSetting.TrackName Is Nothing) OrElse _
                        (trackinfo.TrackSetting.TrackName.Equals(""))) Then
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, trackinfo.TrackSetting.TrackInfo)
                End If
            End If
        Next
        Return rtn
    End Function

#End Region


#Region "プロトコル - 部署管理ユーザー"

    ''' <summary>
    ''' Writes counter values for each track in order, with backup enabled through BACKUP_PASSWORD,
    ''' and stops at the first error. A Nothing or empty collection returns True without calling the
    ''' SDK.
    ''' </summary>
    Protected Function SetTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        Dim blRet As Boolean = True

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If
        Dim err As Integer

        Dim ip As New cSetTrackCounterIPData_KM
        Dim op As New cSetTrackCounterOPData_KM
        ip.BackUp = True
        ip.BackUpPassword = BACKUP_PASSWORD
        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            ' A new output object for every track keeps earlier replies out of this track's logged
            ' output.
            op = New cSetTrackCounterOPData_KM
            'SetTrackCounterに登録するデータをIPへ登録
            Converter.CAuthConverter.UpdateTrackCounterToSdk(_TrackInfoCollection.Item(i), ip.SetTrackCounterInf)
            myLogger.XmlLog("SetTrackCounter_In", XmlSerializeToString(ip.SetTrackCounterInf))
            Dim ret As Integer = Me.m_sdk.Set_Track_Counter_KM(ip, op, err)
            myLogger.XmlLog("SetTrackCounter_Out", XmlSerializeToString(op))
            If err <> eSetTrackCounterError.NON Then
                LastSdkError = err
                blRet = False
                ' On both failure and success, the track is named by TrackName when it is set and
                ' by TrackInfo otherwise.
                If Not ((_TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing) OrElse _
                        (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals(""))) Then
                    log("SetTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                Else
                    log("SetTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                End If
                Exit For
            Else
                If Not ((_TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing) OrElse _
                        (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals(""))) Then
                    log("SetTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                Else
                    log("SetTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                End If
            End If
        Next
        Return blRet
    End Function

#End Region

End Class
End Namespace

' Pushes user-authentication settings, track settings and their counters from the caller's
' collections to the device through m_sdk, with one SDK call per item. Each method fills one
' reused request object through Converter.CAuthConverter, adjusts the creation flags, logs request
' and response as XML, and then judges success only by the lastError out value. A failure stores
' its code in LastSdkError and makes the method return False. Most loops stop at the first
' failure, but the bulk-copy variants keep going unless the error is CounterCornerError.
' RegistUserAuthSettingForBulkCopy, RegistTrackSettingAsNew and RegistTrackSettingForBulkCopy
' write the device-returned AuthNo or TrackNo back into the caller's items, which the
' clear-counter methods later read as Int16 IDs.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.OpenApiSDKv3
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Namespace ComSequence
Partial Public Class CSdkSequence
#Region "Member Variables"
#End Region

#Region "Protected Method Variables"

#End Region

#Region "Methods"

#Region "User Auth Setting"
    ''' <summary>
    ''' Registers every user as a new auto-numbered entry, keeps going after ordinary errors, and
    ''' returns True only if no call failed. An empty collection returns True with no SDK call.
    ''' Unlike the other loops here, it does not check for Nothing.
    ''' </summary>
    Protected Function RegistUserAuthSettingForBulkCopy(_UserInfoCollection As CUserInfoCollection, OverWritePassword As Boolean) As Boolean

        ' Starts True and is only ever set to False, so one failed user makes the whole result
        ' False even if later users succeed.
        Dim boRtn As Boolean = True
        Dim result As Integer
        Dim lastError As Integer
        ' Both the request and cuaopd are created once and shared by every call in the loop; the
        ' converter overwrites UserAuthSetting on each pass.
        Dim cuaipd As New Outer.Struct.cSetUserAuthSettingIPData
        Dim cuaopd As New Outer.Struct.cSetUserAuthSettingOPData

        ' Variable initialization
        cuaipd = New Outer.Struct.cSetUserAuthSettingIPData
        cuaipd.CreateCondition.Auto = True
        cuaipd.CreateCondition.OverWrite = True
        cuaopd = New Outer.Struct.cSetUserAuthSettingOPData

        For i As Integer = 0 To _UserInfoCollection.Count - 1
            Dim userInfo As CUserInfo = _UserInfoCollection.Item(i)

            ' 更新データ設定、SDK実行
            Converter.CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), cuaipd.UserAuthSetting)
            ' Reasserted after the converter runs, so every user is sent with Auto True and AuthNo
            ' 1, whatever AuthNo the converter copied in.
            cuaipd.CreateCondition.Auto = True
            cuaipd.UserAuthSetting.AuthNo = 1

            cuaipd.UserAuthSetting.OverWritePassword = OverWritePassword
            ' Picks how the user is tied to a track. If TrackName is "Sales", the target is by
            ' name. If TrackName is Nothing or "", the target is by ID, and the name is forced to
            ' "" so Nothing is never sent. TrackID is 1 either way.
            If isGoodKey(cuaipd.UserAuthSetting.TrackName) Then
                cuaipd.UserAuthSetting.TargetTrackType = Struct.eTargetTrackType.Name
                cuaipd.UserAuthSetting.TrackID = 1
            Else
                cuaipd.UserAuthSetting.TargetTrackType = Struct.eTargetTrackType.ID
                cuaipd.UserAuthSetting.TrackID = 1
                cuaipd.UserAuthSetting.TrackName = ""
            End If

            myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(cuaipd.UserAuthSetting))
            ' The returned value in result is not consulted; only lastError decides the outcome
            ' below.
            result = m_sdk.Set_UserAuth_Setting(cuaipd, cuaopd, lastError)
            myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(cuaopd))

            ' 結果確認
            If lastError <> Enums.EOutCommandResult.Success Then
                LastSdkError = lastError
                boRtn = False
                log("RegistUserAuthSetting", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                ' Only CounterCornerError ends the loop. For users A, B and C where B fails with
                ' any other code, C is still sent, the method returns False, and LastSdkError
                ' holds B's code. If several calls fail, LastSdkError keeps the last failure's
                ' code.
                If lastError = Enums.EOutCommandResult.CounterCornerError Then
                    Exit For
                End If
            Else
                ' Copies the device-assigned number into both the setting and the counter record
                ' so they agree. ClearUserCounter later converts AuthUserSetting.AuthNo to Int16.
                _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = cuaopd.AuthNo.ToString()
                _UserInfoCollection.Item(i).AuthCounter.AuthNo = cuaopd.AuthNo.ToString()
                log("RegistUserAuthSetting", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
            End If
        Next

        Return boRtn
    End Function


    ''' <summary>
    ''' Only positive values pass: 5 gives True, while 0 and -1 give False.
    ''' </summary>
    Protected Function isGoodId(id As Short) As Boolean
        If id > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rejects Nothing, "" and exactly "0". There is no trimming or parsing, so "00" and " " both
    ''' pass.
    ''' </summary>
    Protected Function isGoodId(id As String) As Boolean
        If id Is Nothing Then
            Return False
        End If
        If "".Equals(id) Then
            Return False
        End If
        If "0".Equals(id) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rejects only Nothing and "". A whitespace-only name such as " " counts as good and selects
    ''' name targeting above.
    ''' </summary>
    Protected Function isGoodKey(key As String) As Boolean
        If key Is Nothing Then
            Return False
        End If
        If "".Equals(key) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sends the single public-user setting with Auto False and OverWrite True, so no number is
    ''' auto-assigned and nothing is written back. It returns False after recording LastSdkError on
    ''' failure.
    ''' </summary>
    Protected Function RegistPublicUserSetting(_publicUserInfo As CUserInfo) As Boolean
        Dim result As Integer = Nothing
        Dim lastError As Integer
        Dim cuaipd As New Outer.Struct.cSetUserAuthSettingIPData
        cuaipd = New Outer.Struct.cSetUserAuthSettingIPData
        cuaipd.CreateCondition.Auto = False
        cuaipd.CreateCondition.OverWrite = True
        Dim cuaopd As New Outer.Struct.cSetUserAuthSettingOPData
        cuaopd = New Outer.Struct.cSetUserAuthSettingOPData

        ' 更新データ設定、SDK実行
        Converter.CAuthConverter.UpdatePublicUserAuthSettingToSdk(_publicUserInfo, cuaipd.UserAuthSetting)

        myLogger.XmlLog("RegistPublicUserSetting_In", XmlSerializeToString(cuaipd.UserAuthSetting))
        result = m_sdk.Set_UserAuth_Setting(cuaipd, cuaopd, lastError)
        myLogger.XmlLog("RegistPublicUserSetting_Out", XmlSerializeToString(cuaopd))

        ' 結果確認
        If lastError <> Enums.EOutCommandResult.Success Then
            LastSdkError = lastError
            log("RegistPublicUserSetting", False)
            Return False
        End If
        log("RegistPublicUserSetting", True)

        Return True
    End Function

#End Region

#Region "User Counter"
    ''' <summary>
    ''' Writes each user's counter values with the backup flag on and stops at the first failure.
    ''' Users before the failing one are already written; later ones are not attempted.
    ''' </summary>
    Protected Function SetUserCounter(_UserInfoCollection As CUserInfoCollection) As Boolean
        Dim lastError As Integer
        Dim ipd As New Outer.Struct.cSetUserCounterIPData_KM
        ipd = New Outer.Struct.cSetUserCounterIPData_KM

        Dim opd As New Outer.Struct.cSetUserCounterOPData_KM

        ' A Nothing or empty list is treated as nothing to do and reports success.
        Dim boRtn As Boolean = True
        ' リスト未登録
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        ' The backup options are set once and apply to every per-user call, because only
        ' SetUserCounterInf is refilled inside the loop.
        ipd.BackUp = True
        ipd.BackUpPassword = BACKUP_PASSWORD

        For i As Integer = 0 To _UserInfoCollection.Count - 1
            ' A fresh output object per user means each logged response comes from the current
            ' call only.
            opd = New Outer.Struct.cSetUserCounterOPData_KM

            ' 更新データ設定、SDK実行
            Converter.CAuthConverter.UpdateUserCounterToSdk(_UserInfoCollection.Item(i), ipd.SetUserCounterInf)

            myLogger.XmlLog("SetUserCounter_In", XmlSerializeToString(ipd.SetUserCounterInf))
            Dim result = m_sdk.Set_User_Counter_KM(ipd, opd, lastError)
            myLogger.XmlLog("SetUserCounter_Out", XmlSerializeToString(opd))

            ' 結果確認
            If lastError <> Enums.EOutCommandResult.Success Then
                LastSdkError = lastError
                boRtn = False
                ' The loop stops here, so LastSdkError and the log name identify the first failing
                ' user.
                log("SetUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                Exit For
            End If

            log("SetUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
        Next

        Return boRtn
    End Function
#End Region

#Region "Clear User Counter"
    ''' <summary>
    ''' ユーザーカウンタ初期化
    ''' </summary>
    ''' <param name="_UserInfoCollection">ユーザリスト</param>
    ''' <returns>true:成功</returns>
    ''' <remarks></remarks>
    Protected Function ClearUserCounter(_UserInfoCollection As CUserInfoCollection) As Boolean
        ' Clears counters only for users flagged with IsExecuteCounterClear. Unflagged users are
        ' skipped without affecting the result, so a list with no flagged users returns True with
        ' no SDK call.
        Dim boRtn As Boolean = True
        ' リスト未登録
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim lastError As Integer
        Dim clearuc As New Outer.Struct.cClearUserCounterIPData()
        ' AllItem False restricts each call to the one MFP_USER whose AuthNo is set below.
        clearuc.AllItem = False
        clearuc.UserType = Outer.Struct.eCounterUserType.MFP_USER

        For i As Integer = 0 To _UserInfoCollection.Count - 1
            '「カウンタをクリアする」にチェックされていない場合は、
            'カウンタクリアは実行しません。
            If (_UserInfoCollection.Item(i).IsExecuteCounterClear) Then
                ' Convert.ToInt16 turns "25" into 25 and Nothing into 0. Non-numeric text or ""
                ' throws FormatException, and values above 32767 throw OverflowException; neither
                ' is caught here. For newly registered users, this number comes from the
                ' write-back in RegistUserAuthSettingForBulkCopy.
                clearuc.AuthNo = Convert.ToInt16(_UserInfoCollection.Item(i).AuthUserSetting.AuthNo)

                myLogger.XmlLog("ClearUserCounter", XmlSerializeToString(clearuc))
                Dim result As Boolean = m_sdk.Clear_User_Counter(clearuc, lastError)

                ' 結果確認
                If lastError <> Enums.EOutCommandResult.Success Then
                    LastSdkError = lastError
                    boRtn = False
                    log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    ' The first failure ends the loop, and later flagged users are left uncleared.
                    Exit For
                End If

                log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
            End If
        Next

        Return boRtn
    End Function
#End Region

#Region "Track Setting"
    ''' <summary>
    ''' Registers tracks, choosing auto-numbering from each track's existing TrackID, and stops at
    ''' the first failure. The number the device assigns is not written back here.
    ''' </summary>
    Protected Function RegistTrackSetting(_TrackInfoCollection As CTrackInfoCollection) As Boolean
        Dim result As Integer
        Dim lastError As Integer
        Dim cuaipd As Outer.Struct.cSetTrackSettingIPData
        Dim cuaopd As Outer.Struct.cSetTrackSettingOPData

        cuaipd = New Outer.Struct.cSetTrackSettingIPData
        cuaopd = New Outer.Struct.cSetTrackSettingOPData

        Dim boRtn As Boolean = True
        ' リスト未登録
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        cuaipd.CreateCondition.Auto = False
        cuaipd.CreateCondition.OverWrite = True

        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            ' A snapshot taken before the converter fills the request. The ID check and the log
            ' name below read from this copy.
            Dim backup_TrackInfo As CTrackInfo = _TrackInfoCollection.Item(i).Copy()

            cuaopd = New Outer.Struct.cSetTrackSettingOPData

            ' 更新データ設定、SDK実行
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), cuaipd.TrackSetting)
            ' Every track registration in this file forces EnableTrackPassword True, whatever the
            ' converter set.
            cuaipd.TrackSetting.EnableTrackPassword = True
            ' Treats Nothing, "0" and "" as "no ID yet", the same cases isGoodId(String) rejects.
            ' For example, TrackID "7" keeps Auto False and the converter's ID, so it overwrites
            ' track 7. TrackID "0" switches to Auto with TrackID 1.
            If backup_TrackInfo.TrackSetting.TrackID Is Nothing OrElse backup_TrackInfo.TrackSetting.TrackID.Equals("0") OrElse backup_TrackInfo.TrackSetting.TrackID.Equals("") Then
                cuaipd.CreateCondition.Auto = True
                cuaipd.TrackSetting.TrackID = 1
            Else
                ' This must be reset on each pass because the request object is shared. Without
                ' it, Auto True left over from a new track would carry into the next,
                ' already-numbered track.
                cuaipd.CreateCondition.Auto = False
            End If

            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(cuaipd))
            result = m_sdk.Set_Track_Setting(cuaipd, cuaopd, lastError)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(cuaopd))

            ' 結果確認
            If lastError <> Enums.EOutCommandResult.Success Then
                LastSdkError = lastError
                boRtn = False

                ' Labels the log with TrackName when it is non-empty; otherwise it falls back to
                ' TrackInfo.
                If backup_TrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backup_TrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", False, backup_TrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, backup_TrackInfo.TrackSetting.TrackInfo)
                End If

                ' Stops at the first failure. Tracks before it stay registered, and tracks after
                ' it are not sent.
                Exit For
            Else
                If backup_TrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backup_TrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", True, backup_TrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, backup_TrackInfo.TrackSetting.TrackInfo)
                End If
            End If
        Next

        Return boRtn
    End Function

    ''' <summary>
    ''' Same flow as RegistTrackSetting, but the auto-numbering choice comes from EditFlag instead
    ''' of the TrackID value.
    ''' </summary>
    Protected Function RegistTrackSettingForDetail(_TrackInfoCollection As CTrackInfoCollection) As Boolean
        Dim result As Integer
        Dim lastError As Integer
        Dim cuaipd As Outer.Struct.cSetTrackSettingIPData
        Dim cuaopd As Outer.Struct.cSetTrackSettingOPData

        cuaipd = New Outer.Struct.cSetTrackSettingIPData
        cuaopd = New Outer.Struct.cSetTrackSettingOPData

        Dim boRtn As Boolean = True
        ' リスト未登録
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        cuaipd.CreateCondition.Auto = False
        cuaipd.CreateCondition.OverWrite = True

        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            Dim backup_TrackInfo As CTrackInfo = _TrackInfoCollection.Item(i).Copy()

            cuaopd = New Outer.Struct.cSetTrackSettingOPData

            ' 更新データ設定、SDK実行
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), cuaipd.TrackSetting)
            cuaipd.TrackSetting.EnableTrackPassword = True
            ' Only Appended items are auto-numbered with TrackID 1. Every other flag updates by
            ' the converter's ID, even when that ID is "0" or empty.
            If _TrackInfoCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Appended Then
                cuaipd.CreateCondition.Auto = True
                cuaipd.TrackSetting.TrackID = 1
            Else
                cuaipd.CreateCondition.Auto = False
            End If

            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(cuaipd))
            result = m_sdk.Set_Track_Setting(cuaipd, cuaopd, lastError)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(cuaopd))

            ' 結果確認
            If lastError <> Enums.EOutCommandResult.Success Then
                LastSdkError = lastError
                boRtn = False

                If backup_TrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backup_TrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", False, backup_TrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, backup_TrackInfo.TrackSetting.TrackInfo)
                End If

                Exit For
            Else
                If backup_TrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backup_TrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", True, backup_TrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, backup_TrackInfo.TrackSetting.TrackInfo)
                End If
            End If
        Next

        Return boRtn
    End Function


    ''' <summary>
    ''' Registers every track as a new auto-numbered entry and writes each assigned TrackNo back
    ''' into the caller's items. It stops at the first failure.
    ''' </summary>
    Protected Function RegistTrackSettingAsNew(_TrackInfoCollection As CTrackInfoCollection) As Boolean
        Dim result As Integer
        Dim lastError As Integer
        Dim cuaipd As Outer.Struct.cSetTrackSettingIPData
        Dim cuaopd As Outer.Struct.cSetTrackSettingOPData

        cuaipd = New Outer.Struct.cSetTrackSettingIPData
        cuaopd = New Outer.Struct.cSetTrackSettingOPData

        Dim boRtn As Boolean = True
        ' リスト未登録
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        cuaipd.CreateCondition.Auto = True
        cuaipd.CreateCondition.OverWrite = True

        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            ' This is the collection's own item, not a copy, so the TrackID assignments on success
            ' change the caller's data.
            Dim backupTrackInfo As CTrackInfo = _TrackInfoCollection.Item(i)

            cuaopd = New Outer.Struct.cSetTrackSettingOPData

            ' 更新データ設定、SDK実行
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), cuaipd.TrackSetting)
            ' Auto True and TrackID 1 are sent for every item, whatever ID the converter copied
            ' in.
            cuaipd.CreateCondition.Auto = True
            cuaipd.TrackSetting.TrackID = 1
            cuaipd.TrackSetting.EnableTrackPassword = True
            ' Only TrackSetting is logged here, not the whole request with CreateCondition.
            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(cuaipd.TrackSetting))
            result = m_sdk.Set_Track_Setting(cuaipd, cuaopd, lastError)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(cuaopd))

            ' 結果確認
            If lastError <> Enums.EOutCommandResult.Success Then
                LastSdkError = lastError
                boRtn = False
                If backupTrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backupTrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", False, backupTrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, backupTrackInfo.TrackSetting.TrackInfo)
                End If
                ' After an early exit, the tracks before this one hold their new device numbers,
                ' while this and later tracks keep their old TrackID values.
                Exit For
            Else
                ' For example, TrackNo 12 is stored as "12" in both the setting and counter
                ' records, and ClearTrackCounter later converts it back to 12.
                backupTrackInfo.TrackSetting.TrackID = cuaopd.TrackNo.ToString()
                backupTrackInfo.TrackCounter.TrackID = cuaopd.TrackNo.ToString()
                If backupTrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backupTrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", True, backupTrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, backupTrackInfo.TrackSetting.TrackInfo)
                End If
            End If
        Next

        Return boRtn
    End Function

    ''' <summary>
    ''' Same as RegistTrackSettingAsNew, except that only CounterCornerError stops the loop; other
    ''' failures skip to the next track.
    ''' </summary>
    Protected Function RegistTrackSettingForBulkCopy(_TrackInfoCollection As CTrackInfoCollection) As Boolean
        Dim result As Integer
        Dim lastError As Integer
        Dim cuaipd As Outer.Struct.cSetTrackSettingIPData
        Dim cuaopd As Outer.Struct.cSetTrackSettingOPData

        cuaipd = New Outer.Struct.cSetTrackSettingIPData
        cuaopd = New Outer.Struct.cSetTrackSettingOPData

        Dim boRtn As Boolean = True
        ' リスト未登録
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        cuaipd.CreateCondition.Auto = True
        cuaipd.CreateCondition.OverWrite = True

        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            Dim backupTrackInfo As CTrackInfo = _TrackInfoCollection.Item(i)

            cuaopd = New Outer.Struct.cSetTrackSettingOPData

            ' 更新データ設定、SDK実行
            Converter.CAuthConverter.UpdateTrackSettingToSdk(_TrackInfoCollection.Item(i), cuaipd.TrackSetting)
            cuaipd.CreateCondition.Auto = True
            cuaipd.TrackSetting.TrackID = 1
            cuaipd.TrackSetting.EnableTrackPassword = True
            myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(cuaipd.TrackSetting))
            result = m_sdk.Set_Track_Setting(cuaipd, cuaopd, lastError)
            myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(cuaopd))

            ' 結果確認
            If lastError <> Enums.EOutCommandResult.Success Then
                LastSdkError = lastError
                boRtn = False
                If backupTrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backupTrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", False, backupTrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", False, backupTrackInfo.TrackSetting.TrackInfo)
                End If
                ' For tracks A, B and C where B fails with a non-corner code, C is still
                ' registered and gets its TrackNo, B keeps its old TrackID, and the method returns
                ' False.
                If lastError = Enums.EOutCommandResult.CounterCornerError Then
                    Exit For
                Else
                    Continue For
                End If
            Else
                backupTrackInfo.TrackSetting.TrackID = cuaopd.TrackNo.ToString()
                backupTrackInfo.TrackCounter.TrackID = cuaopd.TrackNo.ToString()
                If backupTrackInfo.TrackSetting.TrackName IsNot Nothing AndAlso Not (backupTrackInfo.TrackSetting.TrackName.Equals("")) Then
                    log("RegistTrackSetting", True, backupTrackInfo.TrackSetting.TrackName)
                Else
                    log("RegistTrackSetting", True, backupTrackInfo.TrackSetting.TrackInfo)
                End If
            End If
        Next

        Return boRtn
    End Function

#End Region

#Region "Tack Couinter"
    ''' <summary>
    ''' Writes each track's counter values with the backup flag on and stops at the first failure. A
    ''' Nothing or empty list returns True.
    ''' </summary>
    Protected Function SetTrackCounter(_TrackInfoCollection As CTrackInfoCollection) As Boolean
        Dim lastError As Integer
        Dim ipd As New Outer.Struct.cSetTrackCounterIPData_KM
        Dim opd As New Outer.Struct.cSetTrackCounterOPData_KM

        Dim boRtn As Boolean = True
        ' リスト未登録
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ' The backup options are set once for all calls; only SetTrackCounterInf changes per
        ' track.
        ipd.BackUp = True
        ipd.BackUpPassword = BACKUP_PASSWORD

        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            ' A fresh output object per track keeps each logged response limited to the current
            ' call.
            opd = New Outer.Struct.cSetTrackCounterOPData_KM

            ' 更新データ設定、SDK実行
            Converter.CAuthConverter.UpdateTrackCounterToSdk(_TrackInfoCollection.Item(i), ipd.SetTrackCounterInf)

            myLogger.XmlLog("SetTrackCounter_In", XmlSerializeToString(ipd.SetTrackCounterInf))
            Dim result = m_sdk.Set_Track_Counter_KM(ipd, opd, lastError)
            myLogger.XmlLog("SetTrackCounter_Out", XmlSerializeToString(opd))

            ' 結果確認
            If lastError <> Enums.EOutCommandResult.Success Then
                LastSdkError = lastError
                boRtn = False
                ' The log label is TrackName when non-empty, otherwise TrackInfo, matching the
                ' registration methods.
                If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso Not (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("")) Then
                    log("SetTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                Else
                    log("SetTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                End If
                ' Tracks after the first failure receive no counter write.
                Exit For
            End If
            If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso Not (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("")) Then
                log("SetTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
            Else
                log("SetTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
            End If
        Next

        Return boRtn
    End Function
#End Region

#Region "Clear Track Couinter"
    ''' <summary>
    ''' トラックカウンタ初期化
    ''' </summary>
    ''' <param name="_TrackInfoCollection">トラックリスト</param>
    ''' <returns>true:成功</returns>
    ''' <remarks></remarks>
    Protected Function ClearTrackCounter(_TrackInfoCollection As CTrackInfoCollection) As Boolean
        ' Clears counters only for tracks flagged with IsExecuteCounterClear. Unflagged tracks are
        ' skipped and do not affect the True or False result.
        Dim boRtn As Boolean = True
        ' リスト未登録
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        Dim lastError As Integer
        Dim inputData As New Outer.Struct.cClearTrackCounterIPData()
        inputData.AllItem = False
        ' AllItem False with LOCAL track type limits each call to the single local track whose ID
        ' is set below.
        inputData.TrackType = Outer.Struct.eComTrackType.LOCAL

        For i As Integer = 0 To _TrackInfoCollection.Count - 1
            ' Clear Counterにチェックがない場合は、実行しない
            If (_TrackInfoCollection.Item(i).IsExecuteCounterClear) Then
                ' Convert.ToInt16 maps "12" to 12 and Nothing to 0. "" or non-numeric text throws
                ' FormatException, and values above 32767 throw OverflowException, uncaught here.
                inputData.TrackID = Convert.ToInt16(_TrackInfoCollection.Item(i).TrackSetting.TrackID)

                myLogger.XmlLog("ClearTrackCounter", XmlSerializeToString(inputData))
                Dim result As Boolean = m_sdk.Clear_Track_Counter(inputData, lastError)

                ' 結果確認
                If lastError <> Enums.EOutCommandResult.Success Then
                    LastSdkError = lastError
                    boRtn = False
                    If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso Not (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("")) Then
                        log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                    Else
                        log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                    End If
                    ' The first failure leaves the remaining flagged tracks uncleared.
                    Exit For
                End If

                If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso Not (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("")) Then
                    log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                Else
                    log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                End If
            End If
        Next

        Return boRtn
    End Function
#End Region

#End Region
End Class
End Namespace

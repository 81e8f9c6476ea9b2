' Helpers of CSdkSequence that push track settings, track counters, user deletions and public box
' creation to the device through m_sdk, one SDK call per collection item. Each method returns True
' at once for a Nothing or empty collection. Otherwise it builds one SDK input object and reuses
' it for every item, and logs the serialized input and output through myLogger.XmlLog. A status of
' 1 counts as success. On failure the status is copied into the shared Me.LastSdkError field, the
' item is logged through log with a success flag, and the Boolean result reports whether the
' processed items all succeeded. The registration methods write device-assigned track numbers back
' into TrackSetting.TrackID, the field that ClearTrackCounter and DeleteTrack later turn into
' device numbers.
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Log
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region " メンバー変数定義 "



#End Region

#Region "Register"

#Region " Register (重複)"

        ''' <summary>
        ''' ID&Print認証デバイス設定登録（新規・詳細指定）
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function RegistTrackSettingForDetail(ByVal _TrackInfoCollection As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Registers each track in collection order with OverWrite on for the whole loop, while
            ' Auto is chosen per item. Appended entries get a device-chosen slot, and edited ones
            ' go to the TrackID the converter wrote. Returns True when every item succeeds, and
            ' False at the first failure, with the device status left in Me.LastSdkError.
            Dim recvSdkErr As Integer
            ' Receives the device status from Set_Track_Setting, where 1 means success. It shadows
            ' the member of the same name, which is only updated on failure.
            Dim LastSdkError As Integer
            ' One input object is reused for all items. The converter rewrites TrackSetting each
            ' pass, and the loop sets Auto and EnableTrackPassword again for every item, so the
            ' previous item's values for these never carry over.
            Dim TrackSettingSdk As New OpenApiSDKv3.Outer.Struct.cSetTrackSettingIPData
            Dim TrackSettingSdkRes As New OpenApiSDKv3.Outer.Struct.cSetTrackSettingOPData
            ' Becomes False on the first failing item. The loop then exits, so later items are
            ' never sent.
            Dim NextFlag As Boolean = True

            '登録有データが存在しない場合、正常終了として関数をぬける
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

            ' 詳細指定時は、同一配置指定オン
            TrackSettingSdk.CreateCondition.Auto = False
            ' Stays True for every item; only Auto is switched inside the loop.
            TrackSettingSdk.CreateCondition.OverWrite = True

            ' Params初期化
            TrackSettingSdkRes = New OpenApiSDKv3.Outer.Struct.cSetTrackSettingOPData

            For i As Integer = 0 To _TrackInfoCollection.Count - 1

                ' <--- 2015/08/26 TICS対応
                ' ジェネリクスで取得すると、元の内容が変更されてしまうので
                ' 一時テーブルに保持し、元の内容は直値を参照するように戻し
                ' 配列要素が変わってしまわないようにする (参照時は直値で行う)
                Dim _TrackInfo As DataObjectV31.Device.UserAuth.CTrackInfo = _TrackInfoCollection.Item(i).Copy()
                ' --->

                ' Convert OpenAPI V1.xx to OpenAPI V3.xx
                Converter.CAuthConverter.UpdateTrackSettingToSdk( _
                    _TrackInfoCollection.Item(i), _
                    TrackSettingSdk.TrackSetting)

                ' Add begin 2015.02.02
                ' エラーコード870008に対する対応
                TrackSettingSdk.TrackSetting.EnableTrackPassword = True
                ' Add end 2015.02.02

                If _TrackInfoCollection.Item(i).EditFlag = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    'TrackNoは、1固定とする。
                    TrackSettingSdk.CreateCondition.Auto = True
                    ' With Auto on, every appended item is sent with TrackID 1, whatever the
                    ' converter set. This method does not copy the device-assigned number back.
                    TrackSettingSdk.TrackSetting.TrackID = 1
                Else
                    ' Edited items keep the TrackID written by the converter, so that exact slot
                    ' is updated. Auto must be reset here because the previous item may have
                    ' switched it on.
                    TrackSettingSdk.CreateCondition.Auto = False
                End If

                '-- log
                myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(TrackSettingSdk))
                'Call 処理
                recvSdkErr = m_sdk.Set_Track_Setting(TrackSettingSdk, TrackSettingSdkRes, LastSdkError)
                '-- log
                myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(TrackSettingSdkRes))

                'sdk戻り値チェック 
                If LastSdkError <> 1 Then
                    ' Publishes the failing status to the class-wide field, so the caller can read
                    ' why False was returned.
                    Me.LastSdkError = LastSdkError
                    NextFlag = False

                    ' The log label is TrackName, or TrackInfo when the name is Nothing or empty.
                    ' It is read from the copy taken at the top of the loop, not from the
                    ' collection item.
                    If Not _TrackInfo.TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfo.TrackSetting.TrackName.Equals("") Then
                        log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
                    Else
                        log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackInfo)
                    End If

                    ' Stops at the first failure; items after this one are neither sent nor
                    ' logged.
                    Exit For

                Else
                    ' The success path logs with the same name-or-TrackInfo fallback.
                    If Not _TrackInfo.TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfo.TrackSetting.TrackName.Equals("") Then
                        log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
                    Else
                        log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackInfo)
                    End If
                End If

            Next

            ' True only if the loop finished without any status other than 1.
            Return NextFlag

        End Function

        ''' <summary>
        ''' ID&Print認証デバイス設定登録（新規・自動）
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function RegistTrackSettingAsNew(ByVal _TrackInfoCollection As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As Boolean

            ' ユーザーは全ユーザー削除済みであることが前提

            Dim recvSdkErr As Integer
            ' Registers every track with Auto and OverWrite on, so the device picks each slot, and
            ' stores the returned number back into the item. Like the detail variant, it stops at
            ' the first status other than 1 and returns False.
            Dim LastSdkError As Integer
            ' Reused for every item. The converter refills TrackSetting, and the loop sets Auto,
            ' TrackID and EnableTrackPassword again on each pass.
            Dim TrackSettingSdk As New OpenApiSDKv3.Outer.Struct.cSetTrackSettingIPData
            Dim TrackSettingSdkRes As New OpenApiSDKv3.Outer.Struct.cSetTrackSettingOPData
            ' Cleared on the first failure, after which the loop exits.
            Dim NextFlag As Boolean = True

            ' 登録有データが存在しない場合、正常終了として関数をぬける
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

            ' 自動指定時は、空き番に配置(上書きオン)
            TrackSettingSdk.CreateCondition.Auto = True
            ' Unlike the detail variant, Auto is never switched off in this method.
            TrackSettingSdk.CreateCondition.OverWrite = True

            ' Params初期化
            TrackSettingSdkRes = New OpenApiSDKv3.Outer.Struct.cSetTrackSettingOPData

            For i As Integer = 0 To _TrackInfoCollection.Count - 1

                ' Taken straight from Item(i) without Copy, so the TrackID values written on
                ' success land in the object the collection returns.
                Dim _TrackInfo As DataObjectV31.Device.UserAuth.CTrackInfo = _TrackInfoCollection.Item(i)

                ' Convert OpenAPI V1.xx to OpenAPI V3.xx
                Converter.CAuthConverter.UpdateTrackSettingToSdk( _
                    _TrackInfoCollection.Item(i), _
                    TrackSettingSdk.TrackSetting)

                ' エラーコード870008に対する対応
                ' ID&Print Key設定要求時は、無条件にIDの再登録を行う
                TrackSettingSdk.CreateCondition.Auto = True
                ' Every item is sent with TrackID 1 and Auto on. The slot the device actually used
                ' comes back in TrackSettingSdkRes.TrackNo.
                TrackSettingSdk.TrackSetting.TrackID = 1

                ' Add begin 2015.02.02
                ' エラーコード870008に対する対応
                TrackSettingSdk.TrackSetting.EnableTrackPassword = True
                ' Add end 2015.02.02

                '-- log
                myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(TrackSettingSdk.TrackSetting))
                'Call 処理
                recvSdkErr = m_sdk.Set_Track_Setting(TrackSettingSdk, TrackSettingSdkRes, LastSdkError)
                '-- log
                myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(TrackSettingSdkRes))

                'sdk戻り値チェック (IDn&Pを登録した場合に限る)
                If LastSdkError <> 1 Then

                    ' Keeps the failing status for the caller before the loop ends.
                    Me.LastSdkError = LastSdkError
                    NextFlag = False

                    ' Logs TrackName, falling back to TrackInfo when the name is Nothing or empty.
                    If Not _TrackInfo.TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfo.TrackSetting.TrackName.Equals("") Then
                        log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
                    Else
                        log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackInfo)
                    End If

                    ' The first failure ends the loop, so the remaining items get no slot and no
                    ' written-back TrackID.
                    Exit For

                Else
                    ' 内部管理ID のリストア時に使用する.
                    _TrackInfo.TrackSetting.TrackID = TrackSettingSdkRes.TrackNo.ToString
                    ' Example: if the device places the track at number 5, both
                    ' TrackSetting.TrackID and TrackCounter.TrackID become "5". That is the text
                    ' ClearTrackCounter and DeleteTrack later convert back into an Int16.
                    _TrackInfo.TrackCounter.TrackID = TrackSettingSdkRes.TrackNo.ToString
                    If Not _TrackInfo.TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfo.TrackSetting.TrackName.Equals("") Then
                        log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
                    Else
                        log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackInfo)
                    End If
                End If

            Next

            ' False if any call failed; True after every item was registered.
            Return NextFlag

        End Function

        ''' <summary>
        ''' ID&Print認証デバイス設定登録（一括コピー用）
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function RegistTrackSettingForBulkCopy(ByVal _TrackInfoCollection As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As Boolean

            ' Bulk-copy variant with the same automatic placement as RegistTrackSettingAsNew. A
            ' failure only stops the loop when the status is 3; any other failure is logged and
            ' the next item is still tried. Example: statuses 1, 2, 1 register two tracks and
            ' return False, while statuses 1, 3, 1 stop after the second item and also return
            ' False.
            Dim recvSdkErr As Integer
            Dim LastSdkError As Integer
            ' Shared by all items. Auto, TrackID and EnableTrackPassword are set again on each
            ' pass after the converter runs.
            Dim TrackSettingSdk As New OpenApiSDKv3.Outer.Struct.cSetTrackSettingIPData
            Dim TrackSettingSdkRes As New OpenApiSDKv3.Outer.Struct.cSetTrackSettingOPData
            ' Once False it never returns to True, so one failed item makes the whole call return
            ' False even if later items succeed.
            Dim NextFlag As Boolean = True

            '登録有データが存在しない場合、正常終了として関数をぬける
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

            ' Add begin 2015.02.02
            ' エラーコード870008に対する対応
            ' 自動指定時は、空き番に配置(上書きオン)
            TrackSettingSdk.CreateCondition.Auto = True
            ' Set once here; Auto is also set again inside the loop.
            TrackSettingSdk.CreateCondition.OverWrite = True
            ' Add end 2015.02.02

            ' Params初期化
            TrackSettingSdkRes = New OpenApiSDKv3.Outer.Struct.cSetTrackSettingOPData

            For i As Integer = 0 To _TrackInfoCollection.Count - 1

                ' No Copy is taken, so the device-assigned number is written into the object
                ' returned by Item(i).
                Dim _TrackInfo As DataObjectV31.Device.UserAuth.CTrackInfo = _TrackInfoCollection.Item(i)

                ' Convert OpenAPI V1.xx to OpenAPI V3.xx
                Converter.CAuthConverter.UpdateTrackSettingToSdk( _
                    _TrackInfoCollection.Item(i), _
                    TrackSettingSdk.TrackSetting)

                ' Add begin 2015.02.02
                ' エラーコード870008に対する対応
                TrackSettingSdk.CreateCondition.Auto = True
                ' Add end 2015.02.02

                TrackSettingSdk.TrackSetting.TrackID = 1

                ' Add begin 2015.02.02
                ' エラーコード870008に対する対応
                TrackSettingSdk.TrackSetting.EnableTrackPassword = True
                ' Add end 2015.02.02

                '-- log
                myLogger.XmlLog("RegistTrackSetting_In", XmlSerializeToString(TrackSettingSdk.TrackSetting))
                'Call 処理
                recvSdkErr = m_sdk.Set_Track_Setting(TrackSettingSdk, TrackSettingSdkRes, LastSdkError)
                '-- log
                myLogger.XmlLog("RegistTrackSetting_Out", XmlSerializeToString(TrackSettingSdkRes))

                'sdk戻り値チェック
                If LastSdkError <> 1 Then
                    ' When several items fail, the member holds the status of the last failing
                    ' one.
                    Me.LastSdkError = LastSdkError
                    NextFlag = False

                    ' Log label is TrackName, or TrackInfo when the name is Nothing or empty.
                    If Not _TrackInfo.TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfo.TrackSetting.TrackName.Equals("") Then
                        log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
                    Else
                        log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackInfo)
                    End If

                    ' Add begin 2015.02.02
                    ' エラーコード870008に対する対応
                    If LastSdkError = 3 Then

                        ' 最大登録数を超えているのでその時点で、
                        ' 残りのレコードは登録できないので、処理終了
                        Exit For

                    End If
                    ' Add end 2015.02.02

                Else
                    ' 内部管理ID のリストア時に使用する.
                    _TrackInfo.TrackSetting.TrackID = TrackSettingSdkRes.TrackNo.ToString
                    ' The counter record gets the same device number as the setting, so later
                    ' counter calls address the slot just assigned.
                    _TrackInfo.TrackCounter.TrackID = TrackSettingSdkRes.TrackNo.ToString
                    ' ログ追加 2008/02/10
                    If Not _TrackInfo.TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfo.TrackSetting.TrackName.Equals("") Then
                        log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
                    Else
                        log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackInfo)
                    End If

                End If

            Next

            ' False if any item failed, even when the loop ran to the end.
            Return NextFlag

        End Function

        ''' <summary>
        ''' ID&Print認証デバイスカウンタの設定
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function SetTrackCounter(ByVal _TrackInfoCollection As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Writes each item's counter values with Set_Track_Counter_KM, in collection order,
            ' and stops at the first status other than 1.
            Dim recvSdkErr As Integer
            Dim LastSdkError As Integer
            ' BackUp and BackUpPassword are set once and shared by every call; only
            ' SetTrackCounterInf is refilled per item.
            Dim TrackCounterSdk As New OpenApiSDKv3.Outer.Struct.cSetTrackCounterIPData_KM
            Dim TrackCounterSdkRes As New OpenApiSDKv3.Outer.Struct.cSetTrackCounterOPData_KM
            ' Becomes False on the first failure, after which no further counters are written.
            Dim NextFlag As Boolean = True

            '登録有データが存在しない場合、正常終了として関数をぬける
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

            'BackUp
            TrackCounterSdk.BackUp = True
            ' The same BACKUP_PASSWORD class constant is sent for every item.
            TrackCounterSdk.BackUpPassword = BACKUP_PASSWORD


            For i As Integer = 0 To _TrackInfoCollection.Count - 1

                ' Params初期化.
                TrackCounterSdkRes = New OpenApiSDKv3.Outer.Struct.cSetTrackCounterOPData_KM

                ' The converter maps the item's counter data into SetTrackCounterInf, which is
                ' both what is logged and what is sent.
                Converter.CAuthConverter.UpdateTrackCounterToSdk( _
                    _TrackInfoCollection.Item(i), _
                    TrackCounterSdk.SetTrackCounterInf)

                '-- log
                myLogger.XmlLog("SetTrackCounter_In", XmlSerializeToString(TrackCounterSdk.SetTrackCounterInf))
                'Call 処理
                recvSdkErr = m_sdk.Set_Track_Counter_KM(TrackCounterSdk, TrackCounterSdkRes, LastSdkError)
                '-- log
                myLogger.XmlLog("SetTrackCounter_Out", XmlSerializeToString(TrackCounterSdkRes))

                'sdk戻り値チェック
                If LastSdkError <> 1 Then
                    ' Keeps the failing status for the caller.
                    Me.LastSdkError = LastSdkError
                    NextFlag = False
                    ' ログ追加 2008/02/10
                    If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                        ' Log label is TrackName, or TrackInfo when the name is Nothing or empty.
                        log("SetTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                    Else
                        log("SetTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                    End If
                    ' Stops at the first failure; the remaining counters are left as they were on
                    ' the device.
                    Exit For

                Else
                    ' ログ追加 2008/02/10
                    If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                        log("SetTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                    Else
                        log("SetTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                    End If
                End If

            Next 'コレクション分繰り返し

            ' True only when every counter write returned 1.
            Return NextFlag

        End Function


        ''' <summary>
        ''' ID&Print認証デバイスカウンタクリア
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ClearTrackCounter(ByVal _TrackInfoCollection As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Clears counters only for items whose IsExecuteCounterClear is True; other items are
            ' skipped with no call and no log. Returns True when no flagged item fails, including
            ' when no item is flagged.
            Dim NextFlag As Boolean = True

            '登録有データが存在しない場合、正常終了として関数をぬける
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

            'Id&Pカウンタ設定なし、バックアップ対象の場合カウンタをクリアする
            Dim recvSdkErr As Integer
            ' AllItem False and TrackType Count are fixed for all calls; only TrackID changes per
            ' item.
            Dim ClearTrackCounterSdk As New OpenApiSDKv3.Outer.Struct.cClearTrackCounterIPData
            ClearTrackCounterSdk.AllItem = False
            ClearTrackCounterSdk.TrackType = OpenApiSDKv3.Outer.Struct.eComTrackType.Count

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                ' ClearTrackCounter
                If _TrackInfoCollection.Item(i).IsExecuteCounterClear = True Then
                    ' Convert.ToInt16 on the stored TrackID: "12" gives 12, but non-numeric text
                    ' or a value above 32767 throws. Nothing here catches it, so the exception
                    ' leaves the method.
                    ClearTrackCounterSdk.TrackID = Convert.ToInt16(_TrackInfoCollection.Item(i).TrackSetting.TrackID)
                    '-- log
                    myLogger.XmlLog("ClearTrackCounter", XmlSerializeToString(ClearTrackCounterSdk))

                    ' The Boolean result is not inspected; success is judged only by recvSdkErr
                    ' being 1.
                    Dim fResult As Boolean = m_sdk.Clear_Track_Counter(ClearTrackCounterSdk, recvSdkErr)

                    'sdk戻り値チェック
                    If recvSdkErr <> 1 Then
                        ' Records the failing status in the shared field.
                        Me.LastSdkError = recvSdkErr
                        NextFlag = False
                        ' ログ追加 2008/02/10
                        If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso _
                           Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                            ' Log label is TrackName, or TrackInfo when the name is Nothing or
                            ' empty.
                            log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                        Else
                            log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                        End If

                        ' The first failed clear ends the loop; later flagged items keep their
                        ' counters.
                        Exit For

                    Else
                        ' ログ追加 2008/02/10
                        If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso _
                           Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                            log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                        Else
                            log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                        End If
                    End If
                End If
            Next

            ' False only if a flagged item failed.
            Return NextFlag

        End Function

#End Region

#End Region

#Region " 削除系 "

        ''' <summary>
        ''' ユーザー情報の削除
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function DeleteUser(ByVal _UserInfoCollection As DataObjectV31.Device.UserAuth.CUserInfoCollection) As Boolean
            ' Deletes users one at a time, using each item's AuthUserSetting.AuthNo as the device
            ' number, and stops at the first status other than 1.
            Dim recvSdkErr As Integer
            ' DeleteAll stays False for every call; only DeleteNo changes per item.
            Dim UserSdk As New OpenApiSDKv3.Outer.Struct.cComDeleteFlg
            Dim NextFlag As Boolean = True

            ' 登録有データが存在しない場合、正常終了として関数をぬける
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

            ' ユーザー情報の削除
            UserSdk.DeleteAll = False

            For i As Integer = 0 To _UserInfoCollection.Count - 1

                ' The Int16 conversion throws for non-numeric text or values above 32767, and the
                ' exception is not caught here.
                UserSdk.DeleteNo = Convert.ToInt16(_UserInfoCollection.Item(i).AuthUserSetting.AuthNo)

                '-- log
                myLogger.XmlLog("DeleteUser_In", XmlSerializeToString(UserSdk))
                'Call 処理
                Dim fResult As Boolean = m_sdk.Delete_UserAuth(UserSdk, recvSdkErr)

                'sdk戻り値チェック
                If recvSdkErr <> 1 Then

                    Me.LastSdkError = recvSdkErr
                    NextFlag = False
                    ' Both outcomes log UserName, with no fallback to another field.
                    log("DeleteUser", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)

                    ' Users after the failing one are not deleted.
                    Exit For

                Else
                    log("DeleteUser", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                End If

            Next

            ' True only when every listed user was deleted.
            Return NextFlag

        End Function

        ''' <summary>
        ''' 指紋・静脈認証で登録した認証データを全て削除します。
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function DeleteUserAuthData(ByVal _UserInfoCollection As DataObjectV31.Device.UserAuth.CUserInfoCollection) As Boolean
            ' Deletes the stored authentication data of each user by AuthNo. The method for each
            ' call is taken from the target device's permanent settings, and the loop stops at the
            ' first status other than 1.
            Dim recvSdkErr As Integer
            Dim deleteUserAuthDataSdk As OpenApiSDKv3.Outer.Struct.cDeleteUserAuthDataIPData
            Dim NextFlag As Boolean = True
            ' Read again from m_targetDevice on every pass, so each call uses the device's current
            ' setting.
            Dim deviceAdminSetting As DataObjectV31.Device.AdminSetting.Permanent.CAuthDeviceSetting

            ' 登録有データが存在しない場合、正常終了として関数をぬける
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

            For i As Integer = 0 To _UserInfoCollection.Count - 1

                ' AuthNo is converted to Int64 here, unlike the Int16 conversion in DeleteUser.
                deleteUserAuthDataSdk.AuthNo = Convert.ToInt64(_UserInfoCollection.Item(i).AuthUserSetting.AuthNo)

                ' 認証引数設定
                deviceAdminSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                ' Only the exact strings "BiometricAuth" and "CardAuth" are matched. Any other
                ' value leaves DeviceAuthMethod as the previous item set it, or at the structure's
                ' default on the first pass.
                If deviceAdminSetting.DeviceAuthMethod = "BiometricAuth" Then
                    deleteUserAuthDataSdk.DeviceAuthMethod = OpenApiSDKv3.Outer.Struct.eDeviceAuthMethod.BiometricAuth
                ElseIf deviceAdminSetting.DeviceAuthMethod = "CardAuth" Then
                    deleteUserAuthDataSdk.DeviceAuthMethod = OpenApiSDKv3.Outer.Struct.eDeviceAuthMethod.CardAuth
                End If
                ' Drops the local reference; it is assigned again at the top of the next pass.
                deviceAdminSetting = Nothing

                ' ログ出力
                myLogger.XmlLog("DeleteUserAuthData_In", XmlSerializeToString(deleteUserAuthDataSdk))

                ' The Boolean result is unused; recvSdkErr decides success.
                Dim fResult As Boolean = m_sdk.Delete_UserAuthData(deleteUserAuthDataSdk, recvSdkErr)

                ' sdk戻り値チェック
                If recvSdkErr <> 1 Then
                    Me.LastSdkError = recvSdkErr
                    NextFlag = False
                    log("DeleteUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    ' Stops at the first failure; the remaining users keep their authentication
                    ' data.
                    Exit For
                Else
                    log("DeleteUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                End If

            Next

            Return NextFlag

        End Function

        ''' <summary>
        ''' ユーザー情報の全削除
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function DeleteUserAll() As Boolean
            ' Deletes every user with a single Delete_UserAuth call. If the status is not 1, it
            ' stores the status in Me.LastSdkError and returns False.
            Dim recvSdkErr As Integer
            Dim UserSdk As New OpenApiSDKv3.Outer.Struct.cComDeleteFlg

            ' ユーザーの全削除は包含検索キーを使わない
            UserSdk.DeleteAll = True
            ' DeleteNo is still given the value 1 even though DeleteAll is on.
            UserSdk.DeleteNo = 1

            '-- log
            myLogger.XmlLog("DeleteUserAll_In", XmlSerializeToString(UserSdk))
            'Call 処理
            Dim fResult As Boolean = m_sdk.Delete_UserAuth(UserSdk, recvSdkErr)

            'sdk戻り値チェック
            If recvSdkErr = 1 Then
                log("DeleteUserAll", True)
            Else
                Me.LastSdkError = recvSdkErr
                log("DeleteUserAll", False)
                ' Returns early on failure; success falls through to True.
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' ID&Printの削除
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function DeleteTrack(ByVal _TrackInfoCollection As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Deletes tracks one at a time by the numeric form of TrackSetting.TrackID and stops
            ' at the first status other than 1. Items whose TrackID was written back by
            ' registration address the slots the device assigned.
            Dim invokeResult As Boolean = True

            '登録有データが存在しない場合、正常終了として関数をぬける
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

            'ID&Printの削除
            Dim recvSdkErr As Integer
            Dim ipdata As New OpenApiSDKv3.Outer.Struct.cComDeleteFlg
            ' Per-item deletion; DeleteNo is set inside the loop.
            ipdata.DeleteAll = False

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                ' Int16 conversion of the stored TrackID, which throws for non-numeric text or
                ' values above 32767.
                ipdata.DeleteNo = Convert.ToInt16(_TrackInfoCollection.Item(i).TrackSetting.TrackID)

                '-- log
                myLogger.XmlLog("DeleteTrack_In", XmlSerializeToString(ipdata))
                'Call 処理
                Dim differenceExist As Boolean = m_sdk.Delete_Track(ipdata, recvSdkErr)

                'sdk戻り値チェック
                If recvSdkErr <> 1 Then
                    ' Records the failing status for the caller.
                    Me.LastSdkError = recvSdkErr
                    invokeResult = False
                    ' ログ追加 2008/02/10
                    If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                        ' Log label is TrackName, or TrackInfo when the name is Nothing or empty.
                        log("DeleteTrack", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                    Else
                        log("DeleteTrack", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                    End If

                    ' Tracks after the failing one stay on the device.
                    Exit For

                Else
                    ' ログ追加 2008/02/10
                    If Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing AndAlso _
                       Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                        log("DeleteTrack", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                    Else
                        log("DeleteTrack", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                    End If
                End If

            Next 'コレクション分繰り返し

            ' True only when every listed track was deleted.
            Return invokeResult
        End Function

        ''' <summary>
        ''' ID&Print全削除
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function DeleteTrackAll() As Boolean

            ' Deletes all tracks in one Delete_Track call with DeleteAll on. If the status is not
            ' 1, it stores the status and returns False.
            Dim recvSdkErr As Integer
            Dim ipdata As New OpenApiSDKv3.Outer.Struct.cComDeleteFlg

            ' ID&Print全削除
            ipdata.DeleteAll = True
            ' We use TrackNo for adding key
            ipdata.DeleteNo = 1

            '-- log
            myLogger.XmlLog("DeleteTrackAll_In", XmlSerializeToString(ipdata))
            'Call 処理
            Dim differenceExist As Boolean = m_sdk.Delete_Track(ipdata, recvSdkErr)

            'sdk戻り値チェック
            If recvSdkErr = 1 Then
                log("DeleteTrackAll", True)
            Else
                Me.LastSdkError = recvSdkErr
                log("DeleteTrackAll", False)
                ' Returns early on failure; success falls through to True.
                Return False
            End If

            Return True

        End Function


        ''' <summary>
        ''' 公開ボックスの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function CreatePublicBox(ByVal _UserBoxList As DataObjectV31.Device.Box.CUserBoxList) As Boolean
            ' Creates one public box per list entry and writes the number the device assigns back
            ' into the entry's BoxID. Any status other than 1 returns False at once, and boxes
            ' created earlier in the loop remain.
            Dim recvSdkErr As Integer
            Dim LastSdkError As Integer
            ' Owner and attribute fields are filled once before the loop and shared by every box.
            ' Only the name, search key, server index and output object change per entry.
            Dim ipdata As New OpenApiSDKv3.Outer.Struct.cCreateUserBoxIPData
            Dim oppar As New OpenApiSDKv3.Outer.Struct.cCreateUserBoxOPData

            '登録有データが存在しない場合、正常終了として関数をぬける
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then Return True

            ' Auto on lets the device choose the box number; the BoxID of 1 set below is just the
            ' value sent with the request.
            ipdata.CreateCondition.Auto = True
            ' With OverWrite off, an existing box is not replaced.
            ipdata.CreateCondition.OverWrite = False
            ' Every box is created with the same public owner values and TrackID 1.
            ipdata.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.[Public]
            ipdata.OwnerInf.UserName = "dummy"
            ipdata.OwnerInf.Password = ""
            ipdata.OwnerInf.TrackID = 1
            ipdata.UserBoxInf.BoxID = 1
            ipdata.UserBoxInf.ComInf.BoxAttribute.Category = OpenApiSDKv3.Outer.Struct.eComBoxCategory.NORMAL
            ipdata.UserBoxInf.ComInf.BoxAttribute.Attribute = OpenApiSDKv3.Outer.Struct.eComBoxAttribute.NORMAL
            ipdata.UserBoxInf.ComInf.BoxAttribute.Type = OpenApiSDKv3.Outer.Struct.eComBoxType.PUBLIC_BOX
            ipdata.UserBoxInf.TrackID = 1

            For i As Integer = 0 To _UserBoxList.Count - 1
                ipdata.UserBoxInf.ComInf.BoxName = _UserBoxList.Item(i).ComInf.BoxName
                ' The box name is used as the search key for each request.
                ipdata.UserBoxInf.SearchKey = OpenApiSDKv3.Outer.Struct.eComSearchKey.BoxName

                ipdata.OwnerInf.ServerIndex = 1
                ' A new output object each pass means the BoxID read after the call comes from
                ' that call's result.
                oppar = New OpenApiSDKv3.Outer.Struct.cCreateUserBoxOPData

                '-- log
                myLogger.XmlLog("CreatePublicBox_In", XmlSerializeToString(ipdata.UserBoxInf))
                'Call 処理
                recvSdkErr = m_sdk.Create_UserBox(ipdata, oppar, LastSdkError)
                '-- log
                myLogger.XmlLog("CreatePublicBox_Out", XmlSerializeToString(oppar))

                If LastSdkError = 1 Then
                    ' Example: if the device returns BoxID 3, the entry's BoxID becomes "3".
                    _UserBoxList.Item(i).BoxID = oppar.BoxID.ToString
                    log("CreatePublicBox", True, ipdata.UserBoxInf.ComInf.BoxName)
                Else
                    Me.LastSdkError = LastSdkError
                    log("CreatePublicBox", False, ipdata.UserBoxInf.ComInf.BoxName)
                    ' Returns immediately, so later entries are not created and keep their
                    ' previous BoxID.
                    Return False
                End If
            Next

            ' Reached only when every entry was created successfully.
            Return True
        End Function

#End Region

    End Class
End Namespace

' Writes address-book data (group abbreviations and program keys), the scan and authentication
' settings, and user authentication records to the device through m_sdk, and deletes abbreviation,
' group-abbreviation and program-key entries either one by one or all at once. Nearly every method
' follows the same path. It converts the program's data object into an SDK input structure with a
' KBrm converter, XML-logs the input, calls m_sdk, XML-logs the output where there is one, and
' turns the SDK result code into a Boolean. A failing code is stored in the shared LastSdkError
' and the item is logged. List methods stop at the first failing item, so items handled before it
' stay written or deleted. Which code counts as success differs by method: NONE for deletes and
' most registrations, RESULTREWRITED for the two settings writes, and a set of codes for the
' bulk-copy registrations.
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Enum
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports KBrm = DRADEVIO.bt.psa.v2.SdkLib.Converter
Imports DRADEVIO.bt.psa.v2.SdkLib.Common
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.bt.psa.v2.SdkLib.Utility
Imports DRADEVIO.bt.psa.v2.SdkLib.SDKConvert

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "Device Information"

#Region "Physical"

#Region "GroupAbbr"
        ''' <summary>
        ''' [Physical]グループ短縮の登録（Copy元専用）
        ''' </summary>
        Protected Function RegistGroupAbbrForBulkCopy( _
            ByVal _GroupAbbrList As DataObject.Device.Address.CGroupAbbrCollection, _
            ByVal _result As DataObject.Device.Address.CGroupAbbrCollection) As Boolean

            ' Registers each group abbreviation with overwrite on and automatic numbering off. It
            ' fills _result with copies of the input items, each carrying an EditFlag that records
            ' how the SDK answered. The True result comes from check, which stays True whenever
            ' the loop finishes. An unlisted SDK code returns False at once and leaves _result
            ' holding only the copies of items that came before the failing one.
            Dim check As Boolean = True '全体の成否

            Dim sdkResult As Integer '個々の成否表すSdkのコード。
            Dim retVal As Boolean = True '個々の成否

            Dim cResist As New cRegistGroupAbbrIPData
            Dim cResultInfo As New cRegistGroupAbbrOPData

            ' _result is emptied before the null test, so a Nothing input list returns False with
            ' _result already cleared.
            _result.Clear()
            If _GroupAbbrList Is Nothing Then
                Return False
            End If

            ' The input structure is prepared once and shared by all items: OverWrite lets an
            ' existing entry be replaced, Auto off turns automatic numbering off, and the single
            ' cGroupAbbr is refilled by the converter for each item.
            cResist.CreateCondition.Auto = False
            cResist.CreateCondition.OverWrite = True
            cResist.GroupAbbr = New cGroupAbbr

            retVal = False
            For i As Integer = 0 To _GroupAbbrList.Count - 1
                'ResistのOUT_PARAMを初期化
                cResultInfo = New cRegistGroupAbbrOPData
                ' The EditFlag is set on the object returned by Copy, and that object, not
                ' _GroupAbbrList(i), is what gets added to _result.
                Dim pTmpenbb As DataObject.Device.Address.CGroupAbbr = _GroupAbbrList(i).Copy

                '変換する
                KBrm.CAddressConverter.UpdateToGroupAbbrToSdk(_GroupAbbrList(i), cResist.GroupAbbr)
                ' The input is logged after conversion, so the log shows the structure actually
                ' passed to Regist_GroupAbbr.
                myLogger.XmlLog("RegistGroupAbbr_In", XmlSerializeToString(cResist.GroupAbbr))
                'Sdkコール
                Dim r As Integer = m_sdk.Regist_GroupAbbr(cResist, cResultInfo, sdkResult)
                myLogger.XmlLog("RegistGroupAbbr_Out", XmlSerializeToString(cResultInfo))

                ' retVal only feeds the per-item log. It is True just for RESULTREWRITED, so the
                ' other accepted codes are logged as False but their copies are still added and
                ' the loop goes on.
                retVal = False
                ' RESULTREWRITED maps to Modified, while RESULTHISTORYREWRITED,
                ' RESULTHISTORYMEMORYLACK, RESULTMEMORYLACK, RESULTNOCREATE and NONE all map to
                ' Appended. Example: three items answered RESULTREWRITED, NONE, RESULTMEMORYLACK
                ' give _result flagged Modified, Appended, Appended and a True return.
                Select Case sdkResult
                    Case eComResultInfo.RESULTREWRITED
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        retVal = True
                    Case eComResultInfo.RESULTHISTORYREWRITED
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.RESULTHISTORYMEMORYLACK
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.RESULTMEMORYLACK
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.RESULTNOCREATE
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.NONE
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended

                    ' Any code not listed above counts as an SDK error: it goes to LastSdkError
                    ' and the method returns at once, so this copy's Appended flag never reaches
                    ' _result and later items are never sent.
                    Case Else
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                        'SdkError時には関数自体が失敗する
                        Me.LastSdkError = sdkResult

                        log("RegistGroupAbbr", False, _GroupAbbrList(i).Name)
                        'Sdkエラー時には登録をストップ
                        Return False
                End Select
                log("RegistGroupAbbr", retVal, _GroupAbbrList(i).Name)
                _result.Add(pTmpenbb)
            Next

            Return check
        End Function
#End Region

#Region "Program Key"

        Protected Function RegistProgramKey(ByVal _ProgramKeyList As DataObject.Device.Address.CProgramKeyCollection) As Boolean
            ' Registers each program key with overwrite on, automatic numbering off, KeyType ALL
            ' and RegistPassword set, reusing one cProgramKey refilled per item. Only NONE counts
            ' as success here, whereas the bulk-copy variant also accepts RESULTREWRITED and the
            ' history and memory codes. The first other code is stored in LastSdkError and ends
            ' the loop with False, leaving earlier keys registered. An empty list runs no
            ' iterations and returns True.
            Dim retVal As Boolean = True
            Dim result As Integer
            Dim cResultInfo As New cRegistProgramKeyOPData

            Dim cResist As New cRegistProgramKeyIPData

            cResist.CreateCondition.Auto = False
            cResist.CreateCondition.OverWrite = True
            cResist.KeyType = eComProgramKeyType.ALL
            cResist.ProgramKey = New cProgramKey
            cResist.RegistPassword = True

            For i As Integer = 0 To _ProgramKeyList.Count - 1

                cResultInfo = New cRegistProgramKeyOPData
                '変換する
                KBrm.CAddressConverter.UpdateToProgramKeyToSdk(_ProgramKeyList(i), cResist.ProgramKey)
                myLogger.XmlLog("RegistProgramKey_In", XmlSerializeToString(cResist.ProgramKey))
                'Sdkコール
                'ボタン番号の自動割り当てを使用しない
                Dim r As Integer = m_sdk.Regist_ProgramKey(cResist, cResultInfo, result)
                myLogger.XmlLog("RegistProgramKey_Out", XmlSerializeToString(cResultInfo))

                ' RESULTREWRITED is treated as a failure here, even though
                ' RegistProgramKeyForBulkCopy flags it Modified and carries on.
                If result <> eComResultInfo.NONE Then
                    ' 登録失敗
                    Me.LastSdkError = result
                    retVal = False
                    log("RegistProgramKey", False, _ProgramKeyList(i).Name)
                    Exit For
                End If
                log("RegistProgramKey", True, _ProgramKeyList(i).Name)
            Next

            Return retVal
        End Function
        ''' <summary>
        ''' [Copy元専用]プログラムキーの登録
        ''' </summary>
        Protected Function RegistProgramKeyForBulkCopy( _
            ByVal _ProgramKeyList As DataObject.Device.Address.CProgramKeyCollection, _
            ByVal _result As DataObject.Device.Address.CProgramKeyCollection) As Boolean

            ' Same flow as RegistGroupAbbrForBulkCopy, with the request built as in
            ' RegistProgramKey. Copies of the inputs go into _result, flagged Modified for
            ' RESULTREWRITED and Appended for the other listed codes. Any unlisted code stores
            ' LastSdkError and returns False immediately.
            Dim check As Boolean = True '全体の成否

            Dim sdkResult As Integer '個々の成否表すSdkのコード。
            Dim retVal As Boolean = True '個々の成否

            Dim cResist As New cRegistProgramKeyIPData
            Dim cResultInfo As New cRegistProgramKeyOPData

            ' Clearing comes before the null check, so a Nothing list returns False with _result
            ' emptied.
            _result.Clear()
            If _ProgramKeyList Is Nothing Then
                Return False
            End If

            cResist.CreateCondition.Auto = False
            cResist.CreateCondition.OverWrite = True
            cResist.KeyType = eComProgramKeyType.ALL
            cResist.ProgramKey = New cProgramKey
            cResist.RegistPassword = True

            retVal = False
            For i As Integer = 0 To _ProgramKeyList.Count - 1
                'ResistのOUT_PARAMを初期化
                cResultInfo = New cRegistProgramKeyOPData
                Dim pTmpenbb As DataObject.Device.Address.CProgramKey = _ProgramKeyList(i).Copy

                KBrm.CAddressConverter.UpdateToProgramKeyToSdk(_ProgramKeyList(i), cResist.ProgramKey)
                myLogger.XmlLog("RegistProgramKey_In", XmlSerializeToString(cResist.ProgramKey))
                'Sdkコール
                'ボタン番号の自動割り当てを使用しない
                Dim r As Integer = m_sdk.Regist_ProgramKey(cResist, cResultInfo, sdkResult)
                myLogger.XmlLog("RegistProgramKey_Out", XmlSerializeToString(cResultInfo))

                retVal = False
                ' Example: codes RESULTREWRITED then RESULTNOCREATE give two copies flagged
                ' Modified then Appended. The second is logged with retVal False, yet the run
                ' continues and the method returns True.
                Select Case sdkResult
                    Case eComResultInfo.RESULTREWRITED
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        retVal = True
                    Case eComResultInfo.RESULTHISTORYREWRITED
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.RESULTHISTORYMEMORYLACK
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.RESULTMEMORYLACK
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.RESULTNOCREATE
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case eComResultInfo.NONE
                        '追加属性
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended

                    ' Keys after the failing one are not sent, and the failing key's copy is not
                    ' added to _result.
                    Case Else
                        pTmpenbb.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                        'SdkError時には関数自体が失敗する
                        Me.LastSdkError = sdkResult
                        log("RegistProgramKey", False, _ProgramKeyList(i).Name)
                        'Sdkエラー時には登録をストップ
                        Return False
                End Select
                log("RegistProgramKey", retVal, _ProgramKeyList(i).Name)
                _result.Add(pTmpenbb)
            Next

            Return check
        End Function
#End Region


#End Region

#End Region

#Region "SetScanSetting"

        Protected Function SetScanSetting(ByVal _Device As DataObject.CDevice) As Boolean

            ' Sends the scan part of the device's permanent admin settings in a single call.
            ' Success requires exactly RESULTREWRITED, so NONE or any other code is stored in
            ' LastSdkError and yields False.
            Dim result As Integer
            Dim cSend As New cSetScanSettingIPData
            Dim cResultInfo As New cSetScanSettingOPData
            cResultInfo = New cSetScanSettingOPData
            ' Every link in _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan must be
            ' non-Nothing, or the member access throws before the SDK is called.
            KBrm.CAddressConverter.UpdateToScanSettingToSdk(_Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, cSend.SetScanInf)
            myLogger.XmlLog("SetScanSetting_In", XmlSerializeToString(cSend.SetScanInf))
            Dim r As Integer = m_sdk.Set_Scan_Setting(cSend, cResultInfo, result)
            myLogger.XmlLog("SetScanSetting_Out", XmlSerializeToString(cResultInfo))
            If result = eComResultInfo.RESULTREWRITED Then
                log("SetScanSetting", True)
                Return True
            Else
                Me.LastSdkError = result
                log("SetScanSetting", False)
                Return False
            End If

        End Function

#End Region

#Region " Abbr Delete"

        Protected Function DeleteAbbr(ByVal _AbbrList As DataObject.Device.Address.CAbbrCollection) As Boolean
            ' Deletes abbreviations one number at a time with DeleteAll off, reusing one
            ' cComDeleteFlg whose DeleteNo changes per item. A Nothing or empty list means nothing
            ' to delete and returns True without an SDK call. The first code other than NONE goes
            ' to LastSdkError and stops the loop with False; entries deleted before it stay
            ' deleted.
            Dim retVal As Boolean = True
            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If
            Dim result As Integer
            Dim deleteFlag As New cComDeleteFlg

            deleteFlag.DeleteAll = False
            For i As Integer = 0 To _AbbrList.Count - 1
                ' AbbrNo is narrowed with Convert.ToInt16, so a value outside -32768 to 32767, say
                ' 40000, throws OverflowException instead of returning False.
                deleteFlag.DeleteNo = Convert.ToInt16(_AbbrList(i).AbbrNo)
                '2010/2/23 ADD
                myLogger.XmlLog("DeleteAbbr_In", XmlSerializeToString(deleteFlag))
                Dim r As Boolean = m_sdk.Delete_Abbr(deleteFlag, result)

                ' Success is judged only from the result out-parameter.
                If result <> eComResultInfo.NONE Then
                    ' 削除失敗
                    LastSdkError = result
                    retVal = False
                    log("DeleteAbbr", False, _AbbrList(i).AbbrNo)
                    Exit For
                End If
                log("DeleteAbbr", True, _AbbrList(i).AbbrNo)
            Next

            Return retVal
        End Function

        Protected Function DeleteAbbrAll() As Boolean

            ' Removes every abbreviation in one call by setting DeleteAll; DeleteNo is not set
            ' here. Only NONE counts as success, and any other code is kept in LastSdkError.
            Dim result As Integer

            Dim deleteFlag As New cComDeleteFlg With {.DeleteAll = True}

            '2010/2/23 ADD
            myLogger.XmlLog("DeleteAbbrAll_In", XmlSerializeToString(deleteFlag))
            Dim r As Boolean = m_sdk.Delete_Abbr(deleteFlag, result)

            If result = eComResultInfo.NONE Then
                log("DeleteAbbrAll", True)
            Else
                LastSdkError = result
                log("DeleteAbbrAll", False)
                Return False
            End If
            Return True
        End Function

#End Region

#Region "GroupAbbr Delete"

        Protected Function DeleteGroupAbbr(ByVal _AbbrList As DataObject.Device.Address.CGroupAbbrCollection) As Boolean
            ' Same per-number deletion as DeleteAbbr, keyed by GroupAbbrNo and sent through
            ' Delete_GroupAbbr. Nothing or empty input returns True, and the first code other than
            ' NONE stops the loop with False.
            Dim retVal As Boolean = True
            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If
            Dim result As Integer
            Dim deleteFlag As New cComDeleteFlg

            deleteFlag.DeleteAll = False
            For i As Integer = 0 To _AbbrList.Count - 1
                ' The same Int16 narrowing applies, so GroupAbbrNo must fit in -32768 to 32767.
                deleteFlag.DeleteNo = Convert.ToInt16(_AbbrList(i).GroupAbbrNo)
                '2010/2/23 ADD
                myLogger.XmlLog("DeleteGroupAbbr_In", XmlSerializeToString(deleteFlag))
                Dim r As Boolean = m_sdk.Delete_GroupAbbr(deleteFlag, result)

                If result <> eComResultInfo.NONE Then
                    ' 削除失敗
                    LastSdkError = result
                    retVal = False
                    log("DeleteGroupAbbr", False, _AbbrList(i).GroupAbbrNo)
                    Exit For
                End If
                log("DeleteGroupAbbr", True, _AbbrList(i).GroupAbbrNo)
            Next

            Return retVal
        End Function

        Protected Function DeleteGroupAbbrAll() As Boolean

            ' Clears all group abbreviations in one DeleteAll call, with NONE as the only success
            ' code.
            Dim result As Integer

            Dim deleteFlag As New cComDeleteFlg With {.DeleteAll = True}

            '2010/2/23 ADD
            myLogger.XmlLog("DeleteGroupAbbrAll_In", XmlSerializeToString(deleteFlag))
            Dim r As Boolean = m_sdk.Delete_GroupAbbr(deleteFlag, result)

            If result = eComResultInfo.NONE Then
                log("DeleteGroupAbbrAll", True)
            Else
                LastSdkError = result
                log("DeleteGroupAbbrAll", False)
                Return False
            End If
            Return True
        End Function

#End Region

#Region "Programkey delete "

        Protected Function DeleteProgramKey(ByVal _AbbrList As DataObject.Device.Address.CProgramKeyCollection) As Boolean
            ' Deletes program keys by KeyNo, one SDK call per key and always with key type ALL,
            ' matching the ALL type used when keys are registered. Empty or Nothing input returns
            ' True, and the first code other than NONE stops with False.
            Dim retVal As Boolean = True
            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If
            Dim result As Integer
            Dim deleteFlag As New cComDeleteFlg

            deleteFlag.DeleteAll = False
            For i As Integer = 0 To _AbbrList.Count - 1
                ' KeyNo must also fit in an Int16, or Convert.ToInt16 throws.
                deleteFlag.DeleteNo = Convert.ToInt16(_AbbrList(i).KeyNo)
                '2010/2/23 ADD
                myLogger.XmlLog("DeleteProgramKey_In", XmlSerializeToString(deleteFlag))
                Dim r As Boolean = m_sdk.Delete_ProgramKey(eComProgramKeyType.ALL, deleteFlag, result)

                If result <> eComResultInfo.NONE Then
                    ' 削除失敗
                    LastSdkError = result
                    retVal = False
                    log("DeleteProgramKey", False, _AbbrList(i).KeyNo)
                    Exit For
                End If
                log("DeleteProgramKey", True, _AbbrList(i).KeyNo)
            Next

            Return retVal
        End Function

        Protected Function DeleteProgramKeyAll() As Boolean

            ' Deletes every program key of type ALL in one DeleteAll call, with NONE as the only
            ' success code.
            Dim result As Integer

            Dim deleteFlag As New cComDeleteFlg With {.DeleteAll = True}

            '2010/2/23 ADD
            myLogger.XmlLog("DeleteProgramKeyAll_In", XmlSerializeToString(deleteFlag))
            Dim r As Boolean = m_sdk.Delete_ProgramKey(eComProgramKeyType.ALL, deleteFlag, result)

            If result = eComResultInfo.NONE Then
                log("DeleteProgramKeyAll", True)
            Else
                LastSdkError = result
                log("DeleteProgramKeyAll", False)
                Return False
            End If
            Return True
        End Function
#End Region

#Region "認証"

        Protected Function SetAuthPermanentSetting(ByVal _Device As DataObject.CDevice) As Boolean

            ' Writes the device's permanent authentication settings from
            ' _Device.DeviceData.Authentication.AuthSetting in one call. As in SetScanSetting,
            ' only RESULTREWRITED counts as success.
            Dim result As Integer
            Dim cSend As New cSetAuthPermanentSettingIPData
            Dim cResultInfo As New cSetAuthPermanentSettingOPData
            cResultInfo = New cSetAuthPermanentSettingOPData
            KBrm.CAuthConverter.UpdateAuthSettingToSdk(_Device.DeviceData.Authentication.AuthSetting, cSend.SetAuthInf)
            myLogger.XmlLog("SetAuthPermanentSetting_In", XmlSerializeToString(cSend.SetAuthInf))
            Dim r As Integer = m_sdk.Set_AuthPermanent_Setting(cSend, cResultInfo, result)
            myLogger.XmlLog("SetAuthPermanentSetting_Out", XmlSerializeToString(cResultInfo))
            If result = eComResultInfo.RESULTREWRITED Then
                log("SetAuthPermanentSetting", True)
                Return True
            Else
                LastSdkError = result
                log("SetAuthPermanentSetting", False)
                Return False
            End If

        End Function

        Protected Function RegistUserAuthSetting(ByVal _UserInfoCollection As DataObject.Device.UserAuth.CUserInfoCollection, ByVal OverWritePassword As Boolean) As Boolean

            ' Registers or updates each user's authentication record with overwrite on, applying
            ' OverWritePassword to every user. For each user the request switches between
            ' automatic numbering and the user's own AuthNo and picks the tracking target. After a
            ' NONE result, the AuthNo the SDK returns is written back onto that user. The first
            ' code other than NONE goes to LastSdkError and ends the loop with False; users before
            ' it stay registered.
            Dim sdkResult As Integer '個々の成否表すSdkのコード。
            Dim retVal As Boolean = True '個々の成否
            Dim cResist As New cSetUserAuthSettingIPData
            Dim cResultInfo As New cSetUserAuthSettingOPData


            cResist.CreateCondition.Auto = False
            cResist.CreateCondition.OverWrite = True
            cResultInfo = New cSetUserAuthSettingOPData

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim pTmpUser As DataObject.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)

                KBrm.CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), cResist.UserAuthSetting)

                'パスワードを上書きするかの属性を追加
                cResist.UserAuthSetting.OverWritePassword = OverWritePassword

                ' When isGoodId rejects the user's AuthNo, Auto is turned on and AuthNo set to 1
                ' in its place. The Else branch must switch Auto off again, because cResist is
                ' shared across iterations and one such user would otherwise put every later user
                ' on automatic numbering.
                If isGoodId(pTmpUser.AuthUserSetting.AuthNo) = False Then
                    cResist.CreateCondition.Auto = True
                    cResist.UserAuthSetting.AuthNo = 1
                Else
                    cResist.CreateCondition.Auto = False
                End If
                ' If isGoodKey accepts the TrackName, the user is targeted by key name; otherwise
                ' TrackName is blanked and the target becomes track ID 1. TrackID is 1 in both
                ' branches.
                If isGoodKey(cResist.UserAuthSetting.TrackName) Then
                    cResist.UserAuthSetting.TargetTrackType = eTargetTrackType.KEY_NAME
                    cResist.UserAuthSetting.TrackID = 1
                Else
                    cResist.UserAuthSetting.TargetTrackType = eTargetTrackType.TRACK_ID
                    cResist.UserAuthSetting.TrackID = 1
                    cResist.UserAuthSetting.TrackName = ""
                End If
                ' The whole request, CreateCondition included, is logged here.
                myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(cResist))
                Dim r As Integer = m_sdk.Set_UserAuth_Setting(cResist, cResultInfo, sdkResult)
                myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(cResultInfo))

                If sdkResult <> eComResultInfo.NONE Then
                    ' 登録失敗
                    Me.LastSdkError = sdkResult
                    retVal = False
                    log("RegistUserAuthSetting", False, pTmpUser.AuthUserSetting.UserName)
                    Exit For
                Else
                    ' 00-000114のため、SDKからのID反映処理追加
                    pTmpUser.AuthUserSetting.AuthNo = cResultInfo.AuthNo.ToString()
                    ' Both AuthUserSetting and AuthCounter receive the returned number as a
                    ' string, so the two carry the same AuthNo afterwards.
                    pTmpUser.AuthCounter.AuthNo = cResultInfo.AuthNo.ToString()
                End If
                log("RegistUserAuthSetting", True, pTmpUser.AuthUserSetting.UserName)

            Next

            Return retVal

        End Function
        ''' <summary>
        ''' ユーザー情報の登録。
        ''' </summary>
        Protected Function RegistUserAuthSettingForDetail(ByVal _UserInfoCollection As DataObject.Device.UserAuth.CUserInfoCollection, ByVal OverWritePassword As Boolean) As Boolean

            ' Same as RegistUserAuthSetting except in how automatic numbering is chosen. Only
            ' users whose EditFlag is Appended get Auto on and AuthNo 1; every other user keeps
            ' whatever AuthNo the converted setting holds. In addition, the device lock is
            ' released and taken again after every 100th user.
            Dim sdkResult As Integer '個々の成否表すSdkのコード。
            Dim retVal As Boolean = True '個々の成否
            Dim cResist As New cSetUserAuthSettingIPData
            Dim cResultInfo As New cSetUserAuthSettingOPData


            cResist.CreateCondition.Auto = False
            cResist.CreateCondition.OverWrite = True
            cResultInfo = New cSetUserAuthSettingOPData

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim pTmpUser As DataObject.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)
                KBrm.CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), cResist.UserAuthSetting)
                'パスワードを上書きするかの属性を追加
                cResist.UserAuthSetting.OverWritePassword = OverWritePassword

                ' The check reads EditFlag from the input item rather than testing the number with
                ' isGoodId, so a modified user with a rejected AuthNo is still sent under that
                ' number.
                If _UserInfoCollection.Item(i).EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    cResist.CreateCondition.Auto = True
                    cResist.UserAuthSetting.AuthNo = 1
                Else
                    cResist.CreateCondition.Auto = False
                End If
                If isGoodKey(cResist.UserAuthSetting.TrackName) Then
                    cResist.UserAuthSetting.TargetTrackType = eTargetTrackType.KEY_NAME
                    cResist.UserAuthSetting.TrackID = 1
                Else
                    cResist.UserAuthSetting.TargetTrackType = eTargetTrackType.TRACK_ID
                    cResist.UserAuthSetting.TrackID = 1
                    cResist.UserAuthSetting.TrackName = ""
                End If
                myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(cResist))
                Dim r As Integer = m_sdk.Set_UserAuth_Setting(cResist, cResultInfo, sdkResult)
                myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(cResultInfo))

                If sdkResult <> eComResultInfo.NONE Then
                    ' 登録失敗
                    Me.LastSdkError = sdkResult
                    retVal = False
                    log("RegistUserAuthSetting", False, pTmpUser.AuthUserSetting.UserName)
                    Exit For
                Else
                    ' 00-000114のため、SDKからのID反映処理追加
                    pTmpUser.AuthUserSetting.AuthNo = cResultInfo.AuthNo.ToString()
                    pTmpUser.AuthCounter.AuthNo = cResultInfo.AuthNo.ToString()
                End If
                log("RegistUserAuthSetting", True, pTmpUser.AuthUserSetting.UserName)
                ' (i + 1) Mod 100 = 0 holds for i = 99, 199 and so on, so 250 users cycle the lock
                ' twice. A failed ExitDeviceLock or EnterDeviceLock sets LastError to DEVICE_LOCK
                ' rather than LastSdkError, and returns False without sending the remaining users.
                If (i + 1) Mod 100 = 0 Then
                    If Not ExitDeviceLock() Then
                        Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                    If Not EnterDeviceLock() Then
                        Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                End If
            Next

            Return retVal
        End Function


        Protected Function RegistUserAuthSettingAsNew(ByVal _UserInfoCollection As DataObject.Device.UserAuth.CUserInfoCollection, ByVal OverWritePassword As Boolean) As Boolean

            ' Registers every user as a new entry. Auto is on and AuthNo is 1 for all users
            ' regardless of their stored number, and on success the number the SDK returns
            ' replaces the user's AuthNo. The tracking choice and stop-on-first-failure behaviour
            ' match RegistUserAuthSetting.
            Dim sdkResult As Integer '個々の成否表すSdkのコード。
            Dim retVal As Boolean = True '個々の成否
            Dim cResist As New cSetUserAuthSettingIPData
            Dim cResultInfo As New cSetUserAuthSettingOPData


            cResist.CreateCondition.Auto = True
            cResist.CreateCondition.OverWrite = True
            cResultInfo = New cSetUserAuthSettingOPData

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim pTmpUser As DataObject.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)
                KBrm.CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), cResist.UserAuthSetting)

                ' Nothing in the loop turns Auto off, so every user goes through automatic
                ' numbering.
                cResist.CreateCondition.Auto = True
                cResist.UserAuthSetting.AuthNo = 1

                'パスワードを上書きするかの属性を追加
                cResist.UserAuthSetting.OverWritePassword = OverWritePassword

                If isGoodKey(cResist.UserAuthSetting.TrackName) Then
                    cResist.UserAuthSetting.TargetTrackType = eTargetTrackType.KEY_NAME
                    cResist.UserAuthSetting.TrackID = 1
                Else
                    cResist.UserAuthSetting.TargetTrackType = eTargetTrackType.TRACK_ID
                    cResist.UserAuthSetting.TrackID = 1
                    cResist.UserAuthSetting.TrackName = ""
                End If
                ' Only UserAuthSetting is logged here, so CreateCondition does not appear in this
                ' method's input log.
                myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(cResist.UserAuthSetting))
                Dim r As Integer = m_sdk.Set_UserAuth_Setting(cResist, cResultInfo, sdkResult)
                myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(cResultInfo))

                If sdkResult <> eComResultInfo.NONE Then
                    ' 登録失敗
                    Me.LastSdkError = sdkResult
                    retVal = False
                    log("RegistUserAuthSetting", False, pTmpUser.AuthUserSetting.UserName)
                    Exit For
                Else
                    ' 00-000114のため、SDKからのID反映処理追加
                    pTmpUser.AuthUserSetting.AuthNo = cResultInfo.AuthNo.ToString()
                    pTmpUser.AuthCounter.AuthNo = cResultInfo.AuthNo.ToString()
                End If
                log("RegistUserAuthSetting", True, pTmpUser.AuthUserSetting.UserName)

            Next

            Return retVal

        End Function


#End Region

    End Class
End Namespace

' Sends address-book data (group abbreviations and program keys), the scan setting, the
' authentication setting and user-auth entries to a device through m_sdk. It also deletes
' address-book, group and program-key entries, either by number or all at once. Each method builds
' an SDK input struct, either through CAddressConverter or CAuthConverter or by setting delete
' flags, logs it as XML through myLogger, makes the SDK call and treats a return code of 1 as
' success. Other codes are stored in the shared LastSdkError and give False; the plain list
' methods send items in order and stop at the first such failure, leaving earlier items applied.
' The ForBulkCopy variants instead record each item's outcome in a caller-supplied collection and
' continue past a few known codes, and RegistUserAuthSettingForDetail releases and re-enters the
' device lock partway through its loop.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Enum
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Namespace ComSequence
    Partial Public Class CSdkSequence

        ''' <summary>
        ''' 複数のグループアドレス帳を登録します。
        ''' </summary>
        ''' <param name="_GroupAbbrList">[in]登録するグループアドレス帳情報を格納した配列</param>
        ''' <remarks>シーケンスID30021</remarks>
        Protected Function RegistGroupAbbr(ByVal _GroupAbbrList As CGroupAbbrCollection) As Boolean
            ' Registers each group abbreviation in list order with one SDK call per item and stops
            ' at the first item whose return code is not 1; groups sent before that one stay
            ' registered. An empty list makes no SDK call and returns True. The Boolean is the
            ' only result, since the SDK output object is logged but not read.
            Dim EscapeFlg As Integer
            Dim Result As Boolean
            Dim IntRet As Integer

            Dim RegistIPData As cRegistGroupAbbrIPData
            Dim RegistOPData As New cRegistGroupAbbrOPData

            Result = True
            ' These create conditions are set once before the loop, so every group in the list is
            ' sent with the same Auto and OverWrite values.
            RegistIPData.CreateCondition.Auto = False
            RegistIPData.CreateCondition.OverWrite = True
            ' One SDK group struct is allocated here and refilled by the converter on each pass,
            ' so the loop sends the same object with new contents each time.
            RegistIPData.GroupAbbr = New Global.DRADEVIO.OpenApiSDKv3.Outer.Struct.cGroupAbbr


            For i As Integer = 0 To _GroupAbbrList.Count - 1

                ' A fresh output object per call keeps a previous item's response from being
                ' logged as this item's.
                RegistOPData = New cRegistGroupAbbrOPData

                ' SDK登録 IPデータに格納
                CAddressConverter.UpdateToGroupAbbrToSdk(_GroupAbbrList.Item(i), RegistIPData.GroupAbbr)

                ' SDK登録
                myLogger.XmlLog("RegistGroupAbbr_In", XmlSerializeToString(RegistIPData.GroupAbbr))
                EscapeFlg = m_sdk.Regist_GroupAbbr(RegistIPData, RegistOPData, IntRet)
                myLogger.XmlLog("RegistGroupAbbr_Out", XmlSerializeToString(RegistOPData))

                ' Only 1 counts as success; any other code is kept in LastSdkError for the caller,
                ' logged against the group name, and ends the loop with Result False.
                If IntRet <> 1 Then
                    LastSdkError = IntRet
                    Result = False
                    log("RegistGroupAbbr", False, _GroupAbbrList.Item(i).Name)
                    Exit For
                End If

                log("RegistGroupAbbr", True, _GroupAbbrList.Item(i).Name)
            Next

            Return Result

        End Function

        ''' <summary>
        ''' 複数のグループアドレス帳を登録します。
        ''' </summary>
        ''' <param name="_GroupAbbrList">[in]登録するグループアドレス帳情報を格納した配列</param>
        ''' <param name="_result"> [out] 登録結果をeditFlagにセットして返す </param>
        ''' <remarks></remarks>
        Protected Function RegistGroupAbbrForBulkCopy(ByVal _GroupAbbrList As CGroupAbbrCollection _
                                                              , ByVal _result As CGroupAbbrCollection) As Boolean

            ' Instead of stopping on every failure, records a per-item outcome in _result whose
            ' EditFlag is Registered for code 1 or OnError otherwise. Codes 10, 4, 7 and 8 mark
            ' the item OnError and move on, leave LastSdkError unchanged and still give True. Any
            ' other code stops at once with False, sets LastSdkError and does not add that item.
            ' Example with three groups where the second returns 7: _result holds Registered,
            ' OnError, Registered and True is returned; if the second returns 3 instead, _result
            ' holds only the first and False is returned.
            Dim EscapeFlg As Integer
            Dim Result As Boolean
            Dim IntRet As Integer

            Dim RegistIPData As cRegistGroupAbbrIPData
            Dim RegistOPData As New cRegistGroupAbbrOPData

            Result = True
            Dim retData As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CGroupAbbr
            ' _result is emptied before the null check, so a Nothing input list leaves the caller
            ' with an empty result collection and False.
            _result.Clear()
            If _GroupAbbrList Is Nothing Then
                Return False
            End If
            RegistIPData.CreateCondition.Auto = False
            RegistIPData.CreateCondition.OverWrite = True
            RegistIPData.GroupAbbr = New Global.DRADEVIO.OpenApiSDKv3.Outer.Struct.cGroupAbbr
            Dim bDiscard As Boolean = False
            For i As Integer = 0 To _GroupAbbrList.Count - 1

                RegistOPData = New cRegistGroupAbbrOPData

                ' SDK登録 IPデータに格納
                retData = _GroupAbbrList(i).Copy()
                ' EditFlag is later set on the object returned by Copy() of the input item, not on
                ' the list item itself that is passed to the converter here.
                CAddressConverter.UpdateToGroupAbbrToSdk(_GroupAbbrList(i), RegistIPData.GroupAbbr)

                ' SDK登録
                myLogger.XmlLog("RegistGroupAbbr_In", XmlSerializeToString(RegistIPData.GroupAbbr))
                EscapeFlg = m_sdk.Regist_GroupAbbr(RegistIPData, RegistOPData, IntRet)
                myLogger.XmlLog("RegistGroupAbbr_Out", XmlSerializeToString(RegistOPData))

                ' bDiscard is reset per item and becomes True only for code 1; it is passed to log
                ' as the success flag.
                bDiscard = False
                Select Case IntRet
                    Case 1 ' Result OK
                        retData.EditFlag = CEnumDefine.EEditFlag.Registered
                        bDiscard = True
                    Case 10 ' ジョブ競合
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 4 '実行不可(各種制限)
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 7 ' パスワードエラー
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 8 '（エラーレスポンスによって変わる可能性あり)
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    ' Codes not listed above are fatal for the whole batch: items after this one
                    ' are never sent.
                    Case Else
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                        LastSdkError = IntRet
                        log("RegistGroupAbbr", False, _GroupAbbrList(i).Name)
                        Return False
                End Select

                log("RegistGroupAbbr", bDiscard, _GroupAbbrList(i).Name)

                ' Items are added in input order, and only those that got past the Select, so
                ' _result's count equals the number of items processed before any fatal code.
                _result.Add(retData)

            Next

            Return Result

        End Function
        ''' <summary>
        ''' プログラムキーを登録します。
        ''' </summary>
        ''' <param name="_ProgramKeyList">[in]登録するプログラムキー情報を格納した配列</param>
        ''' <remarks>シーケンスID30028</remarks>
        Protected Function RegistProgramKey(ByVal _ProgramKeyList As CProgramKeyCollection) As Boolean
            ' Registers each program key in list order, one SDK call per key, stopping at the
            ' first return code other than 1 with the code kept in LastSdkError; keys sent before
            ' that remain registered. An empty list returns True without calling the SDK.
            Dim EscapeFlg As Integer
            Dim Result As Boolean
            Dim IntRet As Integer

            Dim RegistIPData As cRegistProgramKeyIPData
            Dim RegistOPData As New cRegistProgramKeyOPData

            Result = True
            RegistIPData = New cRegistProgramKeyIPData
            RegistIPData.CreateCondition.Auto = False
            RegistIPData.CreateCondition.OverWrite = True
            ' KeyType All and RegistPassword True are set once before the loop, so every key is
            ' sent with the same key type and password flag while the converter refills the single
            ' ProgramKey struct per item.
            RegistIPData.KeyType = eComProgramKeyType.All
            RegistIPData.ProgramKey = New Global.DRADEVIO.OpenApiSDKv3.Outer.Struct.cProgramKey
            RegistIPData.RegistPassword = True

            For i As Integer = 0 To _ProgramKeyList.Count - 1

                RegistOPData = New cRegistProgramKeyOPData

                ' SDK登録 IPデータに格納
                CAddressConverter.UpdateToProgramKeyToSdk(_ProgramKeyList.Item(i), RegistIPData.ProgramKey)

                ' SDK登録()
                myLogger.XmlLog("RegistProgramKey_In", XmlSerializeToString(RegistIPData.ProgramKey))
                EscapeFlg = m_sdk.Regist_ProgramKey(RegistIPData, RegistOPData, IntRet)
                myLogger.XmlLog("RegistProgramKey_Out", XmlSerializeToString(RegistOPData))

                If IntRet <> 1 Then
                    LastSdkError = IntRet
                    Result = False
                    log("RegistProgramKey", False, _ProgramKeyList.Item(i).Name)
                    Exit For
                End If

                log("RegistProgramKey", True, _ProgramKeyList.Item(i).Name)
            Next

            Return Result

        End Function


        ''' <summary>
        ''' プログラムキーを登録します。
        ''' </summary>
        ''' <param name="_ProgramKeyList">[in]登録するプログラムキー情報を格納した配列</param>
        ''' <param name="_result"> [out] 登録結果をeditFlagにセットして返す </param>
        ''' <remarks></remarks>
        Protected Function RegistProgramKeyForBulkCopy(ByVal _ProgramKeyList As CProgramKeyCollection _
                                                                   , ByVal _result As CProgramKeyCollection) As Boolean
            ' Applies the same per-item outcome scheme as RegistGroupAbbrForBulkCopy to program
            ' keys: code 1 gives Registered, codes 10, 4, 7 and 8 give OnError and continue, any
            ' other code sets LastSdkError and returns False without adding that key to _result.
            Dim EscapeFlg As Integer
            Dim Result As Boolean
            Dim IntRet As Integer

            Dim RegistIPData As cRegistProgramKeyIPData
            Dim retData As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey
            Dim RegistOPData As New cRegistProgramKeyOPData
            ' As with groups, _result is cleared first, so a Nothing list returns False with an
            ' empty result.
            _result.Clear()
            If _ProgramKeyList Is Nothing Then
                Return False
            End If

            Result = True
            RegistIPData.CreateCondition.Auto = False
            RegistIPData.CreateCondition.OverWrite = True
            RegistIPData.KeyType = eComProgramKeyType.All
            RegistIPData.ProgramKey = New Global.DRADEVIO.OpenApiSDKv3.Outer.Struct.cProgramKey
            RegistIPData.RegistPassword = True

            Dim bDiscard As Boolean = False
            For i As Integer = 0 To _ProgramKeyList.Count - 1

                RegistOPData = New cRegistProgramKeyOPData

                ' SDK登録 IPデータに格納
                retData = _ProgramKeyList.Item(i).Copy()
                CAddressConverter.UpdateToProgramKeyToSdk(_ProgramKeyList.Item(i), RegistIPData.ProgramKey)

                ' SDK登録()
                myLogger.XmlLog("RegistProgramKey_In", XmlSerializeToString(RegistIPData.ProgramKey))
                EscapeFlg = m_sdk.Regist_ProgramKey(RegistIPData, RegistOPData, IntRet)
                myLogger.XmlLog("RegistProgramKey_Out", XmlSerializeToString(RegistOPData))

                bDiscard = False
                ' Example: keys A and B where A returns 1 and B returns 10 end with _result
                ' holding A as Registered and B as OnError, and the method returns True.
                Select Case IntRet
                    Case 1 ' Result OK
                        retData.EditFlag = CEnumDefine.EEditFlag.Registered
                        bDiscard = True
                    Case 10 ' ジョブ競合
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 4 '実行不可(各種制限)
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 7 ' パスワードエラー
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 8
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case Else
                        retData.EditFlag = CEnumDefine.EEditFlag.OnError
                        LastSdkError = IntRet
                        log("RegistProgramKey", False, _ProgramKeyList.Item(i).Name)
                        Return False
                End Select

                log("RegistProgramKey", bDiscard, _ProgramKeyList.Item(i).Name)

                _result.Add(retData)
            Next

            Return Result

        End Function
        ''' <summary>
        ''' スキャン設定を設定します。
        ''' </summary>
        ''' <param name="_Device">[in]スキャン情報を格納したオブジェクト</param>
        ''' <remarks>シーケンスID30033</remarks>
        Protected Function SetScanSetting(ByVal _Device As CDevice) As Boolean
            ' Sends the permanent scan setting taken from
            ' _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan in a single SDK call;
            ' code 1 returns True, anything else is stored in LastSdkError and returns False.
            Dim EscapeFlg As Integer
            Dim IntRet As Integer

            Dim SetIPData As New cSetScanSettingIPData
            Dim SetOPData As New cSetScanSettingOPData

            ' SDK登録 IPデータに格納
            CAddressConverter.UpdateToScanSettingToSdk(_Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, SetIPData.SetScanInf)

            ' SDK登録(Set_Scan_Setting:複写IF)
            myLogger.XmlLog("SetScanSetting_In", XmlSerializeToString(SetIPData.SetScanInf))
            EscapeFlg = m_sdk.Set_Scan_Setting(SetIPData, SetOPData, IntRet)
            myLogger.XmlLog("SetScanSetting_Out", XmlSerializeToString(SetOPData))

            If IntRet = 1 Then
                log("SetScanSetting", True)
                Return True
            End If

            LastSdkError = IntRet
            log("SetScanSetting", False)
            Return False
        End Function

        ''' <summary>
        ''' 登録済みのアドレス帳を削除します。
        ''' </summary>
        ''' <param name="_AbbrList">[in]登録するユーザ情報を格納した配列</param>
        ''' <remarks>シーケンスID30039</remarks>
        Protected Function DeleteAbbr(ByVal _AbbrList As CAbbrCollection) As Boolean
            ' Deletes address-book entries one at a time by their AbbrNo, stopping at the first
            ' return code other than 1 and keeping it in LastSdkError. A Nothing or empty list
            ' counts as success and makes no SDK call.
            Dim EscapeFlg As Boolean
            Dim IntRet As Integer

            Dim Result As Boolean = True

            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            Dim DeleteIPData As cComDeleteFlg
            ' DeleteAll False makes each call target the number in DeleteNo; the same struct is
            ' reused with DeleteNo overwritten per item.
            DeleteIPData.DeleteAll = False

            For i As Integer = 0 To _AbbrList.Count - 1

                ' 番号指定削除IPデータに格納
                DeleteIPData.DeleteNo = Convert.ToInt16(_AbbrList.Item(i).AbbrNo)

                ' SDK登録（Delete_Abbr:複写IF）
                myLogger.XmlLog("DeleteAbbr_In", XmlSerializeToString(DeleteIPData))
                ' DeleteNo was filled through Convert.ToInt16, so an AbbrNo outside -32768 to
                ' 32767 throws OverflowException before this call instead of returning False. Only
                ' the input is logged because this call has no output object.
                EscapeFlg = m_sdk.Delete_Abbr(DeleteIPData, IntRet)

                If IntRet <> 1 Then
                    LastSdkError = IntRet
                    Result = False
                    log("DeleteAbbr", False, _AbbrList.Item(i).AbbrNo)
                    Exit For
                End If

                log("DeleteAbbr", True, _AbbrList.Item(i).AbbrNo)
            Next

            Return Result

        End Function

        ''' <summary>
        ''' 登録済みのアドレス帳を全件削除します。
        ''' </summary>
        ''' <remarks>シーケンスID30039</remarks>
        Protected Function DeleteAbbrAll() As Boolean
            ' Clears the whole address book with one Delete_Abbr call; DeleteAll True is the only
            ' field set and DeleteNo keeps its default. Code 1 returns True, anything else goes to
            ' LastSdkError and returns False.
            Dim EscapeFlg As Boolean
            Dim IntRet As Integer

            Dim DeleteIPData As cComDeleteFlg
            DeleteIPData.DeleteAll = True

            myLogger.XmlLog("DeleteAbbrAll_In", XmlSerializeToString(DeleteIPData))
            EscapeFlg = m_sdk.Delete_Abbr(DeleteIPData, IntRet)

            If IntRet = 1 Then
                log("DeleteAbbrAll", True)
            Else
                LastSdkError = IntRet
                log("DeleteAbbrAll", False)
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' 登録済みのグループアドレス帳を削除します。
        ''' </summary>
        ''' <param name="_AbbrList">[in]登録するユーザ情報を格納した配列</param>
        ''' <remarks>シーケンスID30040</remarks>
        Protected Function DeleteGroupAbbr(ByVal _AbbrList As CGroupAbbrCollection) As Boolean
            ' Runs the same by-number deletion loop as DeleteAbbr, driven by each item's
            ' GroupAbbrNo; a Nothing or empty list returns True and the first code other than 1
            ' ends the loop.
            Dim EscapeFlg As Boolean
            Dim IntRet As Integer

            Dim Result As Boolean = True

            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            Dim DeleteIPData As cComDeleteFlg
            DeleteIPData.DeleteAll = False

            For i As Integer = 0 To _AbbrList.Count - 1

                ' 番号指定削除IPデータに格納
                DeleteIPData.DeleteNo = Convert.ToInt16(_AbbrList.Item(i).GroupAbbrNo)

                ' SDK登録（Delete_GroupAbbr:複写IF）
                myLogger.XmlLog("DeleteGroupAbbr_In", XmlSerializeToString(DeleteIPData))
                ' Groups deleted before a failing number stay deleted; nothing is restored.
                EscapeFlg = m_sdk.Delete_GroupAbbr(DeleteIPData, IntRet)

                If IntRet <> 1 Then
                    LastSdkError = IntRet
                    Result = False
                    log("DeleteGroupAbbr", False, _AbbrList.Item(i).GroupAbbrNo)
                    Exit For
                End If

                log("DeleteGroupAbbr", True, _AbbrList.Item(i).GroupAbbrNo)
            Next

            Return Result

        End Function

        ''' <summary>
        ''' 登録済みのグループアドレス帳を全件削除します。
        ''' </summary>
        ''' <remarks>シーケンスID30040</remarks>
        Protected Function DeleteGroupAbbrAll() As Boolean
            ' Whole-table counterpart of DeleteGroupAbbr: a single Delete_GroupAbbr call with
            ' DeleteAll True.
            Dim EscapeFlg As Boolean
            Dim IntRet As Integer

            Dim DeleteIPData As cComDeleteFlg
            DeleteIPData.DeleteAll = True

            myLogger.XmlLog("DeleteGroupAbbrAll_In", XmlSerializeToString(DeleteIPData))
            EscapeFlg = m_sdk.Delete_GroupAbbr(DeleteIPData, IntRet)

            If IntRet = 1 Then
                log("DeleteGroupAbbrAll", True)
            Else
                LastSdkError = IntRet
                log("DeleteGroupAbbrAll", False)
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' 登録済みのプログラムキーを削除します。
        ''' </summary>
        ''' <param name="_AbbrList">[in]登録するユーザ情報を格納した配列</param>
        ''' <remarks>シーケンスID30041</remarks>
        Protected Function DeleteProgramKey(ByVal _AbbrList As CProgramKeyCollection) As Boolean
            ' Deletes program keys one by one by KeyNo, using the same Nothing/empty and
            ' first-failure rules as DeleteAbbr.
            Dim EscapeFlg As Boolean
            Dim IntRet As Integer

            Dim Result As Boolean = True

            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            Dim DeleteIPData As cComDeleteFlg
            DeleteIPData.DeleteAll = False

            For i As Integer = 0 To _AbbrList.Count - 1

                '  番号指定削除IPデータに格納
                DeleteIPData.DeleteNo = Convert.ToInt16(_AbbrList.Item(i).KeyNo)

                ' SDK登録（Delete_ProgramKey:複写IF）
                myLogger.XmlLog("DeleteProgramKey_In", XmlSerializeToString(DeleteIPData))
                ' Key type All is passed on every call, the same type RegistProgramKey uses when
                ' registering.
                EscapeFlg = m_sdk.Delete_ProgramKey(eComProgramKeyType.All, DeleteIPData, IntRet)

                If IntRet <> 1 Then
                    LastSdkError = IntRet
                    Result = False
                    log("DeleteProgramKey", False, _AbbrList.Item(i).KeyNo)
                    Exit For
                End If

                log("DeleteProgramKey", True, _AbbrList.Item(i).KeyNo)
            Next

            Return Result

        End Function

        ''' <summary>
        ''' 登録済みのプログラムキーを全件削除します。
        ''' </summary>
        ''' <remarks>シーケンスID30041</remarks>
        Protected Function DeleteProgramKeyAll() As Boolean
            ' Removes all program keys with one call, using DeleteAll True and key type All.
            Dim EscapeFlg As Boolean
            Dim IntRet As Integer

            Dim DeleteIPData As cComDeleteFlg
            DeleteIPData.DeleteAll = True

            ' SDK登録（Delete_ProgramKey:複写IF）
            myLogger.XmlLog("DeleteProgramKeyAll_In", XmlSerializeToString(DeleteIPData))
            EscapeFlg = m_sdk.Delete_ProgramKey(eComProgramKeyType.All, DeleteIPData, IntRet)

            If IntRet = 1 Then
                log("DeleteProgramKeyAll", True)
            Else
                LastSdkError = IntRet
                log("DeleteProgramKeyAll", False)
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' 認証設定を設定します。
        ''' </summary>
        ''' <param name="_Device">[in]登録するユーザ情報を格納した配列</param>
        ''' <remarks>シーケンスID30042</remarks>
        Protected Function SetAuthPermanentSetting(ByVal _Device As CDevice) As Boolean
            ' Sends the authentication setting from _Device.DeviceData.Authentication.AuthSetting,
            ' converted by CAuthConverter, in one SDK call, with the same code-1 rule and
            ' LastSdkError handling as SetScanSetting.
            Dim EscapeFlg As Integer
            Dim IntRet As Integer

            Dim SetIPData As New cSetAuthPermanentSettingIPData
            Dim SetOPData As New cSetAuthPermanentSettingOPData

            ' SDK登録 IPデータに格納
            CAuthConverter.UpdateAuthSettingToSdk(_Device.DeviceData.Authentication.AuthSetting, SetIPData.SetAuthInf)

            ' SDK登録(Set_AuthPermanent_Setting:複写IF)
            myLogger.XmlLog("SetAuthPermanentSetting_In", XmlSerializeToString(SetIPData.SetAuthInf))
            EscapeFlg = m_sdk.Set_AuthPermanent_Setting(SetIPData, SetOPData, IntRet)
            myLogger.XmlLog("SetAuthPermanentSetting_Out", XmlSerializeToString(SetOPData))

            If IntRet = 1 Then
                log("SetAuthPermanentSetting", True)
                Return True
            End If

            LastSdkError = IntRet
            log("SetAuthPermanentSetting", False)
            Return False
        End Function

        ''' <summary>
        ''' 複数のユーザー認証情報を登録します。
        ''' </summary>
        ''' <param name="_UserInfoCollection">[in]登録するユーザー認証情報を格納した配列</param>
        ''' <remarks>シーケンスID30043</remarks>
        Protected Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection, ByVal OverWritePassword As Boolean) As Boolean
            ' Registers user-auth entries one per SDK call in list order, stopping at the first
            ' return code other than 1. An empty collection returns True without an SDK call. The
            ' request struct is shared across iterations, so Auto, the track fields and
            ' OverWritePassword are set again on each pass.
            Dim EscapeFlg As Integer
            Dim Result As Boolean
            Dim IntRet As Integer

            Dim RegistIPData As cSetUserAuthSettingIPData
            Dim RegistOPData As New cSetUserAuthSettingOPData

            Result = True
            RegistIPData = New cSetUserAuthSettingIPData
            RegistIPData.CreateCondition.Auto = False
            RegistIPData.CreateCondition.OverWrite = True
            RegistOPData = New cSetUserAuthSettingOPData


            For i As Integer = 0 To _UserInfoCollection.Count - 1

                Dim userInfo = _UserInfoCollection(i).Copy()
                ' SDK登録 IPデータに格納
                CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), RegistIPData.UserAuthSetting)
                ' Set after conversion so the caller's OverWritePassword argument replaces
                ' whatever the converter wrote to this field.
                RegistIPData.UserAuthSetting.OverWritePassword = OverWritePassword

                ' When isGoodId rejects the item's AuthNo, the entry is sent with Auto True and
                ' AuthNo 1; otherwise Auto goes back to False, which also undoes an Auto True left
                ' by a previous item.
                If (isGoodId(userInfo.AuthUserSetting.AuthNo) = False) Then
                    RegistIPData.CreateCondition.Auto = True
                    RegistIPData.UserAuthSetting.AuthNo = 1
                Else
                    RegistIPData.CreateCondition.Auto = False
                End If

                ' A TrackName accepted by isGoodKey selects the track by name; otherwise the entry
                ' targets TrackID and TrackName is cleared so no earlier name is sent. TrackID is
                ' 1 in both branches.
                If (isGoodKey(RegistIPData.UserAuthSetting.TrackName)) Then
                    RegistIPData.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackName
                    RegistIPData.UserAuthSetting.TrackID = 1
                Else
                    RegistIPData.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackID
                    RegistIPData.UserAuthSetting.TrackID = 1
                    RegistIPData.UserAuthSetting.TrackName = ""
                End If

                ' SDK登録()
                myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(RegistIPData))
                EscapeFlg = m_sdk.Set_UserAuth_Setting(RegistIPData, RegistOPData, IntRet)
                myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(RegistOPData))

                If IntRet <> 1 Then
                    LastSdkError = IntRet
                    Result = False
                    log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                    Exit For
                End If
                ' The AuthNo reported by the SDK is written into both AuthUserSetting and
                ' AuthCounter of userInfo.
                userInfo.AuthUserSetting.AuthNo = RegistOPData.AuthNo.ToString()
                userInfo.AuthCounter.AuthNo = RegistOPData.AuthNo.ToString()

                log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)

            Next

            Return Result

        End Function
        ''' <summary>
        ''' プレゼンテーション層でエラーメッセージをスローする必要がある機能のため実装
        ''' 複数のユーザー認証情報を登録します。
        ''' </summary>
        ''' <param name="_UserInfoCollection">[in]登録するユーザー認証情報を格納した配列</param>
        ''' <remarks></remarks>
        Protected Function RegistUserAuthSettingForDetail(ByVal _UserInfoCollection As CUserInfoCollection, ByVal OverWritePassword As Boolean) As Boolean
            ' Runs the same registration loop as RegistUserAuthSetting with two differences: auto
            ' numbering is chosen by the item's EditFlag being Appended rather than by isGoodId,
            ' and the device lock is released and taken again after every 100 successfully
            ' registered entries.
            Dim EscapeFlg As Integer
            Dim Result As Boolean
            Dim IntRet As Integer

            Dim RegistIPData As cSetUserAuthSettingIPData
            Dim RegistOPData As New cSetUserAuthSettingOPData

            Result = True
            RegistIPData = New cSetUserAuthSettingIPData
            RegistIPData.CreateCondition.Auto = False
            RegistIPData.CreateCondition.OverWrite = True
            RegistOPData = New cSetUserAuthSettingOPData

            For i As Integer = 0 To _UserInfoCollection.Count - 1

                Dim userInfo = _UserInfoCollection(i).Copy()
                ' SDK登録 IPデータに格納
                CAuthConverter.UpdateUserAuthSettingToSdk(_UserInfoCollection.Item(i), RegistIPData.UserAuthSetting)
                RegistIPData.UserAuthSetting.OverWritePassword = OverWritePassword

                ' Appended items get Auto True with AuthNo 1; any other EditFlag sends the
                ' converted AuthNo with Auto False.
                If (_UserInfoCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Appended) Then
                    RegistIPData.CreateCondition.Auto = True
                    RegistIPData.UserAuthSetting.AuthNo = 1
                Else
                    RegistIPData.CreateCondition.Auto = False
                End If

                If (isGoodKey(RegistIPData.UserAuthSetting.TrackName)) Then
                    RegistIPData.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackName
                    RegistIPData.UserAuthSetting.TrackID = 1
                Else
                    RegistIPData.UserAuthSetting.TargetTrackType = eTargetTrackType.TrackID
                    RegistIPData.UserAuthSetting.TrackID = 1
                    RegistIPData.UserAuthSetting.TrackName = ""
                End If

                ' SDK登録()
                myLogger.XmlLog("RegistUserAuthSetting_In", XmlSerializeToString(RegistIPData))
                EscapeFlg = m_sdk.Set_UserAuth_Setting(RegistIPData, RegistOPData, IntRet)
                myLogger.XmlLog("RegistUserAuthSetting_Out", XmlSerializeToString(RegistOPData))

                If IntRet <> 1 Then
                    LastSdkError = IntRet
                    Result = False
                    log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                    Exit For
                End If
                userInfo.AuthUserSetting.AuthNo = RegistOPData.AuthNo.ToString()
                userInfo.AuthCounter.AuthNo = RegistOPData.AuthNo.ToString()

                log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)

                ' Counts from 1, so with 250 users the lock is cycled after the 100th and 200th
                ' entries but not after the last. Reaching this point means the entry succeeded,
                ' since a failure has already left the loop.
                If ((i + 1) Mod 100 = 0) Then
                    '一旦Exit
                    If (ExitDeviceLock() = False) Then
                        ' Lock failures go to LastError as DEVICE_LOCK, not to LastSdkError, and
                        ' end the method at once with False; entries already registered stay
                        ' registered.
                        LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                    '再Enter
                    If (EnterDeviceLock() = False) Then
                        ' If the exit succeeded but re-entry fails, the method returns without
                        ' having entered the lock again.
                        LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                End If

            Next

            Return Result

        End Function
    End Class
End Namespace

' Pushes address-book changes to a device through the OpenAPI SDK held in m_sdk. It registers
' abbreviated addresses, group addresses, program keys, S/MIME settings and the scan setting, and
' deletes abbreviated addresses, groups and program keys one by one or all at once. Each operation
' converts the library's data objects with CAddressConverter into SDK input structures, logs the
' serialized input (and output where one exists) through myLogger, and makes one SDK call per
' item. An SDK error code of 1 counts as success; any other code is stored in the shared
' LastSdkError field and the failure is logged. The plain Regist and Delete methods stop at the
' first failure, while the ForBulkCopy variants build a result collection of flagged copies so
' callers can see which items failed.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports SdkV3 = DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports SdkOuter = DRADEVIO.OpenApiSDKv3.Outer


Namespace ComSequence
    Partial Public Class CSdkSequence


#Region "関数"

#Region "Set"

        ''' <summary>
        ''' RegistAbbr
        ''' </summary>
        Protected Function RegistAbbr(ByVal _AbbrList As CAbbrCollection) As Boolean

            ' Registers each abbreviated address in list order and returns True only if every one
            ' succeeded. A Nothing or empty list does nothing and returns True. Registration stops
            ' at the first item whose error code is not 1, so items before it stay registered on
            ' the device and items after it are never sent.
            Const tag As String = "RegistAbbr"

            Dim iRegistSdkRet As Integer
            Dim iSdkErr As Integer
            Dim sdkIpData As New SdkV3.cRegistAbbrIPData()
            Dim sdkOpData As New SdkV3.cRegistAbbrOPData
            Dim bResult As Boolean = True

            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            ' One input structure is built once and refilled by the converter for each item, so
            ' Auto off, OverWrite on and RegistPassword on apply to every registration. Any field
            ' the converter does not set keeps the value it had for the previous item.
            With sdkIpData
                .CreateCondition.Auto = False
                .CreateCondition.OverWrite = True
                .Abbr = New SdkV3.cAbbr
                .RegistPassword = True
            End With

            For key As Integer = 0 To _AbbrList.Count - 1
                CAddressConverter.UpdateToAbbrToSdk(_AbbrList(key), sdkIpData.Abbr)
                ' A fresh output object for each call keeps one item's response out of the next
                ' item's logged output.
                sdkOpData = New SdkV3.cRegistAbbrOPData()
                myLogger.XmlLog("RegistAbbr_In", XmlSerializeToString(sdkIpData.Abbr))
                iRegistSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Regist_Abbr(sdkIpData, sdkOpData, iSdkErr)
                myLogger.XmlLog("RegistAbbr_Out", XmlSerializeToString(sdkOpData))

                ' Example: with three items where the second returns error code 4, the first is
                ' registered, LastSdkError becomes 4, the loop exits and the third item is never
                ' sent.
                If iSdkErr <> 1 Then
                    LastSdkError = iSdkErr
                    bResult = False
                    log(tag, False, _AbbrList.Item(key).Name)
                    Exit For

                Else
                    log(tag, True, _AbbrList.Item(key).Name)


                    Dim al As CAddressInfo = _AbbrList.Item(key).SendConfiguration.AddressInfo

                    If al.SmimeData = "Exist" Then
                    End If
                    al = Nothing

                End If
            Next

            Return bResult

        End Function

        ''' <summary>
        ''' RegistAbbrForBulkCopy
        ''' </summary>
        Protected Function RegistAbbrForBulkCopy(ByVal _AbbrList As CAbbrCollection, ByVal _result As CAbbrCollection) As Boolean
            ' Registers every item and records the outcome on a copy that is added to _result, so
            ' the caller learns each item's status while the flag is never set on the input list's
            ' items. The log tag is the same "RegistAbbr" that the plain method uses, so log lines
            ' from the two look alike.
            Const tag As String = "RegistAbbr"

            Dim iRegistSdkRet As Integer
            Dim iSdkErr As Integer
            Dim sdkIpData As New SdkV3.cRegistAbbrIPData()
            Dim sdkOpData As New SdkV3.cRegistAbbrOPData
            Dim bResult As Boolean
            Dim Abb As CAbbr

            ' _result is emptied before the null check, so a Nothing input also leaves the caller
            ' with an empty result. Unlike RegistAbbr, a Nothing list returns False here, while an
            ' empty list returns True with nothing added.
            _result.Clear()
            If _AbbrList Is Nothing Then
                Return False
            End If

            With sdkIpData
                .CreateCondition.Auto = False
                .CreateCondition.OverWrite = True
                .Abbr = New SdkV3.cAbbr
                .RegistPassword = True
            End With

            ' bResult is reset for each item below, so it only feeds the log line for the current
            ' item.
            bResult = False

            For key As Integer = 0 To _AbbrList.Count - 1
                Abb = _AbbrList.Item(key).Copy()

                ' The SDK structure is filled from the list item itself, not from the copy, so the
                ' copy only carries the outcome flag.
                CAddressConverter.UpdateToAbbrToSdk(_AbbrList.Item(key), sdkIpData.Abbr)
                sdkOpData = New SdkV3.cRegistAbbrOPData()
                myLogger.XmlLog("RegistAbbr_In", XmlSerializeToString(sdkIpData.Abbr))
                iRegistSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Regist_Abbr(sdkIpData, sdkOpData, iSdkErr)
                myLogger.XmlLog("RegistAbbr_Out", XmlSerializeToString(sdkOpData))
                bResult = False
                ' Codes 10, 4, 7 and 8 mark the copy OnError but let the loop go on, and they
                ' leave LastSdkError untouched. Any other code except 1 aborts at once and returns
                ' False without adding the failing copy. Example: codes 1, 7, 1 give three entries
                ' flagged Registered, OnError, Registered and a True return. Codes 1, 99 give one
                ' Registered entry, LastSdkError 99 and a False return.
                Select Case iSdkErr
                    Case 1
                        Abb.EditFlag = CEnumDefine.EEditFlag.Registered
                        bResult = True
                    Case 10
                        Abb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 4
                        Abb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 7
                        Abb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 8
                        Abb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case Else
                        Abb.EditFlag = CEnumDefine.EEditFlag.OnError
                        LastSdkError = iSdkErr
                        log(tag, False, Abb.Name)
                        Return False
                End Select
                log(tag, bResult, Abb.Name)
                ' Only items that get this far are added, so after an abort _result holds just the
                ' items processed before the failing one.
                _result.Add(Abb)
            Next

            ' True here means no aborting code occurred, not that every item registered. Callers
            ' must read each EditFlag in _result.
            Return True

        End Function

        ''' <summary>
        ''' RegistGroupAbbr
        ''' </summary>
        Protected Function RegistGroupAbbr(ByVal _GroupAbbrList As CGroupAbbrCollection) As Boolean

            ' Registers group addresses one by one and stops at the first error code other than 1,
            ' returning False with LastSdkError set. There is no Nothing check, so a list must be
            ' supplied. An empty list skips the loop and returns True.
            Const tag As String = "RegistGroupAbbr"

            Dim iRegistSdkRet As Integer
            Dim iSdkErr As Integer
            Dim sdkIpData As New SdkV3.cRegistGroupAbbrIPData()
            Dim sdkOpData As New SdkV3.cRegistGroupAbbrOPData
            Dim bResult As Boolean = True

            ' Unlike the abbreviated-address input, RegistPassword is not set here. The single
            ' GroupAbbr structure is refilled by the converter for each item.
            With sdkIpData
                .CreateCondition.Auto = False
                .CreateCondition.OverWrite = True
                .GroupAbbr = New SdkV3.cGroupAbbr
            End With

            For key As Integer = 0 To _GroupAbbrList.Count - 1
                sdkOpData = New SdkV3.cRegistGroupAbbrOPData()
                CAddressConverter.UpdateToGroupAbbrToSdk(_GroupAbbrList.Item(key), sdkIpData.GroupAbbr)

                myLogger.XmlLog("RegistGroupAbbr_In", XmlSerializeToString(sdkIpData.GroupAbbr))
                iRegistSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Regist_GroupAbbr(sdkIpData, sdkOpData, iSdkErr)
                myLogger.XmlLog("RegistGroupAbbr_Out", XmlSerializeToString(sdkOpData))

                ' Example: if the first group returns 1 and the second returns 7, the first stays
                ' registered, LastSdkError becomes 7 and the method returns False, even though 7
                ' is a code the bulk-copy variant continues past.
                If iSdkErr <> 1 Then
                    LastSdkError = iSdkErr
                    bResult = False
                    log(tag, False, _GroupAbbrList.Item(key).Name)

                    Exit For

                Else
                    log(tag, True, _GroupAbbrList.Item(key).Name)
                End If
            Next

            Return bResult

        End Function

        ''' <summary>
        ''' RegistGroupAbbrForBulkCopy
        ''' </summary>
        Protected Function RegistGroupAbbrForBulkCopy(ByVal _GroupAbbrList As CGroupAbbrCollection, ByVal _result As CGroupAbbrCollection) As Boolean

            ' Applies the per-item outcome scheme of RegistAbbrForBulkCopy to group addresses.
            ' Copies flagged Registered or OnError go into _result, and only a code outside the
            ' listed ones aborts.
            Const tag As String = "RegistGroupAbbr"

            Dim iRegistSdkRet As Integer
            Dim iSdkErr As Integer
            Dim sdkIpData As New SdkV3.cRegistGroupAbbrIPData()
            Dim sdkOpData As New SdkV3.cRegistGroupAbbrOPData
            Dim allResult As Boolean = True
            Dim bResult As Boolean
            Dim GlobAbb As CGroupAbbr

            _result.Clear()
            ' _result is cleared first, so a Nothing list returns False with an empty result.
            If _GroupAbbrList Is Nothing Then
                Return False
            End If


            With sdkIpData
                .CreateCondition.Auto = False
                .CreateCondition.OverWrite = True
                .GroupAbbr = New SdkV3.cGroupAbbr
            End With

            bResult = False

            For key As Integer = 0 To _GroupAbbrList.Count - 1
                sdkOpData = New SdkV3.cRegistGroupAbbrOPData()
                ' The flag goes on the copy, while the converter and the log calls read the
                ' original item.
                GlobAbb = _GroupAbbrList.Item(key).Copy()
                CAddressConverter.UpdateToGroupAbbrToSdk(_GroupAbbrList.Item(key), sdkIpData.GroupAbbr)

                myLogger.XmlLog("RegistGroupAbbr_In", XmlSerializeToString(sdkIpData.GroupAbbr))
                iRegistSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Regist_GroupAbbr(sdkIpData, sdkOpData, iSdkErr)
                myLogger.XmlLog("RegistGroupAbbr_Out", XmlSerializeToString(sdkOpData))

                bResult = False
                ' Codes 10, 4, 7 and 8 are recorded as OnError without stopping. Any other code
                ' except 1 sets LastSdkError and returns False before the copy is added.
                Select Case iSdkErr
                    Case 1
                        GlobAbb.EditFlag = CEnumDefine.EEditFlag.Registered
                        bResult = True
                    Case 10
                        GlobAbb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 4
                        GlobAbb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 7
                        GlobAbb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 8
                        GlobAbb.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case Else
                        GlobAbb.EditFlag = CEnumDefine.EEditFlag.OnError
                        LastSdkError = iSdkErr
                        log(tag, False, _GroupAbbrList.Item(key).Name)
                        Return False
                End Select
                log(tag, bResult, _GroupAbbrList.Item(key).Name)
                _result.Add(GlobAbb)

            Next

            ' allResult is never changed, so reaching this point always returns True. Success for
            ' each item shows only in the EditFlag values in _result.
            Return allResult

        End Function

        ''' <summary>
        ''' RegistProgramKey
        ''' </summary>
        Protected Function RegistProgramKey(ByVal _ProgramKeyList As CProgramKeyCollection) As Boolean

            ' Registers program keys of type ProgramKey with overwrite on and passwords included,
            ' and stops at the first error code other than 1. The list must not be Nothing; an
            ' empty list returns True.
            Const tag As String = "RegistProgramKey"

            Dim iRegistSdkRet As Integer
            Dim iSdkErr As Integer
            Dim sdkOpData As New SdkV3.cRegistProgramKeyOPData
            Dim bResult As Boolean = True

            Dim sdkIpData As New SdkV3.cRegistProgramKeyIPData
            With sdkIpData
                .CreateCondition.Auto = False
                .CreateCondition.OverWrite = True
                .KeyType = SdkV3.eComProgramKeyType.ProgramKey
                .ProgramKey = New SdkV3.cProgramKey
                .RegistPassword = True
            End With

            For key As Integer = 0 To _ProgramKeyList.Count - 1
                sdkOpData = New SdkV3.cRegistProgramKeyOPData()
                ' The converter refills the one ProgramKey structure for each item, so KeyType and
                ' the create conditions set above stay fixed for all calls.
                CAddressConverter.UpdateToProgramKeyToSdk(_ProgramKeyList.Item(key), sdkIpData.ProgramKey)

                myLogger.XmlLog("RegistProgramKey_In", XmlSerializeToString(sdkIpData.ProgramKey))
                iRegistSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Regist_ProgramKey(sdkIpData, sdkOpData, iSdkErr)
                myLogger.XmlLog("RegistProgramKey_Out", XmlSerializeToString(sdkOpData))

                If iSdkErr <> 1 Then
                    LastSdkError = iSdkErr
                    bResult = False
                    log(tag, False, _ProgramKeyList.Item(key).Name)
                    Exit For
                Else
                    log(tag, True, _ProgramKeyList.Item(key).Name)
                End If
            Next

            Return bResult
        End Function

        ''' <summary>
        ''' RegistProgramKeyForBulkCopy
        ''' </summary>
        Protected Function RegistProgramKeyForBulkCopy(ByVal _ProgramKeyList As CProgramKeyCollection, ByVal _result As CProgramKeyCollection) As Boolean

            ' Program-key version of the bulk-copy scheme. Each item's copy is flagged Registered
            ' on code 1, or OnError on code 10, 4, 7 or 8, and then added to _result. Any other
            ' code returns False at once with LastSdkError set.
            Const tag As String = "RegistProgramKey"

            Dim iRegistSdkRet As Integer
            Dim iSdkErr As Integer
            Dim sdkOpData As New SdkV3.cRegistProgramKeyOPData
            Dim allResult As Boolean = True
            Dim bResult As Boolean
            Dim ProgKey As CProgramKey

            _result.Clear()
            If _ProgramKeyList Is Nothing Then
                Return False
            End If

            Dim sdkIpData As New SdkV3.cRegistProgramKeyIPData
            With sdkIpData
                .CreateCondition.Auto = False
                .CreateCondition.OverWrite = True
                .KeyType = SdkV3.eComProgramKeyType.ProgramKey
                .ProgramKey = New SdkV3.cProgramKey
                .RegistPassword = True
            End With

            bResult = False

            For key As Integer = 0 To _ProgramKeyList.Count - 1
                sdkOpData = New SdkV3.cRegistProgramKeyOPData()
                ProgKey = _ProgramKeyList.Item(key).Copy()
                CAddressConverter.UpdateToProgramKeyToSdk(_ProgramKeyList.Item(key), sdkIpData.ProgramKey)

                myLogger.XmlLog("RegistProgramKey_In", XmlSerializeToString(sdkIpData.ProgramKey))
                iRegistSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Regist_ProgramKey(sdkIpData, sdkOpData, iSdkErr)
                myLogger.XmlLog("RegistProgramKey_Out", XmlSerializeToString(sdkOpData))

                bResult = False
                ' Example: for two keys returning 1 and then 8, _result holds one Registered copy
                ' and one OnError copy, and the method returns True.
                Select Case iSdkErr
                    Case 1
                        ProgKey.EditFlag = CEnumDefine.EEditFlag.Registered
                        bResult = True
                    Case 10
                        ProgKey.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 4
                        ProgKey.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 7
                        ProgKey.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case 8
                        ProgKey.EditFlag = CEnumDefine.EEditFlag.OnError
                    Case Else
                        ProgKey.EditFlag = CEnumDefine.EEditFlag.OnError
                        LastSdkError = iSdkErr
                        log(tag, False, _ProgramKeyList.Item(key).Name)
                        Return False
                End Select
                log(tag, bResult, _ProgramKeyList.Item(key).Name)

                _result.Add(ProgKey)
            Next
            ' allResult stays True throughout, so this return does not show which items were
            ' flagged OnError.
            Return allResult
        End Function

        ''' <summary>
        ''' Applies each S/MIME setting in the list, naming each in the log by its AddressNo, and
        ''' returns False at the first error code other than 1. The converter fills the whole input
        ''' structure for each entry. The output object is created once and reused across calls. The
        ''' list must not be Nothing; an empty list returns True.
        ''' </summary>
        Protected Function SetAbbrSMimeSetting(ByVal _SMimeList As CSMimeSettingList) As Boolean
            Dim i As Integer
            Dim iRegistSdkRet As Integer
            Dim iSdkErr As Integer
            Dim sdkIpData As New SdkV3.cSetSMimeIPData
            Dim sdkOpData As New SdkV3.cSetSMimeOPData
            For i = 0 To _SMimeList.Count - 1
                CAddressConverter.UpdateToSmimeToSdk(_SMimeList(i), sdkIpData)
                myLogger.XmlLog("Set_SMime_In", XmlSerializeToString(sdkIpData.SetSMimeInf))
                iRegistSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Set_SMime(sdkIpData, sdkOpData, iSdkErr)
                myLogger.XmlLog("Set_SMime_Out", XmlSerializeToString(sdkOpData))
                If iSdkErr = 1 Then
                    log("Regist_SMIME", True, _SMimeList(i).AddressNo)
                Else
                    ' Entries before the failing one have already been applied, and nothing here
                    ' undoes them.
                    LastSdkError = iSdkErr
                    log("Regist_SMIME", False, _SMimeList(i).AddressNo)
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' SetScanSetting
        ''' </summary>
        Protected Function SetScanSetting(ByVal _Device As CDevice) As Boolean

            ' Sends the device's permanent scan admin setting in one SDK call and returns whether
            ' the error code was 1. _Device and the nested DeviceData, DeviceAdminSetting and
            ' PermanentSetting objects must all be present, because the path is read without
            ' checks.
            Dim iSdkErr As Integer
            Dim ipData As New SdkV3.cSetScanSettingIPData
            Dim opData As New SdkV3.cSetScanSettingOPData()
            CAddressConverter.UpdateToScanSettingToSdk(_Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, ipData.SetScanInf)

            myLogger.XmlLog("SetScanSetting_In", XmlSerializeToString(ipData.SetScanInf))
            ' DirectCast requires m_sdk to be an OpenApiSDKv3 or a type derived from it. The other
            ' methods use CType for the same conversion.
            Dim iRet As Integer = DirectCast(m_sdk, SdkOuter.OpenApiSDKv3).Set_Scan_Setting(ipData, opData, iSdkErr)
            myLogger.XmlLog("SetScanSetting_Out", XmlSerializeToString(opData))
            If iSdkErr = 1 Then
                log("SetScanSetting", True)
                Return True
            Else
                LastSdkError = iSdkErr
                log("SetScanSetting", False)
                Return False
            End If
        End Function

#End Region


#Region "Delete"

        ''' <summary>
        ''' DeleteAbbr
        ''' </summary>
        Protected Function DeleteAbbr(ByVal _AbbrList As CAbbrCollection) As Boolean

            ' Deletes abbreviated addresses by number, one SDK call each, and stops at the first
            ' error code other than 1. A Nothing or empty list returns True without calling the
            ' SDK.
            Const tag As String = "DeleteAbbr"

            Dim bResult As Boolean = True

            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            Dim iSdkErr As Integer
            ' The delete flag object is shared by all iterations. DeleteAll stays False, so each
            ' call targets only the number set in DeleteNo.
            Dim sdkDeleteData As New SdkV3.cComDeleteFlg
            sdkDeleteData.DeleteAll = False
            Dim bDeleteSdkRet As Boolean

            For key As Integer = 0 To _AbbrList.Count - 1
                ' Convert.ToInt16 throws OverflowException for a number outside the Int16 range,
                ' such as 40000, which ends the method with an exception rather than a False
                ' result.
                sdkDeleteData.DeleteNo = Convert.ToInt16(_AbbrList.Item(key).AbbrNo)
                myLogger.XmlLog("DeleteAbbr_In", XmlSerializeToString(sdkDeleteData))
                ' Deletes log only their input. Success is judged by iSdkErr alone.
                bDeleteSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Delete_Abbr(sdkDeleteData, iSdkErr)

                If iSdkErr <> 1 Then
                    LastSdkError = iSdkErr
                    bResult = False
                    log(tag, False, _AbbrList.Item(key).AbbrNo)
                    Exit For
                Else
                    log(tag, True, _AbbrList.Item(key).AbbrNo)
                End If
            Next

            Return bResult
        End Function

        ''' <summary>
        ''' DeleteAbbrAll
        ''' </summary>
        Protected Function DeleteAbbrAll() As Boolean

            ' Deletes every abbreviated address in a single call by setting DeleteAll, with
            ' DeleteNo set to 0 alongside it.
            Dim iSdkErr As Integer

            Dim sdkDeleteData As New SdkV3.cComDeleteFlg
            sdkDeleteData.DeleteAll = True
            sdkDeleteData.DeleteNo = 0
            myLogger.XmlLog("DeleteAbbrAll_In", XmlSerializeToString(sdkDeleteData))
            Dim bDeleteSdkRet As Boolean = CType(m_sdk, SdkOuter.OpenApiSDKv3).Delete_Abbr(sdkDeleteData, iSdkErr)

            If iSdkErr = 1 Then
                log("DeleteAbbrAll", True)
            Else
                LastSdkError = iSdkErr
                log("DeleteAbbrAll", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' DeleteGroupAbbr
        ''' </summary>
        Protected Function DeleteGroupAbbr(ByVal _AbbrList As CGroupAbbrCollection) As Boolean

            ' Group-address counterpart of DeleteAbbr: it deletes by GroupAbbrNo, stops at the
            ' first error code other than 1, and treats a Nothing or empty list as success.
            Const tag As String = "DeleteGroupAbbr"

            Dim bResult As Boolean = True

            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            Dim iSdkErr As Integer
            Dim sdkDeleteData As New SdkV3.cComDeleteFlg
            sdkDeleteData.DeleteAll = False
            Dim bDeleteSdkRet As Boolean

            For key As Integer = 0 To _AbbrList.Count - 1
                ' The same Int16 conversion applies here, so a GroupAbbrNo above 32767 throws
                ' instead of being sent.
                sdkDeleteData.DeleteNo = Convert.ToInt16(_AbbrList.Item(key).GroupAbbrNo)
                myLogger.XmlLog("DeleteGroupAbbr_In", XmlSerializeToString(sdkDeleteData))
                bDeleteSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Delete_GroupAbbr(sdkDeleteData, iSdkErr)

                If iSdkErr <> 1 Then
                    LastSdkError = iSdkErr
                    bResult = False
                    log(tag, False, _AbbrList.Item(key).GroupAbbrNo)
                    Exit For
                Else
                    log(tag, True, _AbbrList.Item(key).GroupAbbrNo)
                End If
            Next

            Return bResult
        End Function

        ''' <summary>
        ''' DeleteGroupAbbrAll
        ''' </summary>
        Protected Function DeleteGroupAbbrAll() As Boolean

            ' Deletes all group addresses in one call with DeleteAll set and DeleteNo 0.
            Dim iSdkErr As Integer

            Dim sdkDeleteData As New SdkV3.cComDeleteFlg
            sdkDeleteData.DeleteAll = True
            sdkDeleteData.DeleteNo = 0
            myLogger.XmlLog("DeleteGroupAbbrAll_In", XmlSerializeToString(sdkDeleteData))
            Dim bDeleteSdkRet As Boolean = CType(m_sdk, SdkOuter.OpenApiSDKv3).Delete_GroupAbbr(sdkDeleteData, iSdkErr)

            If iSdkErr = 1 Then
                log("DeleteGroupAbbrAll", True)
            Else
                LastSdkError = iSdkErr
                log("DeleteGroupAbbrAll", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' DeleteProgramKey
        ''' </summary>
        Protected Function DeleteProgramKey(ByVal _AbbrList As CProgramKeyCollection) As Boolean

            ' Deletes program keys of type ProgramKey by KeyNo and stops at the first error code
            ' other than 1. The parameter is named like the abbreviation lists but holds program
            ' keys.
            Const tag As String = "DeleteProgramKey"

            Dim bResult As Boolean = True

            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            Dim iSdkErr As Integer
            Dim sdkDeleteData As New SdkV3.cComDeleteFlg
            sdkDeleteData.DeleteAll = False
            Dim bDeleteSdkRet As Boolean

            For key As Integer = 0 To _AbbrList.Count - 1
                ' KeyNo goes through the same Int16 conversion, so values outside that range
                ' throw.
                sdkDeleteData.DeleteNo = Convert.ToInt16(_AbbrList.Item(key).KeyNo)
                myLogger.XmlLog("DeleteProgramKey_In", XmlSerializeToString(sdkDeleteData))
                bDeleteSdkRet = CType(m_sdk, SdkOuter.OpenApiSDKv3).Delete_ProgramKey(SdkV3.eComProgramKeyType.ProgramKey, sdkDeleteData, iSdkErr)

                If iSdkErr <> 1 Then
                    LastSdkError = iSdkErr
                    bResult = False
                    log(tag, False, _AbbrList.Item(key).KeyNo)
                    Exit For
                Else
                    log(tag, True, _AbbrList.Item(key).KeyNo)
                End If
            Next

            Return bResult
        End Function

        ''' <summary>
        ''' DeleteProgramKeyAll
        ''' </summary>
        Protected Function DeleteProgramKeyAll() As Boolean

            ' Deletes all program keys in one call. DeleteNo is 1 here, not the 0 that the other
            ' two delete-all methods send.
            Dim iSdkErr As Integer

            Dim sdkDeleteData As New SdkV3.cComDeleteFlg
            sdkDeleteData.DeleteAll = True
            sdkDeleteData.DeleteNo = 1
            myLogger.XmlLog("DeleteProgramKeyAll_In", XmlSerializeToString(sdkDeleteData))
            Dim bDeleteSdkRet As Boolean = CType(m_sdk, SdkOuter.OpenApiSDKv3).Delete_ProgramKey(SdkV3.eComProgramKeyType.ProgramKey, sdkDeleteData, iSdkErr)

            If iSdkErr = 1 Then
                log("DeleteProgramKeyAll", True)
            Else
                LastSdkError = iSdkErr
                log("DeleteProgramKeyAll", False)
                Return False
            End If

            Return True
        End Function


#End Region


#End Region

    End Class

End Namespace

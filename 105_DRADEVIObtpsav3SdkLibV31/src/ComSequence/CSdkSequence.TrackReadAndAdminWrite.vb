' Reads track settings, track counters, user box and bulletin board lists, S/MIME settings and
' user authentication data from the device through m_sdk, and writes changed admin setting groups
' back to it. Every SDK call is logged as XML before and after, and is judged only by iSdkCode =
' 1; any other code is stored in LastSdkError and the method reports failure. The list readers
' fetch results in pages of 100, collect them in an ArrayList, and pass them to converters that
' fill m_targetDevice.DeviceDataB02. WriteAdminData runs each writer only when its isModified
' check reports a change, and stops at the first failure after the general setting.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "Fields"

#End Region

#Region "Protected Method"
        ''' <summary>
        ''' Fills UserAuthData for each user in DeviceDataB02, one Get_UserAuthData call per user
        ''' that has stored auth data. Returns False on the first SDK failure; users handled before
        ''' that point keep their updated data.
        ''' </summary>
        Protected Function GetUserAuthData_DoNotUse() As Boolean
            Dim br As Boolean = True
            Dim iSDKCode As Integer
            Dim data As OpenApiSDKv3.Outer.Struct.cGetUserAuthDataOPData

            data = New OpenApiSDKv3.Outer.Struct.cGetUserAuthDataOPData()

            ' Users are handled in collection order, and each user needs its own SDK round trip,
            ' so the call count equals the number of users with biometric or card data.
            For Each userinfo As Object In m_targetDevice.DeviceDataB02.Authentication.UserCollection
                Dim uinfo As Device.UserAuth.CUserInfo = DirectCast(userinfo, Device.UserAuth.CUserInfo)

                ' Biometric data takes precedence: a user marked "Exist" for both biometric and
                ' card data is only queried as biometric. The comparison is exact and
                ' case-sensitive.
                If "Exist".Equals(uinfo.AuthUserSetting.BiometricAuthData) Then
                    Dim biometricDeviceAuthData As OpenApiSDKv3.Outer.Struct.cGetUserAuthDataIPData
                    biometricDeviceAuthData.DeviceAuthMethod = OpenApiSDKv3.Outer.Struct.eDeviceAuthMethod.enBiometricDeviceAuth
                    ' Convert.ToInt64 throws if AuthNo is empty or not numeric, and that exception
                    ' leaves the loop without setting LastSdkError.
                    biometricDeviceAuthData.AuthNo = Convert.ToInt64(uinfo.AuthUserSetting.AuthNo)
                    Me.myLogger.XmlLog("GetUserAuthData_In", XmlSerializeToString(biometricDeviceAuthData))

                    ' The same output object is reused for every user and is not recreated between
                    ' calls, so each call overwrites it.
                    Me.m_sdk.Get_UserAuthData(biometricDeviceAuthData, data, iSDKCode)

                    Me.myLogger.XmlLog("GetUserAuthData_Out", XmlSerializeToString(data))
                    If iSDKCode = 1 Then
                        Converter.CAuthConverter.SetToUserAuthDataFromSdk(data.UserAuthData, uinfo.UserAuthData)
                    Else
                        ' The failing SDK code is kept for the caller; the loop stops here rather
                        ' than trying the remaining users.
                        Me.LastSdkError = iSDKCode
                        br = False
                        Exit For
                    End If
                ElseIf "Exist".Equals(uinfo.AuthUserSetting.CardAuthData) Then
                    Dim cardAuthData As OpenApiSDKv3.Outer.Struct.cGetUserAuthDataIPData
                    cardAuthData.DeviceAuthMethod = OpenApiSDKv3.Outer.Struct.eDeviceAuthMethod.enCard
                    cardAuthData.AuthNo = Convert.ToInt64(uinfo.AuthUserSetting.AuthNo)
                    Me.myLogger.XmlLog("GetUserAuthData_In", XmlSerializeToString(cardAuthData))

                    Me.m_sdk.Get_UserAuthData(cardAuthData, data, iSDKCode)

                    Me.myLogger.XmlLog("GetUserAuthData_Out", XmlSerializeToString(data))

                    If iSDKCode = 1 Then

                        Dim sCardType As String
                        ' CardType 0 maps to "Felica" and any other value maps to "Mifare". For
                        ' example, 1 and 5 both give "Mifare".
                        Select Case data.UserAuthData.CardType
                            Case 0
                                sCardType = "Felica"
                            Case Else
                                sCardType = "Mifare"
                        End Select

                        ' A card user whose card type differs from the device's configured
                        ' CardAuthSetting.CardType is skipped. Its UserAuthData is left exactly as
                        ' it was, and the skip does not count as a failure.
                        If sCardType <> m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType Then
                            Continue For
                        End If

                        Converter.CAuthConverter.SetToUserAuthDataFromSdk(data.UserAuthData, uinfo.UserAuthData)
                    Else
                        Me.LastSdkError = iSDKCode
                        br = False
                        Exit For
                    End If
                Else
                    ' Users with neither biometric nor card data are reset to empty auth data with
                    ' size "0", so stale values do not remain.
                    uinfo.UserAuthData.AuthData = ""
                    uinfo.UserAuthData.AuthDataSize = "0"
                    uinfo.UserAuthData.DeviceAuthMethod = ""
                End If
            Next

            data = New OpenApiSDKv3.Outer.Struct.cGetUserAuthDataOPData()

            If Not br Then
                Me.log("GetUserAuthData", False)
                Return False
            End If
            Me.log("GetUserAuthData", True)
            Return True

        End Function

#End Region


#Region "private"


        ''' <summary>
        ''' Reads every user track setting in pages of 100. Only after every page succeeds does it
        ''' replace the device's TrackCollection through the converter; on failure the collection is
        ''' left untouched.
        ''' </summary>
        Protected Function GetTrackSetting() As Boolean
            'Track情報の取得（デバイス本体の値を格納）
            Dim iSdkCode As Integer
            Dim trackSetting As OpenApiSDKv3.Outer.Struct.cTrackSetting

            ' Array Size
            Dim arySize As Integer = 100

            Dim d As OpenApiSDKv3.Outer.Struct.cGetTrackSettingIPData_KM
            Dim optionalPara As OpenApiSDKv3.Outer.Struct.cGetTrackSettingOPData_KM
            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetTrackSettingOPData_KM

            d = New OpenApiSDKv3.Outer.Struct.cGetTrackSettingIPData_KM()

            ' The read asks for the backup form of the user tracks, which takes BACKUP_PASSWORD.
            ' Results are selected by offset paging below, and the index range stays fixed at
            ' 1..1.
            d.BackUp = True
            d.TrackType = OpenApiSDKv3.Outer.Struct.eComTrackType.enUser
            d.BackUpPassword = BACKUP_PASSWORD
            d.ObtainCondition.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.enComIndex
            d.ObtainCondition.IndexRange.Start = 1
            d.ObtainCondition.IndexRange.End = 1
            d.ObtainCondition.SpecifiedNo = 1

            Dim bResult As Boolean = True

            Dim iret As Integer
            Dim listTrack As ArrayList = New ArrayList()
            ' Page index n asks for entries starting at 100*n+1, for example index 2 gives Start
            ' 201 and Length 100. With indexes 0 to 100 this allows at most 101 calls, covering
            ' offsets up to 10100.
            For index As Integer = 0 To 100
                optionalPara = New OpenApiSDKv3.Outer.Struct.cGetTrackSettingOPData_KM()
                d.ObtainCondition.OffsetRange.Start = CInt(arySize * index + 1)
                d.ObtainCondition.OffsetRange.Length = CInt(arySize)

                ' The log entry carries asterisks in place of the backup password, so the real
                ' password does not appear in the XML log.
                Dim logPara As OpenApiSDKv3.Outer.Struct.cGetTrackSettingIPData_KM = d
                logPara.BackUpPassword = "********"
                Me.myLogger.XmlLog("GetTrackSetting_KM_In", XmlSerializeToString(logPara))
                iret = m_sdk.Get_Track_Setting_KM(d, optionalPara, iSdkCode)
                Me.myLogger.XmlLog("GetTrackSetting_KM_Out", XmlSerializeToString(optionalPara))
                If iSdkCode = 1 Then
                    For i As Integer = 0 To optionalPara.TrackSettingList.Track.Length - 1
                        trackSetting = optionalPara.TrackSettingList.Track(i)
                        listTrack.Add(trackSetting)
                    Next
                    ' Array.Clear only zeroes the elements, and the array keeps its length, so the
                    ' short-page test below still sees how many entries this page returned.
                    Array.Clear(optionalPara.TrackSettingList.Track, 0, optionalPara.TrackSettingList.Track.Length)
                    Array.Clear(optionalPara.TrackParaInf.Track, 0, optionalPara.TrackParaInf.Track.Length)
                    ' A page shorter than 100 entries is taken as the last one. When the total is
                    ' an exact multiple of 100, one more call is made, and it is expected to
                    ' return fewer entries.
                    If optionalPara.TrackSettingList.Track.Length < arySize Then
                        Exit For
                    End If

                Else
                    ' Entries from earlier pages are discarded along with the whole result,
                    ' because the converter is only reached on success.
                    Me.LastSdkError = iSdkCode
                    bResult = False
                    Exit For
                End If
            Next
            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetTrackSettingOPData_KM()

            If bResult = False Then
                log("GetTrackSetting", False)
                Return False
            Else
                log("GetTrackSetting", True)
                ' The converter receives cTrackSetting items in device order, across all pages.
                Converter.CAuthConverter.SetToTrackListFromSdk(listTrack, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                Return True
            End If
        End Function

        ''' <summary>
        ''' Reads the usage counters of all user tracks with the same 100-entry paging as
        ''' GetTrackSetting. On success it merges them into the same TrackCollection through the
        ''' counter converter; on failure the collection is not touched.
        ''' </summary>
        Protected Function GetTrackCounter() As Boolean

            Dim iret As Integer
            Dim iSdkCode As Integer
            Dim trackSetting As OpenApiSDKv3.Outer.Struct.cTrackCounterInf

            ' Array Size
            Dim arySize As Integer = 100

            Dim d As OpenApiSDKv3.Outer.Struct.cGetTrackCounterIPData
            Dim optionalPara As OpenApiSDKv3.Outer.Struct.cGetTrackCounterOPData
            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetTrackCounterOPData() 'オブジェクト初期化
            d = New OpenApiSDKv3.Outer.Struct.cGetTrackCounterIPData()

            d.TrackType = OpenApiSDKv3.Outer.Struct.eComTrackType.enUser
            d.ObtainCondition.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.enComIndex
            Dim bResult As Boolean = True
            Dim listTrack As ArrayList = New ArrayList()
            ' Offsets run 1, 101, 201, and so on. No backup password or index range is set here,
            ' only the track type, the obtain type and the offset window.
            For index As Integer = 0 To 100
                optionalPara = New OpenApiSDKv3.Outer.Struct.cGetTrackCounterOPData() 'オブジェクト初期化
                d.ObtainCondition.OffsetRange.Start = CInt(arySize * index + 1)
                d.ObtainCondition.OffsetRange.Length = CInt(arySize)
                myLogger.XmlLog("GetTrackCounter_In", XmlSerializeToString(d))

                ' SDK call
                iret = Me.m_sdk.Get_Track_Counter(d, optionalPara, iSdkCode)
                myLogger.XmlLog("GetTrackCounter_Out", XmlSerializeToString(optionalPara))

                If (iSdkCode = 1) Then
                    For i As Integer = 0 To optionalPara.GetTrackCounterInf.TrackCounter.Length - 1
                        trackSetting = optionalPara.GetTrackCounterInf.TrackCounter(i)
                        listTrack.Add(trackSetting)
                    Next
                    Array.Clear(optionalPara.GetTrackCounterInf.TrackCounter, 0, optionalPara.GetTrackCounterInf.TrackCounter.Length)
                    Array.Clear(optionalPara.TrackCounterParaInf.TrackCounter, 0, optionalPara.TrackCounterParaInf.TrackCounter.Length)
                    ' The loop stops on the first page with fewer than 100 counters, or after 101
                    ' pages.
                    If optionalPara.GetTrackCounterInf.TrackCounter.Length < arySize Then
                        Exit For
                    End If

                Else
                    Me.LastSdkError = iSdkCode
                    bResult = False
                    Exit For
                End If
            Next
            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetTrackCounterOPData() 'オブジェクト初期化

            If bResult = False Then
                log("GetTrackCounter", False)
                Return False
            Else
                log("GetTrackCounter", True)
                ' The list holds cTrackCounterInf items, which differ from the cTrackSetting items
                ' that GetTrackSetting passes to its converter.
                Converter.CAuthConverter.SetToTrackCounterListFromSdk(listTrack, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

                Return True
            End If
        End Function

        ''' <summary>
        ''' Turns a numeric SDK error code into the name of the matching eComErrorCode member.
        ''' Enum.Parse accepts any numeric string, so a code with no named member comes back as its
        ''' digits, and a negative code comes back with its minus sign.
        ''' </summary>
        Protected Function convertComErrorCode(ByVal errorCode As Integer) As String
            Dim eErrorCode As OpenApiSDKv3.Outer.Struct.eComErrorCode
            eErrorCode = CType([Enum].Parse(GetType(OpenApiSDKv3.Outer.Struct.eComErrorCode), errorCode.ToString), OpenApiSDKv3.Outer.Struct.eComErrorCode)
            Return eErrorCode.ToString
        End Function

        ''' <summary>
        ''' Reads the user box list in pages of 100, stopping before any page whose start offset
        ''' exceeds _MaxNumberOfBox. On success it hands every collected cUserBoxInf to the
        ''' converter, which fills DeviceBox.UserBoxList.
        ''' </summary>
        Protected Function GetUserBoxList(ByVal _MaxNumberOfBox As Integer) As Boolean
            Dim iSdkCode As Integer

            Dim d As OpenApiSDKv3.Outer.Struct.cGetUserBoxListIPData
            Dim optionalPara As OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData
            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData()

            Dim arySize As Integer = 100

            d = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListIPData()

            ' No search key is set, and attribute, category and type are all "all", so the query
            ' covers every box. Only the offset window changes between calls.
            d.SearchKey.SearchKey = OpenApiSDKv3.Outer.Struct.eComSearchKey.enNone
            d.SearchKey.BoxAttribute.Attribute = OpenApiSDKv3.Outer.Struct.eComBoxAttribute.enAll
            d.SearchKey.BoxAttribute.Category = OpenApiSDKv3.Outer.Struct.eComBoxCategory.enComAll
            d.SearchKey.BoxAttribute.Type = OpenApiSDKv3.Outer.Struct.eComBoxType.enComAll
            d.WellUse = False
            d.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.enComIndex
            d.Range.IndexRange.Start = 1
            d.Range.IndexRange.End = 1
            d.Range.SpecifiedNo = 1

            Dim bResult As Boolean = True

            Dim iret As Integer
            Dim listUserBox As ArrayList = New ArrayList()

            For i As Integer = 0 To 100
                optionalPara = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData()
                d.Range.OffsetRange.Start = CInt(arySize * i + 1)
                d.Range.OffsetRange.Length = CInt(arySize)

                ' With _MaxNumberOfBox = 250, calls are made at offsets 1, 101 and 201, and the
                ' loop exits at 301. With 0 or a negative value no call is made, and an empty list
                ' is converted with a True result.
                If d.Range.OffsetRange.Start > _MaxNumberOfBox Then
                    Exit For
                End If
                myLogger.XmlLog("GetUserBoxList_In", XmlSerializeToString(d))
                iret = m_sdk.Get_UserBox_List(d, optionalPara, iSdkCode)
                myLogger.XmlLog("GetUserBoxList_Out", XmlSerializeToString(optionalPara))

                If (iSdkCode = 1) Then
                    Dim userBox As OpenApiSDKv3.Outer.Struct.cUserBoxInf
                    For index As Integer = 0 To optionalPara.UserBoxList.UserBoxInf.Length - 1
                        userBox = optionalPara.UserBoxList.UserBoxInf(index)
                        listUserBox.Add(userBox)
                    Next

                    Array.Clear(optionalPara.UserBoxList.UserBoxInf, 0, optionalPara.UserBoxList.UserBoxInf.Length)
                    Array.Clear(optionalPara.UserBoxParaInf.UserBoxInf, 0, optionalPara.UserBoxParaInf.UserBoxInf.Length)

                    ' A short page ends the loop before the _MaxNumberOfBox limit is reached.
                    If (optionalPara.UserBoxList.UserBoxInf.Length < arySize) Then
                        Exit For
                    End If
                Else
                    Me.LastSdkError = iSdkCode
                    bResult = False
                    Exit For
                End If
            Next

            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData()

            If bResult = False Then
                log("GetUserBoxList", False)
                Return False
            Else
                log("GetUserBoxList", True)
                ' Converter output goes into DeviceDataB02.DeviceBox.UserBoxList only when every
                ' page succeeded.
                Converter.CAddressConverter.SetToUserBoxListFromSdk(listUserBox, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                Return True
            End If
        End Function

        ''' <summary>
        ''' Collects the BoxID of each user extension box returned by Get_BulletinBoardBox_List,
        ''' using the same 100-entry paging and _MaxNumberOfBox cut-off as GetUserBoxList. The
        ''' result is returned as a list and is not written into the device model.
        ''' </summary>
        Protected Function GetBulletinBoardBoxList(ByVal _MaxNumberOfBox As Integer) As ArrayList
            Dim iret As Integer
            Dim iSdkCode As Integer


            Dim d As OpenApiSDKv3.Outer.Struct.cGetBulletinBoardBoxListIPData
            Dim optionalPara As OpenApiSDKv3.Outer.Struct.cGetBulletinBoardBoxListOPData
            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetBulletinBoardBoxListOPData()

            Dim arySize As Integer = 100

            d.BoxAttribute.Attribute = OpenApiSDKv3.Outer.Struct.eComBoxAttribute.enUser
            d.BoxAttribute.Category = OpenApiSDKv3.Outer.Struct.eComBoxCategory.enComAll
            d.BoxAttribute.Type = OpenApiSDKv3.Outer.Struct.eComBoxType.enExtensionBox
            d.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.enComIndex
            d.Range.IndexRange.Start = 1
            d.Range.IndexRange.End = 1
            d.Range.SpecifiedNo = 1

            Dim bResult As Boolean = True

            Dim listBulletinBoardId As ArrayList = New ArrayList()

            For i As Integer = 0 To 100
                optionalPara = New OpenApiSDKv3.Outer.Struct.cGetBulletinBoardBoxListOPData()
                d.Range.OffsetRange.Start = CInt(arySize * i + 1)
                d.Range.OffsetRange.Length = CInt(arySize)

                If d.Range.OffsetRange.Start > _MaxNumberOfBox Then
                    Exit For
                End If

                myLogger.XmlLog("GetUserBoxList_In", XmlSerializeToString(d))
                iret = m_sdk.Get_BulletinBoardBox_List(d, optionalPara, iSdkCode)
                myLogger.XmlLog("GetUserBoxList_Out", XmlSerializeToString(optionalPara))

                If (iSdkCode = 1) Then
                    For index As Integer = 0 To optionalPara.BulletinBoardBoxList.BulletinBoardBoxInf.Length - 1
                        Dim bulletinBoard As OpenApiSDKv3.Outer.Struct.cBulletinBoardBoxInf = optionalPara.BulletinBoardBoxList.BulletinBoardBoxInf(index)
                        ' Only the BoxID is kept; the other fields of each cBulletinBoardBoxInf
                        ' are dropped.
                        listBulletinBoardId.Add(bulletinBoard.BoxID)
                    Next

                    Array.Clear(optionalPara.BulletinBoardBoxList.BulletinBoardBoxInf, 0, optionalPara.BulletinBoardBoxList.BulletinBoardBoxInf.Length)
                    Array.Clear(optionalPara.BulletinBoardBoxParaInf.BulletinBoardBoxInf, 0, optionalPara.BulletinBoardBoxParaInf.BulletinBoardBoxInf.Length)

                    If (optionalPara.BulletinBoardBoxList.BulletinBoardBoxInf.Length < arySize) Then
                        Exit For
                    End If
                Else
                    Me.LastSdkError = iSdkCode
                    bResult = False
                    Exit For
                End If
            Next

            optionalPara = New OpenApiSDKv3.Outer.Struct.cGetBulletinBoardBoxListOPData()

            If bResult = False Then
                log("GetUserBoxList", False)
            Else
                log("GetUserBoxList", True)
            End If
            ' The list is returned whether or not a call failed. After a failure it holds only the
            ' IDs from earlier pages, so callers must check LastSdkError to tell a partial list
            ' from a complete one.
            Return listBulletinBoardId
        End Function

        ''' <summary>
        ''' WriteAdminData用
        ''' Set_SMime()を呼ぶのに必要なAddressType＝0(アドレス帳データ)とNo.を取得し、対象スタンダードアドレス分のS/MIME設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetSMimeSetting_Abbr() As Boolean
            ' Every address book entry marked "Exist" is queried separately. The first failure
            ' returns False, and entries queried before it keep their converted settings.
            Dim iSeType As Integer
            Dim iSdkCode As Integer
            Dim sendData As OpenApiSDKv3.Outer.Struct.cGetSMimeIPData
            Dim getData As OpenApiSDKv3.Outer.Struct.cGetSMimeOPData
            getData = New OpenApiSDKv3.Outer.Struct.cGetSMimeOPData()
            sendData = New OpenApiSDKv3.Outer.Struct.cGetSMimeIPData()

            For Each iAbbr As Device.Address.CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                If iAbbr.SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    ' AbbrNo is converted to Int16, so a number outside -32768..32767 makes the
                    ' conversion throw instead of reaching the SDK.
                    sendData.AddressNo = CType(iAbbr.AbbrNo, System.Int16)
                    sendData.AddressType = OpenApiSDKv3.Outer.Struct.eGetSMimeAddressType.enAddressBook
                    iSeType = Me.m_sdk.Get_SMime(sendData, getData, iSdkCode)
                    myLogger.XmlLog("GetSMimeSetting_Out", XmlSerializeToString(getData))
                    If iSdkCode = 1 Then
                        log("Get_SMIME", True)
                    Else
                        LastSdkError = iSdkCode
                        log("Get_SMIME", False)
                        ' Returning here skips the converter, so this entry's SmimeSetting keeps
                        ' its previous value.
                        Return False
                    End If
                    ' The same getData object is reused for every entry, so the converter always
                    ' reads the latest successful response.
                    Converter.CAddressConverter.SetToSMimeSettingFromSdk(getData, iAbbr.SendConfiguration.AddressInfo.SmimeSetting)
                End If
                iAbbr = Nothing
            Next

            Return True
        End Function

        ''' <summary>
        ''' Works like GetSMimeSetting_Abbr, but for program keys marked "Exist", with address type
        ''' enProgram and KeyNo as the number.
        ''' </summary>
        Protected Function GetSMimeSetting_Program() As Boolean
            Dim iSeType As Integer
            Dim iSdkCode As Integer
            Dim sendData As OpenApiSDKv3.Outer.Struct.cGetSMimeIPData
            Dim getData As OpenApiSDKv3.Outer.Struct.cGetSMimeOPData
            getData = New OpenApiSDKv3.Outer.Struct.cGetSMimeOPData()
            sendData = New OpenApiSDKv3.Outer.Struct.cGetSMimeIPData()

            For Each iProgram As Device.Address.CProgramKey In m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection
                If iProgram.SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    ' KeyNo goes through the same Int16 conversion, with the same range limit.
                    sendData.AddressNo = CType(iProgram.KeyNo, System.Int16)
                    sendData.AddressType = OpenApiSDKv3.Outer.Struct.eGetSMimeAddressType.enProgram
                    iSeType = Me.m_sdk.Get_SMime(sendData, getData, iSdkCode)
                    myLogger.XmlLog("GetSMimeSetting_Out", XmlSerializeToString(getData))
                    If iSdkCode = 1 Then
                        Me.log("Get_SMIME", True)
                    Else
                        LastSdkError = iSdkCode
                        Me.log("Get_SMIME", False)
                        ' A failing program key ends the whole pass; later program keys are not
                        ' queried.
                        Return False
                    End If
                    Converter.CAddressConverter.SetToSMimeSettingFromSdk(getData, iProgram.SendConfiguration.AddressInfo.SmimeSetting)
                End If
                iProgram = Nothing
            Next

            Return True
        End Function

#End Region

#Region "Write variables to printer"

        ''' <summary>
        ''' Writes each admin setting group to the device only when its isModified check reports a
        ''' change. The groups are written in a fixed order, so a failure leaves earlier groups
        ''' written and later ones unwritten.
        ''' </summary>
        Protected Function WriteAdminData() As Boolean
            ' A failure of the general setting write only records LastError and carries on; it
            ' cannot by itself make this method return False.
            If isModifiedDeviceGeneralSetting() Then
                If WriteDeviceGeneralSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            ' From here on, the first failing writer sets LastError and returns False at once.
            If isModifiedAdminPermanentSetting() Then
                If Not WriteAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedSystemSetting() Then
                If Not WriteSystemSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedScanSetting() Then
                If Not WriteScanSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedFaxSetting() Then
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedPowerSetting() Then
                If Not WritePowerSetting() Then
                    ' The power, weekly timer, working day, licence and network writers each
                    ' record their own error value, while the other groups share GET_OPTION.
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If
            If isModifiedWeeklyTimerSetting() Then
                If Not WriteWeeklyTimerSetting() Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If
            If isModifiedWorkingDaySetting() Then
                If Not WriteWorkingDaySetting() Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If
            If isModifiedReferLicenceSetting() Then
                If Not WriteReferLicenceSetting() Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If
            If isModifiedTsiSetting() Then
                If Not WriteTsiSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedNetworkSetting() Then
                If Not WriteNetworkSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            ' Also returns True when no group is modified, in which case nothing is sent to the
            ' device.
            Return True
        End Function

        ''' <summary>
        ''' Sends the admin part of the permanent setting in one Set_AdminPermanent_Setting call.
        ''' The data is read from m_targetDevice.DeviceData, not DeviceDataB02.
        ''' </summary>
        Protected Function WriteAdminPermanentSetting() As Boolean
            Dim iSdkCode As Integer
            Dim optionalPara As OpenApiSDKv3.Outer.Struct.cSetAdminPermanentSettingIPData
            optionalPara = New OpenApiSDKv3.Outer.Struct.cSetAdminPermanentSettingIPData()
            Dim optionalParaRtn As OpenApiSDKv3.Outer.Struct.cSetAdminPermanentSettingOPData
            optionalParaRtn = New OpenApiSDKv3.Outer.Struct.cSetAdminPermanentSettingOPData()

            'データ生成
            Converter.CAdminConverter.UpdateFromAdminPermanentSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, optionalPara.SetAdminInf)
            ' The input is logged in full; the converter has already filled SetAdminInf at this
            ' point.
            myLogger.XmlLog("WriteAdminPermanentSetting_In", XmlSerializeToString(optionalPara))
            'SDK呼び出し
            Dim iRet As Integer = m_sdk.Set_AdminPermanent_Setting(optionalPara, optionalParaRtn, iSdkCode)
            myLogger.XmlLog("WriteAdminPermanentSetting_Out", XmlSerializeToString(optionalParaRtn))
            'SDK戻り解析
            If iSdkCode = 1 Then
                log("WriteAdminPermanentSetting", True)
            Else
                ' Only iSdkCode decides the outcome; the iRet value from the call is not examined.
                LastSdkError = iSdkCode
                log("WriteAdminPermanentSetting", False)
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Sends the ReferLicenceSetting from DeviceData's permanent setting in one
        ''' Set_ReferLicence_Setting call and reports whether the SDK returned 1.
        ''' </summary>
        Protected Function WriteReferLicenceSetting() As Boolean
            Dim iSdkCode As Integer
            Dim optionalPara As OpenApiSDKv3.Outer.Struct.cSetReferLicenceSettingIPData
            optionalPara = New OpenApiSDKv3.Outer.Struct.cSetReferLicenceSettingIPData()
            Dim optionalParaRtn As OpenApiSDKv3.Outer.Struct.cSetReferLicenceSettingOPData
            optionalParaRtn = New OpenApiSDKv3.Outer.Struct.cSetReferLicenceSettingOPData()

            'データ生成
            Converter.CAdminConverter.UpdateFromReferLicenceSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, optionalPara.SetReferLicenceInf)
            'SDK呼び出し
            myLogger.XmlLog("WriteReferLicenceSetting_In", XmlSerializeToString(optionalPara))
            ' The input is logged before the call, so the log shows what was sent even if the call
            ' fails.
            Dim iRet As Integer = m_sdk.Set_ReferLicence_Setting(optionalPara, optionalParaRtn, iSdkCode)
            myLogger.XmlLog("WriteReferLicenceSetting_Out", XmlSerializeToString(optionalParaRtn))
            'SDK戻り解析
            If iSdkCode = 1 Then
                log("WriteReferLicenceSetting", True)
            Else
                ' The SDK code is kept in LastSdkError; WriteAdminData then sets LastError to
                ' SET_REFERLICENCESETTING.
                LastSdkError = iSdkCode
                log("WriteReferLicenceSetting", False)
                Return False
            End If

            Return True

        End Function
        ''' <summary>
        ''' Sends the AuthDeviceSetting from DeviceData's permanent setting, for example the
        ''' configured card type that GetUserAuthData_DoNotUse compares against, in one
        ''' Set_AuthDevice_Setting call.
        ''' </summary>
        Protected Function WriteAuthDeviceSetting() As Boolean
            Dim iSdkCode As Integer
            Dim optionalPara As OpenApiSDKv3.Outer.Struct.cSetAuthDeviceSettingIPData
            optionalPara = New OpenApiSDKv3.Outer.Struct.cSetAuthDeviceSettingIPData()
            Dim optionalParaRtn As OpenApiSDKv3.Outer.Struct.cSetAuthDeviceSettingOPData
            optionalParaRtn = New OpenApiSDKv3.Outer.Struct.cSetAuthDeviceSettingOPData()
            'データ生成
            Converter.CAdminConverter.UpdateFromAuthDeviceSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, optionalPara.SetAuthDeviceInf)
            'SDK呼び出し
            myLogger.XmlLog("WriteAuthDeviceSetting_In", XmlSerializeToString(optionalPara))
            ' As with the other writers, only iSdkCode = 1 counts as success, and any other code
            ' is stored in LastSdkError.
            Dim iRet As Integer = m_sdk.Set_AuthDevice_Setting(optionalPara, optionalParaRtn, iSdkCode)
            myLogger.XmlLog("WriteAuthDeviceSetting_Out", XmlSerializeToString(optionalParaRtn))
            'SDK戻り解析
            If iSdkCode = 1 Then
                log("WriteAuthDeviceSetting", True)
            Else
                LastSdkError = iSdkCode
                log("WriteAuthDeviceSetting", False)
                Return False
            End If

            Return True
        End Function
#End Region

    End Class
End Namespace

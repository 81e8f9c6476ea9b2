' Reads device settings, authentication data, users, tracks, their counters and box lists from a
' device through the SDK object m_sdk, and writes administrator settings back to it. Each read
' builds an SDK input structure, logs it as XML, calls the SDK, treats sdkError = 1 as success and
' otherwise stores the code in LastSdkError and returns False. On success a converter
' (CAddressConverter or CAuthConverter) copies the SDK result into the matching part of
' m_targetDevice.DeviceDataB02. The list reads page through the device in blocks of 100 entries,
' gather every page into one ArrayList, and convert only once all pages have arrived.
' WriteAdminData runs the write methods in a fixed order, only for sections reported as modified.
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace ComSequence
Partial Public Class CSdkSequence

#Region "Constant"
#End Region

#Region "SDK Object"
    '/** オープン API 汎用プロトコル用オブジェクト */

    '/** 操作対象のデバイス */

#End Region

#Region "Read Device Data"
    '''<summary>Read デバイス設定</summary>
    '''<returns>Result</returns>
    Protected Function GetProgramKeyConfiguration() As Boolean
        ' Filled by the SDK call; every method here treats the value 1 as success and any other
        ' value as an SDK error code.
        Dim sdkError As Integer
        Dim opData_In As New Struct.cGetProgramKeyConfigurationOPData

        Dim result As Integer
        ' Only one structure is passed, so opData_In receives the device's key configuration even
        ' though its name suggests input.
        result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_ProgramKeyConfiguration(opData_In, sdkError)

        ' Logging happens before the error check, so the SDK reply is recorded for failed calls as
        ' well.
        myLogger.XmlLog("GetProgramKeyConfiguration_Out", XmlSerializeToString(opData_In))

        If sdkError = 1 Then
            log("GetProgramKeyConfiguration", True)
        Else
            '/* SDKエラーコード取得 */
            LastSdkError = sdkError
            ' On failure the device data is left untouched and the caller sees False, with the SDK
            ' code kept in LastSdkError.
            log("GetProgramKeyConfiguration", False)
            Return False
        End If

        Dim sdkKeyConfiguration As Struct.cProgramKeyConfiguration
        Dim deviceData As CDeviceData
        Dim deviceAddress As CAddress

        ' The converter fills the Address object taken from DeviceDataB02, and the result is
        ' assigned back to the same property, so DeviceDataB02 holds the converted data whether
        ' the property hands out a copy or a shared object.
        sdkKeyConfiguration = opData_In.KeyConfiguration
        deviceData = m_targetDevice.DeviceDataB02
        deviceAddress = deviceData.Address
        CAddressConverter.SetToProgramKeyConfigurationFromSdk(sdkKeyConfiguration, deviceAddress)
        deviceData.Address = deviceAddress

        Return True
    End Function
#End Region

#Region "Read Authentication Data"

    '/** Get Auth Capability */
    ''' <summary>Read 認証情報の取得</summary>
    ''' <returns>True if success. </returns>
    Protected Function GetAuthCapability() As Boolean
        Dim sdkError As Integer
        Dim opData_In As New Struct.cGetAuthCapabilityOPData

        Dim result As Integer
        ' As with the key configuration, the single structure both carries the request and
        ' receives the device's authentication capability.
        result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_AuthCapability(opData_In, sdkError)

        myLogger.XmlLog("GetAuthCapability_Out", XmlSerializeToString(opData_In))

        If sdkError = 1 Then
            log("GetAuthCapability", True)
        Else
            'SDKエラーコード取得
            LastSdkError = sdkError
            log("GetAuthCapability", False)
            Return False
        End If

        Dim sdkAuthCapability As Struct.cAuthCapability
        Dim deviceAuthentication As CAuthentication
        Dim deviceAuthCapability As CAuthCapability

        sdkAuthCapability = opData_In.AuthCapability
        deviceAuthentication = m_targetDevice.DeviceDataB02.Authentication
        deviceAuthCapability = deviceAuthentication.AuthCapability
        ' The capability is written into Authentication.AuthCapability of DeviceDataB02 by the
        ' same read, convert and assign-back pattern.
        CAuthConverter.SetToAuthCapabilityFromSdk(sdkAuthCapability, deviceAuthCapability)
        deviceAuthentication.AuthCapability = deviceAuthCapability

        Return True
    End Function

    ''' <summary>Read 認証情報の取得</summary>
    ''' <returns>True if success. </returns>
    Protected Function GetAuthPermanentSetting() As Boolean
        Dim sdkError As Integer
        ' OPデータ定義
        Dim opData_In As New Struct.cGetAuthPermanentSettingOPData

        Dim result As Integer

        ' This read is a single call with no paging; the permanent authentication settings arrive
        ' in opData_In.GetAuthInf.
        result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_AuthPermanent_Setting(opData_In, sdkError)
        myLogger.XmlLog("GetAuthPermanentSetting_Out", XmlSerializeToString(opData_In))
        If sdkError = 1 Then
            log("GetAuthPermanentSetting", True)
        Else
            'SDKエラーコード取得
            LastSdkError = sdkError
            log("GetAuthPermanentSetting", False)
            Return False
        End If

        Dim sdkAuthSetting As Struct.cAuthPermanentInf
        Dim deviceAuthentication As CAuthentication
        Dim deviceAuthSetting As CAuthSetting

        sdkAuthSetting = opData_In.GetAuthInf
        deviceAuthentication = m_targetDevice.DeviceDataB02.Authentication
        deviceAuthSetting = deviceAuthentication.AuthSetting
        ' The converted permanent settings replace Authentication.AuthSetting, which
        ' GetPublicUserAuthSetting later reads to fill PublicUserSetting.
        CAuthConverter.SetToAuthSettingFromSdk(sdkAuthSetting, deviceAuthSetting)
        deviceAuthentication.AuthSetting = deviceAuthSetting

        Return True
    End Function

    ''' <summary>Read ユーザー認証設定の取得</summary>
    ''' <returns>True if success. </returns>
    Protected Function GetUserAuthSetting() As Boolean
        Dim sdkError As Integer
        Dim opData_In As New Struct.cGetUserAuthSettingIPData_KM
        Dim FunctionResult As Boolean
        Dim MaxProcessNumber As Integer
        Dim result As Integer
        Dim getList As ArrayList

        ' Serves both as the page size sent to the device and as the upper bound of the paging
        ' loop.
        MaxProcessNumber = 100
        'バックアップの保持
        opData_In.BackUp = True
        'バックアップファイルのパスワード文字列 
        opData_In.BackUpPassword = BACKUP_PASSWORD
        ' Every user type is requested, and ALL_ITEM together with OffsetRange below selects which
        ' block of entries each call returns.
        opData_In.UserType = Struct.eAuthSettingUserType.AUTH_SETTING_ALL
        opData_In.ObtainCondition.Type = Struct.eComObtainType.ALL_ITEM
        ' To get information until there is not authentication information.
        FunctionResult = True

        ' Collects the entries of every page; nothing reaches the device data until all pages have
        ' been read without error.
        Dim tmpList As ArrayList = New ArrayList
        Dim tmpUserAuthSetting As Struct.cUserAuthSetting
        Dim tmpOpData_Out As Struct.cGetUserAuthSettingOPData_KM
        Dim logData_In As Struct.cGetUserAuthSettingIPData_KM

        Dim j As Integer
        Dim i As Integer

        ' The loop allows up to 101 requests; page j asks for entries 100*j+1 through 100*j+100,
        ' so j = 0 starts at 1, j = 1 at 101 and j = 2 at 201.
        For j = 0 To MaxProcessNumber
            tmpOpData_Out = New Struct.cGetUserAuthSettingOPData_KM
            ' Converting to a string and parsing it back only turns the Integer into a Long, so
            ' for j = 2 the start is 201.
            opData_In.ObtainCondition.OffsetRange.Start = Long.Parse(CType(MaxProcessNumber * j + 1, String))
            opData_In.ObtainCondition.OffsetRange.Length = Long.Parse(CType(MaxProcessNumber, String))

            ' logData_In gets a masked password before serialization so the logged XML shows
            ' asterisks rather than BACKUP_PASSWORD.
            logData_In = opData_In
            logData_In.BackUpPassword = "********"
            myLogger.XmlLog("GetUserAuthSettingKM_In", XmlSerializeToString(logData_In))

            ' The request sent to the SDK is opData_In, not logData_In.
            result = m_sdk.Get_UserAuth_Setting_KM(opData_In, tmpOpData_Out, sdkError)

            myLogger.XmlLog("GetUserAuthSettingKM_Out", XmlSerializeToString(tmpOpData_Out))

            If sdkError = 1 Then
                ' Only the first ArraySize slots of the returned array count as results; slots
                ' beyond that are not collected.
                For i = 0 To tmpOpData_Out.UserAuthSettingList.ArraySize - 1
                    tmpUserAuthSetting = tmpOpData_Out.UserAuthSettingList.AuthSetting(i)
                    tmpList.Add(tmpUserAuthSetting)
                Next

                ' Clearing the returned arrays does not touch tmpList, which already holds its own
                ' entries, so the gathered data survives.
                Array.Clear(tmpOpData_Out.UserAuthSettingList.AuthSetting, 0, tmpOpData_Out.UserAuthSettingList.AuthSetting.Length)
                Array.Clear(tmpOpData_Out.UserAuthParaInf.AuthSetting, 0, tmpOpData_Out.UserAuthParaInf.AuthSetting.Length)
                ' A short page marks the end: with 250 users the pages hold 100, 100 and 50 and
                ' the loop stops after the third. With exactly 200, a third request returns 0
                ' entries and ends the loop.
                If tmpOpData_Out.UserAuthSettingList.ArraySize < MaxProcessNumber Then Exit For
            Else
                'SDKエラーコード取得
                LastSdkError = sdkError
                ' An error on any page discards every page gathered before it, because the method
                ' then returns False without converting tmpList.
                FunctionResult = False
                Exit For
            End If
        Next

        ' ゴミ掃除
        tmpOpData_Out = New Struct.cGetUserAuthSettingOPData_KM
        ' 取得データがない場合
        If FunctionResult = False Then
            log("GetUserAuthSetting", False)
            Return False
        Else
            log("GetUserAuthSetting", True)
        End If

        getList = tmpList

        Dim sdkUserAuthSetting As ArrayList
        Dim deviceAuthentication As CAuthentication
        Dim deviceUserInfoCollection As CUserInfoCollection
        sdkUserAuthSetting = getList
        deviceAuthentication = m_targetDevice.DeviceDataB02.Authentication
        deviceUserInfoCollection = deviceAuthentication.UserCollection
        ' The converter receives all pages at once as a single ArrayList and fills the
        ' UserCollection of DeviceDataB02.
        CAuthConverter.SetToUserListFromSdk(sdkUserAuthSetting, deviceUserInfoCollection)
        deviceAuthentication.UserCollection = deviceUserInfoCollection

        Return True
    End Function

    ''' <summary>Read ユーザー認証設定の取得</summary>
    ''' <returns>True if success. </returns>
    Protected Function GetPublicUserAuthSetting() As Boolean
        Dim sdkError As Integer
        ' IPデータ定義
        Dim opData_In As New Struct.cGetUserAuthSettingIPData
        Dim MaxProcessNumber As Integer
        Dim result As Integer

        MaxProcessNumber = 100
        ' Only the public user is requested, in one call for offsets 1 to 100 with no paging.
        opData_In.UserType = Struct.eAuthSettingUserType.AUTH_SETTING_PUBLIC_USER
        opData_In.ObtainCondition.Type = Struct.eComObtainType.ALL_ITEM

        ' OPデータ定義
        Dim opData_Out As New Struct.cGetUserAuthSettingOPData
        opData_In.ObtainCondition.OffsetRange.Start = 1L
        opData_In.ObtainCondition.OffsetRange.Length = 100L

        myLogger.XmlLog("GetPublicUserAuthSetting_In", XmlSerializeToString(opData_In))

        result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_UserAuth_Setting(opData_In, opData_Out, sdkError)

        myLogger.XmlLog("GetPublicUserAuthSetting_Out", XmlSerializeToString(opData_Out))

        If sdkError = 1 Then
            log("GetPublicUserAuthSetting", True)
        Else
            'SDKエラーコード取得
            LastSdkError = sdkError
            log("GetPublicUserAuthSetting", False)
            Return False
        End If

        Dim getList As Struct.cUserAuthSetting
        Dim sdkUserAuthSetting As Struct.cUserAuthSetting
        Dim deviceAuthSetting As CAuthSetting
        Dim devicePublicUserSetting As CAuthUserSetting

        ' Only the first entry of the returned list is used as the public user's setting.
        getList = opData_Out.UserAuthSettingList.AuthSetting(0)
        sdkUserAuthSetting = getList
        deviceAuthSetting = m_targetDevice.DeviceDataB02.Authentication.AuthSetting
        devicePublicUserSetting = deviceAuthSetting.PublicUserSetting
        ' The result goes into AuthSetting.PublicUserSetting, inside the AuthSetting object that
        ' GetAuthPermanentSetting fills.
        CAuthConverter.SetToPublicUserListFromSdk(sdkUserAuthSetting, devicePublicUserSetting)
        deviceAuthSetting.PublicUserSetting = devicePublicUserSetting

        Return True
    End Function

    ''' <summary>Read ユーザーカウンタ設定の取得</summary>
    ''' <returns>True if success. </returns>
    Protected Function GetUserCounter() As Boolean
        Dim sdkError As Integer
        Dim opData_In As New Struct.cGetUserCounterIPData

        Dim MaxProcessNumber As Integer
        Dim result As Integer
        Dim FunctionResult As Boolean

        MaxProcessNumber = 100
        ' Counters are requested for every user type and paged the same way as the user settings.
        opData_In.UserType = Struct.eCounterUserType.COUNTER_USER_ALL
        opData_In.ObtainCondition.Type = Struct.eComObtainType.ALL_ITEM

        ' OPデータ定義
        Dim opData_Out As Struct.cGetUserCounterOPData

        ' To get information until there is not authentication information. 
        FunctionResult = True

        Dim tmpList As ArrayList = New ArrayList
        Dim tmpUserCounterInf As Struct.cUserCounterInf

        Dim j As Integer
        Dim i As Integer

        For j = 0 To MaxProcessNumber
            opData_Out = New Struct.cGetUserCounterOPData
            opData_In.ObtainCondition.OffsetRange.Start = Long.Parse(CType(MaxProcessNumber * j + 1, String))
            opData_In.ObtainCondition.OffsetRange.Length = Long.Parse(CType(MaxProcessNumber, String))

            myLogger.XmlLog("GetUserCounter_In", XmlSerializeToString(opData_In))

            ' This call uses m_sdk cast to OpenApiSDKv3_Counter, the type used for both counter
            ' reads, instead of OpenApiSDKv3.
            result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3_Counter).Get_User_Counter(opData_In, opData_Out, sdkError)

            myLogger.XmlLog("GetUserCounter_Out", XmlSerializeToString(opData_Out))

            If sdkError = 1 Then
                ' Here the whole length of AuthCounter is copied, not a separate ArraySize count,
                ' so every slot the SDK returns is added to tmpList.
                For i = 0 To opData_Out.GetUserCounterInf.AuthCounter.Length - 1
                    tmpUserCounterInf = opData_Out.GetUserCounterInf.AuthCounter(i)
                    tmpList.Add(tmpUserCounterInf)
                Next

                Array.Clear(opData_Out.GetUserCounterInf.AuthCounter, 0, opData_Out.GetUserCounterInf.AuthCounter.Length)
                Array.Clear(opData_Out.UserCounterParaInf.AuthCounter, 0, opData_Out.UserCounterParaInf.AuthCounter.Length)
                ' Paging ends once the returned array holds fewer than 100 entries, or on an SDK
                ' error.
                If opData_Out.GetUserCounterInf.AuthCounter.Length < MaxProcessNumber Then Exit For
            Else
                'SDKエラーコード取得
                LastSdkError = sdkError
                FunctionResult = False
                Exit For
            End If
        Next

        ' ゴミ掃除
        opData_Out = New Struct.cGetUserCounterOPData

        ' 取得データがない場合
        If FunctionResult = False Then
            log("GetUserCounter", False)
            Return False
        Else
            log("GetUserCounter", True)
        End If

        Dim getList As ArrayList

        getList = tmpList

        Dim sdkUserCounterInf As ArrayList
        Dim deviceAuthentication As CAuthentication
        Dim deviceUserInfoCollection As CUserInfoCollection

        sdkUserCounterInf = getList
        deviceAuthentication = m_targetDevice.DeviceDataB02.Authentication
        deviceUserInfoCollection = deviceAuthentication.UserCollection
        ' The counters are merged into the same UserCollection that GetUserAuthSetting fills,
        ' rather than into a separate collection.
        CAuthConverter.SetToUserCounterListFromSdk(sdkUserCounterInf, deviceUserInfoCollection)
        deviceAuthentication.UserCollection = deviceUserInfoCollection

        Return True
    End Function


    ''' <summary>Read トラック設定の取得</summary>
    ''' <returns>True if success. </returns>
    Protected Function GetTrackSetting() As Boolean
        Dim sdkError As Integer
        Dim FunctionResult As Boolean
        Dim MaxProcessNumber As Integer
        Dim result As Integer
        Dim getList As ArrayList
        MaxProcessNumber = 100

        ' IPデータ定義
        Dim opData_In As New Struct.cGetTrackSettingIPData_KM
        ' OPデータ定義
        Dim opData_Out As New Struct.cGetTrackSettingOPData_KM

        opData_In.BackUp = True
        ' Only tracks of the COM_AUTH_USER type are requested, with a backup copy and
        ' BACKUP_PASSWORD as for the user settings.
        opData_In.TrackType = Struct.eComTrackType.COM_AUTH_USER
        opData_In.BackUpPassword = BACKUP_PASSWORD
        opData_In.ObtainCondition.Type = Struct.eComObtainType.ALL_ITEM
        ' IndexRange and SpecifiedNo are fixed at 1 next to ALL_ITEM; the paging itself runs on
        ' OffsetRange, which the loop rewrites on every pass.
        opData_In.ObtainCondition.IndexRange.Start = 1L
        opData_In.ObtainCondition.IndexRange.End = 1L
        opData_In.ObtainCondition.SpecifiedNo = 1L

        ' To get information until there is not authentication information.
        FunctionResult = True
        Dim tmpList As ArrayList = New ArrayList
        Dim tmpTrackSetting As Struct.cTrackSetting
        Dim logData_In As Struct.cGetTrackSettingIPData_KM

        Dim j As Integer
        Dim i As Integer

        For j = 0 To MaxProcessNumber
            opData_Out = New Struct.cGetTrackSettingOPData_KM
            opData_In.ObtainCondition.OffsetRange.Start = Long.Parse(CType(MaxProcessNumber * j + 1, String))
            opData_In.ObtainCondition.OffsetRange.Length = Long.Parse(CType(MaxProcessNumber, String))

            ' Masks the password in the logged copy of the request, as in GetUserAuthSetting.
            logData_In = opData_In
            logData_In.BackUpPassword = "********"
            myLogger.XmlLog("GetTrackSetting_KM_In", XmlSerializeToString(logData_In))

            ' This call uses m_sdk without a cast, as the user-setting read does.
            result = m_sdk.Get_Track_Setting_KM(opData_In, opData_Out, sdkError)

            myLogger.XmlLog("GetTrackSetting_KM_Out", XmlSerializeToString(opData_Out))

            If sdkError = 1 Then
                For i = 0 To opData_Out.TrackSettingList.ArraySize - 1
                    tmpTrackSetting = opData_Out.TrackSettingList.Track(i)
                    tmpList.Add(tmpTrackSetting)
                Next
                Array.Clear(opData_Out.TrackSettingList.Track, 0, opData_Out.TrackSettingList.Track.Length)
                Array.Clear(opData_Out.TrackParaInf.Track, 0, opData_Out.TrackParaInf.Track.Length)
                ' A page with fewer than 100 tracks ends the loop; an SDK error on any page makes
                ' the method return False and drop the tracks gathered so far.
                If opData_Out.TrackSettingList.ArraySize < MaxProcessNumber Then Exit For
            Else
                'SDKエラーコード取得
                LastSdkError = sdkError
                FunctionResult = False
                Exit For
            End If
        Next

        ' ゴミ掃除
        opData_Out = New Struct.cGetTrackSettingOPData_KM

        ' 取得データがない場合
        If FunctionResult = False Then
            log("GetTrackSetting", False)
            Return False
        Else
            log("GetTrackSetting", True)
        End If

        getList = tmpList

        Dim sdkTrackSetting As ArrayList
        Dim deviceAuthentication As CAuthentication
        Dim deviceTrackInfoCollection As CTrackInfoCollection
        sdkTrackSetting = getList
        deviceAuthentication = m_targetDevice.DeviceDataB02.Authentication
        deviceTrackInfoCollection = deviceAuthentication.TrackCollection
        ' The gathered tracks are converted into the TrackCollection of DeviceDataB02.
        CAuthConverter.SetToTrackListFromSdk(sdkTrackSetting, deviceTrackInfoCollection)
        deviceAuthentication.TrackCollection = deviceTrackInfoCollection
        Return True
    End Function

    ''' <summary>Read トラックカウンタ設定の取得</summary>
    ''' <returns>True if success. </returns>
    Protected Function GetTrackCounter() As Boolean
        Dim sdkError As Integer
        Dim MaxProcessNumber As Integer
        Dim result As Integer
        Dim i As Integer

        ' IPデータ定義
        Dim opData_In As New Struct.cGetTrackCounterIPData

        MaxProcessNumber = 100
        ' Counters are read for the same COM_AUTH_USER track type that GetTrackSetting reads.
        opData_In.TrackType = Struct.eComTrackType.COM_AUTH_USER
        opData_In.ObtainCondition.Type = Struct.eComObtainType.ALL_ITEM

        ' OPデータ定義
        Dim opData_Out As New Struct.cGetTrackCounterOPData

        ' To get information until there is not authentication information.
        Dim FunctionResult As Boolean
        FunctionResult = True

        Dim tmpList As ArrayList = New ArrayList
        Dim tmpTrackCounterInf As Struct.cTrackCounterInf

        Dim j As Integer

        For j = 0 To MaxProcessNumber
            opData_Out = New Struct.cGetTrackCounterOPData
            opData_In.ObtainCondition.OffsetRange.Start = Long.Parse(CType(MaxProcessNumber * j + 1, String))
            opData_In.ObtainCondition.OffsetRange.Length = Long.Parse(CType(MaxProcessNumber, String))

            myLogger.XmlLog("GetTrackCounter_In", XmlSerializeToString(opData_In))

            ' Uses the OpenApiSDKv3_Counter cast, as GetUserCounter does.
            result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3_Counter).Get_Track_Counter(opData_In, opData_Out, sdkError)

            myLogger.XmlLog("GetTrackCounter_Out", XmlSerializeToString(opData_Out))

            If sdkError = 1 Then
                ' Every slot of TrackCounter is added, with no separate ArraySize limit.
                For i = 0 To opData_Out.GetTrackCounterInf.TrackCounter.Length - 1
                    tmpTrackCounterInf = opData_Out.GetTrackCounterInf.TrackCounter(i)
                    tmpList.Add(tmpTrackCounterInf)
                Next

                Array.Clear(opData_Out.GetTrackCounterInf.TrackCounter, 0, opData_Out.GetTrackCounterInf.TrackCounter.Length)
                Array.Clear(opData_Out.TrackCounterParaInf.TrackCounter, 0, opData_Out.TrackCounterParaInf.TrackCounter.Length)
                ' Ends paging once the returned counter array is shorter than 100 entries.
                If opData_Out.GetTrackCounterInf.TrackCounter.Length < MaxProcessNumber Then Exit For
            Else
                'SDKエラーコード取得
                LastSdkError = sdkError
                FunctionResult = False
                Exit For
            End If
        Next

        ' ゴミ掃除
        opData_Out = New Struct.cGetTrackCounterOPData

        ' 取得データがない場合
        If FunctionResult = False Then
            log("GetTrackCounter", False)
            Return False
        Else
            log("GetTrackCounter", True)
        End If

        Dim getList As ArrayList

        getList = tmpList

        Dim sdkTrackCounterInf As ArrayList
        Dim deviceAuthentication As CAuthentication
        Dim deviceTrackInfoCollection As CTrackInfoCollection
        sdkTrackCounterInf = getList
        deviceAuthentication = m_targetDevice.DeviceDataB02.Authentication
        deviceTrackInfoCollection = deviceAuthentication.TrackCollection
        ' The counters are merged into the same TrackCollection that GetTrackSetting fills.
        CAuthConverter.SetToTrackCounterListFromSdk(sdkTrackCounterInf, deviceTrackInfoCollection)
        deviceAuthentication.TrackCollection = deviceTrackInfoCollection

        Return True
    End Function

#End Region

#Region "Read Box Data"

    ''' <summary>COMエラーコード変換</summary>
    ''' <param name="errorCode">エラーコード</param>
    ''' <returns>エラー文字列</returns>
    Protected Function convertComErrorCode(ByVal errorCode As Integer) As String
        ' Enum.Parse accepts the decimal text of the code and returns the matching eComErrorCode
        ' member, so ToString gives its name; for a value with no named member ToString returns
        ' the number as digits.
        Dim message As Struct.eComErrorCode = CType(System.Enum.Parse(GetType(Struct.eComErrorCode), errorCode.ToString), Struct.eComErrorCode)

        Return message.ToString
    End Function

    ''' <summary>Read ユーザーボックス設定の取得</summary>
    ''' <param name="_MaxNumberOfBox"></param>
    ''' <returns>result</returns>
    Protected Function GetUserBoxList(ByVal _MaxNumberOfBox As Integer) As Boolean
        Dim sdkError As Integer
        Dim IPData As New Struct.cGetUserBoxListIPData
        Dim MaxProcessNumber As Integer
        Dim resultList As ArrayList
        Dim result As Integer
        Dim FunctionResult As Boolean
        Dim opData_Out As New Struct.cGetUserBoxListOPData
        MaxProcessNumber = 100

        ' No search key and default box attributes, category and type are sent, so the request is
        ' not narrowed by attribute.
        IPData.SearchKey.SearchKey = Struct.eComSearchKey.COM_SEARCH_NONE
        IPData.SearchKey.BoxAttribute.Attribute = Struct.eComBoxAttribute.COM_BOX_ATTRIBUTE_DEFAULT
        IPData.SearchKey.BoxAttribute.Category = Struct.eComBoxCategory.COM_BOX_CATEGORY_NONE
        IPData.SearchKey.BoxAttribute.Type = Struct.eComBoxType.COM_BOX_TYPE_NONE
        IPData.WellUse = False
        ' IndexRange and SpecifiedNo are fixed at 1 next to ALL_ITEM; the loop pages through
        ' OffsetRange.
        IPData.Range.Type = Struct.eComObtainType.ALL_ITEM
        IPData.Range.IndexRange.Start = 1L
        IPData.Range.IndexRange.End = 1L
        IPData.Range.SpecifiedNo = 1L

        ' To get information until there is not authentication information. 
        FunctionResult = True

        Dim tmpList As ArrayList = New ArrayList
        Dim tmpUserBoxInf As Struct.cUserBoxInf

        Dim j As Integer
        Dim i As Integer

        ' Same paging as the other lists, bounded additionally by _MaxNumberOfBox.
        For j = 0 To MaxProcessNumber
            opData_Out = New Struct.cGetUserBoxListOPData
            IPData.Range.OffsetRange.Start = Long.Parse(CType(MaxProcessNumber * j + 1, String))
            IPData.Range.OffsetRange.Length = Long.Parse(CType(MaxProcessNumber, String))

            ' Stops before requesting a page whose first offset lies beyond the device's box
            ' count: with 250 boxes, pages start at 1, 101 and 201, and the start 301 ends the
            ' loop. With _MaxNumberOfBox below 1 no request is made and an empty list is converted
            ' as success.
            If IPData.Range.OffsetRange.Start > _MaxNumberOfBox Then Exit For

            myLogger.XmlLog("GetUserBoxList_In", XmlSerializeToString(IPData))

            ' DirectCast requires m_sdk to be an OpenApiSDKv3 object itself; no user-defined
            ' conversion is applied.
            result = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_UserBox_List(IPData, opData_Out, sdkError)

            myLogger.XmlLog("GetUserBoxList_Out", XmlSerializeToString(opData_Out))

            If sdkError = 1 Then
                ' Only the first ArraySize entries of each page are added to tmpList.
                For i = 0 To opData_Out.UserBoxList.ArraySize - 1
                    tmpUserBoxInf = opData_Out.UserBoxList.UserBoxInf(i)
                    tmpList.Add(tmpUserBoxInf)
                Next

                Array.Clear(opData_Out.UserBoxList.UserBoxInf, 0, opData_Out.UserBoxList.UserBoxInf.Length)
                Array.Clear(opData_Out.UserBoxParaInf.UserBoxInf, 0, opData_Out.UserBoxParaInf.UserBoxInf.Length)
                ' Paging ends when the returned UserBoxInf array is shorter than 100 entries, on
                ' an SDK error, or through the box-count check above.
                If opData_Out.UserBoxList.UserBoxInf.Length < MaxProcessNumber Then Exit For
            Else
                'SDKエラーコード取得
                LastSdkError = sdkError
                FunctionResult = False
                Exit For
            End If
        Next

        ' ゴミ掃除
        opData_Out = New Struct.cGetUserBoxListOPData

        ' Premis: This Data Is Empty.
        If FunctionResult = False Then
            log("GetUserBoxList", False)
            Return False
        Else
            log("GetUserBoxList", True)
        End If

        resultList = tmpList

        Dim sdkUserBoxList As ArrayList
        Dim deviceDeviceBox As CDeviceBox
        Dim deviceUserBoxList As Device.Box.CUserBoxList
        sdkUserBoxList = resultList
        deviceDeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
        deviceUserBoxList = deviceDeviceBox.UserBoxList
        ' The box list goes through CAddressConverter, not CAuthConverter, into
        ' DeviceBox.UserBoxList of DeviceDataB02.
        CAddressConverter.SetToUserBoxListFromSdk(sdkUserBoxList, deviceUserBoxList)
        deviceDeviceBox.UserBoxList = deviceUserBoxList

        Return True
    End Function

    ''' <summary>掲示機ボックスのリストを IDのArray で取得する。</summary>
    ''' <param name="_MaxNumberOfBox">デバイスの管理最大ボックス数</param>
    ''' <returns>掲示板ボックスの IDList</returns>
    Protected Function GetBulletinBoardBoxList(ByVal _MaxNumberOfBox As Integer) As ArrayList
        ' Receives only the BoxID of each bulletin board box; nothing is written to the device
        ' data.
        Dim result As ArrayList = New ArrayList

        Dim sdkError As Integer
        Dim IPData As New Struct.cGetBulletinBoardBoxListIPData
        Dim MaxProcessNumber As Integer
        Dim tmpID As Integer
        Dim FunctionResult As Boolean
        Dim opData_Out As New Struct.cGetBulletinBoardBoxListOPData
        MaxProcessNumber = 100

        IPData.BoxAttribute.Attribute = Struct.eComBoxAttribute.COM_BOX_ATTRIBUTE_DEFAULT
        IPData.BoxAttribute.Category = Struct.eComBoxCategory.COM_BOX_CATEGORY_NONE
        ' The box type filter selects bulletin board boxes only.
        IPData.BoxAttribute.Type = Struct.eComBoxType.COM_BOX_TYPE_BULLETIN_BOARD
        IPData.Range.Type = Struct.eComObtainType.ALL_ITEM
        IPData.Range.IndexRange.Start = 1L
        IPData.Range.IndexRange.End = 1L
        IPData.Range.SpecifiedNo = 1L

        ' To get information until there is not authentication information. 
        FunctionResult = True

        Dim tmpBulletinBoardBoxInf As Struct.cBulletinBoardBoxInf

        Dim j As Integer
        Dim i As Integer

        For j = 0 To MaxProcessNumber
            opData_Out = New Struct.cGetBulletinBoardBoxListOPData
            IPData.Range.OffsetRange.Start = Long.Parse(CType(MaxProcessNumber * j + 1, String))
            IPData.Range.OffsetRange.Length = Long.Parse(CType(MaxProcessNumber, String))

            ' The same box-count bound as GetUserBoxList: a page whose start exceeds
            ' _MaxNumberOfBox is never requested.
            If IPData.Range.OffsetRange.Start > _MaxNumberOfBox Then Exit For

            ' The log tags here are the same as in GetUserBoxList, so entries from both reads
            ' appear under the same names.
            myLogger.XmlLog("GetUserBoxList_In", XmlSerializeToString(IPData))

            tmpID = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_BulletinBoardBox_List(IPData, opData_Out, sdkError)

            myLogger.XmlLog("GetUserBoxList_Out", XmlSerializeToString(opData_Out))

            If sdkError = 1 Then
                For i = 0 To opData_Out.BulletinBoardBoxList.ArraySize - 1
                    tmpBulletinBoardBoxInf = opData_Out.BulletinBoardBoxList.BulletinBoardBoxInf(i)
                    ' Each ID is added as soon as its page arrives, so IDs from pages read before
                    ' an error stay in the result.
                    result.Add(tmpBulletinBoardBoxInf.BoxID)
                Next
                Array.Clear(opData_Out.BulletinBoardBoxList.BulletinBoardBoxInf, 0, opData_Out.BulletinBoardBoxList.BulletinBoardBoxInf.Length)
                Array.Clear(opData_Out.BulletinBoardBoxParaInf.BulletinBoardBoxInf, 0, opData_Out.BulletinBoardBoxParaInf.BulletinBoardBoxInf.Length)
                If opData_Out.BulletinBoardBoxList.BulletinBoardBoxInf.Length < MaxProcessNumber Then Exit For
            Else
                ' An SDK error ends paging. The IDs gathered before it are returned.
                LastSdkError = sdkError
                FunctionResult = False
                Exit For
            End If
        Next

        ' ゴミ掃除
        opData_Out = New Struct.cGetBulletinBoardBoxListOPData

        ' The list is returned in both cases; a caller can tell a failure from an empty result
        ' only by LastSdkError or the log.
        If FunctionResult = False Then
            log("GetUserBoxList", False)
        Else
            log("GetUserBoxList", True)
        End If

        Return result
    End Function

#End Region

#Region "Write Admin Data"

    ''' <summary>Adminデータの書き込み</summary>
    ''' <returns>True if success. </returns>
    Protected Function WriteAdminData() As Boolean
        ' Mod- Start 2011.12.07  We did not find configuration of DeviceAdminSetting->admin.
        If isModifiedDeviceGeneralSetting() = True Then
            ' A failure of the general setting write records GET_OPTION but does not return, so
            ' the remaining sections are still written and the method can still return True.
            If WriteDeviceGeneralSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
            End If
        End If
        ' Mod- End 2011.12.07
        If isModifiedAdminPermanentSetting() = True Then
            ' From here on the first failing write sets LastError and returns False, so the
            ' sections after it in this order are not written.
            If WriteAdminPermanentSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION : Return False
            End If
        End If
        If isModifiedSystemSetting() = True Then
            If WriteSystemSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION : Return False
            End If
        End If
        If isModifiedScanSetting() = True Then
            If WriteScanSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION : Return False
            End If
        End If
        If isModifiedFaxSetting() = True Then
            If WriteFaxSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION : Return False
            End If
        End If
        If isModifiedPowerSetting() = True Then
            If WritePowerSetting() = False Then
                ' Power, weekly timer, working day and network failures each record their own
                ' ESDKLIBERROR code, while the earlier sections all record GET_OPTION.
                LastError = ESDKLIBERROR.GET_POWER : Return False
            End If
        End If
        If isModifiedWeeklyTimerSetting() = True Then
            If WriteWeeklyTimerSetting() = False Then
                LastError = ESDKLIBERROR.GET_WEEKLYTIMER : Return False
            End If
        End If
        If isModifiedWorkingDaySetting() = True Then
            If WriteWorkingDaySetting() = False Then
                LastError = ESDKLIBERROR.GET_WORKINGDAY : Return False
            End If
        End If
        If isModifiedNetworkSetting() = True Then
            If WriteNetworkSetting() = False Then
                LastError = ESDKLIBERROR.GET_NETWORKSETTING : Return False
            End If
        End If

        ' Reached when no section failed after the general setting, including when no section was
        ' reported as modified.
        Return True
    End Function

    ''' <summary>Adminデータの書き込み</summary>
    ''' <returns>True if success. </returns>
    Protected Function WriteAdminPermanentSetting() As Boolean
        Dim sdkError As Integer

        Dim opData_In As New Struct.cSetAdminPermanentSettingIPData
        Dim opData_Out As New Struct.cSetAdminPermanentSettingOPData

        Dim deviceAdmin As Device.AdminSetting.Permanent.CAdmin
        ' The source is DeviceData, not the DeviceDataB02 object that the read methods fill.
        deviceAdmin = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin
        ' The converter fills SetAdminInf of the request from the device's admin permanent
        ' settings before the request is logged and sent.
        CAdminConverter.UpdateFromAdminPermanentSettingToSdk(deviceAdmin, opData_In.SetAdminInf)

        myLogger.XmlLog("WriteAdminPermanentSetting_In", XmlSerializeToString(opData_In))

        Dim result As Integer
        ' The SDK reply in opData_Out is only logged; success is decided by sdkError alone.
        result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Set_AdminPermanent_Setting(opData_In, opData_Out, sdkError)

        myLogger.XmlLog("WriteAdminPermanentSetting_Out", XmlSerializeToString(opData_Out))

        If sdkError = 1 Then
            log("WriteAdminPermanentSetting", True)
        Else
            'SDKエラーコード取得
            LastSdkError = sdkError
            log("WriteAdminPermanentSetting", False)
            Return False
        End If

        Return True
    End Function

#End Region

End Class
End Namespace

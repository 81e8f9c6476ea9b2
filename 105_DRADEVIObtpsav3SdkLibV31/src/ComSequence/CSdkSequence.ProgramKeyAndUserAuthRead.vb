' Reads program keys, default scan, fax and send jobs, scan settings, abbreviated-dial and
' program-key configurations, authentication capability and settings, users, user counters and
' packaged user authentication data from the device through m_sdk. Each result is written into
' m_targetDevice.DeviceDataB02 through CAddressConverter or CAuthConverter. Every method follows
' one pattern: build the input, log it as XML, call the SDK, log the output, and treat ResStt = 1
' as success; any other status is stored in LastSdkError and the method returns False. List reads
' page through results 100 entries at a time. User counters and packaged authentication data are
' written into or looked up in UserCollection, which GetUserAuthSetting rebuilds, so that read has
' to come first.
Option Strict Off
Option Explicit On

Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports System.Xml.Serialization

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "Contents..."

#Region "Member Variants..."

#End Region

#End Region

#Region "Public functions..."


        ''' <summary>
        ''' Get ProgramKey (Include Get Display Information)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetProgramKeyAll() As Boolean

            ' Collects program keys in two passes over the same request object, first the
            ' DEVICESETTING group and then DISPSETTING, and appends both into aryTmpKey.
            ' Conversion into the device model happens only when neither pass failed.
            Dim ret As Integer
            Dim getDataOP As New cGetProgramKeyOPData_KM
            Dim getDataIP As New cGetProgramKeyIPData_KM
            Dim ResStt As Integer

            ' &H64 is 100. It is the page size, and also the threshold below which a page is taken
            ' as the last one.
            Dim maxGetCount As Integer = &H64
            Dim result As Boolean = True

            ' The request asks for backup data with BACKUP_PASSWORD over a LIMITTEDNO range. The
            ' index range and specified number stay fixed at 1, and only OffsetRange changes
            ' between pages.
            getDataIP.BackUp = True
            getDataIP.BackUpPassword = BACKUP_PASSWORD
            getDataIP.GetKeyType = eComProgramKeyType.SPECIFIEDKEY
            getDataIP.Range.Type = eComObtainType.LIMITTEDNO
            getDataIP.Range.IndexRange.Start = 1
            getDataIP.Range.IndexRange.End = 1
            getDataIP.Range.SpecifiedNo = 1

            Dim aryTmpKey As New ArrayList

            ' Get Device Setting
            getDataIP.SendGroup = eComSendGroup.DEVICESETTING

            ' Up to 101 pages (ii from 0 to 100), so at most 10,100 keys are read per group.
            ' Example: with 250 keys the requests start at 1, 101 and 201; the third returns 50
            ' entries, fewer than 100, and the loop exits.
            For ii As Integer = 0 To 100
                ' A fresh output object is created for each page so that no entries from the
                ' previous page carry over.
                getDataOP = New cGetProgramKeyOPData_KM
                ' Offsets are 1-based: ii = 0 gives Start 1 and ii = 1 gives Start 101, each with
                ' Length 100.
                getDataIP.Range.OffsetRange.Start = maxGetCount * ii + 1
                getDataIP.Range.OffsetRange.Length = maxGetCount

                myLogger.XmlLog("GetProgramKeyKM_In", XmlSerializeToString(getDataIP)) ' Log
                ret = m_sdk.Get_ProgramKey_KM(getDataIP, getDataOP, ResStt)  ' Get Data from SDK
                myLogger.XmlLog("GetProgramKeyKM_Out", XmlSerializeToString(getDataOP)) ' Log

                ' ResStt decides success, not the return value ret, and 1 is the only accepted
                ' status.
                If ResStt = 1 Then
                    For i As Integer = 0 To getDataOP.KeyList.ProgramKey.Length - 1
                        Dim currentData As cProgramKey = getDataOP.KeyList.ProgramKey(i)
                        aryTmpKey.Add(currentData)
                    Next

                    ' Array.Clear sets the slots to Nothing but keeps the array length, so the
                    ' length test below still sees the page size. The keys themselves stay
                    ' referenced from aryTmpKey.
                    Array.Clear(getDataOP.KeyList.ProgramKey, 0, getDataOP.KeyList.ProgramKey.Length)
                    Array.Clear(getDataOP.KeyParaInf.ProgramKey, 0, getDataOP.KeyParaInf.ProgramKey.Length)

                    If getDataOP.KeyList.ProgramKey.Length < maxGetCount Then
                        Exit For
                    End If
                Else
                    ' A failed page stops this group only. The display-information loop still runs
                    ' afterward, but result stays False, so nothing is converted.
                    LastSdkError = ResStt
                    result = False
                    Exit For
                End If
            Next

            ' Get Display Information
            getDataIP.SendGroup = eComSendGroup.DISPSETTING

            ' Same paging as above with the group switched to DISPSETTING, and OffsetRange starts
            ' again at 1. Its entries are appended after the device-setting keys in aryTmpKey.
            For ii As Integer = 0 To 100
                getDataOP = New cGetProgramKeyOPData_KM
                getDataIP.Range.OffsetRange.Start = maxGetCount * ii + 1
                getDataIP.Range.OffsetRange.Length = maxGetCount

                myLogger.XmlLog("GetProgramKeyKM_In", XmlSerializeToString(getDataIP)) ' Log
                ret = m_sdk.Get_ProgramKey_KM(getDataIP, getDataOP, ResStt)  ' Get Data from SDK
                myLogger.XmlLog("GetProgramKeyKM_Out", XmlSerializeToString(getDataOP)) ' Log

                If ResStt = 1 Then
                    For i As Integer = 0 To getDataOP.KeyList.ProgramKey.Length - 1
                        Dim currentData As cProgramKey = getDataOP.KeyList.ProgramKey(i)
                        aryTmpKey.Add(currentData)
                    Next

                    Array.Clear(getDataOP.KeyList.ProgramKey, 0, getDataOP.KeyList.ProgramKey.Length)
                    Array.Clear(getDataOP.KeyParaInf.ProgramKey, 0, getDataOP.KeyParaInf.ProgramKey.Length)

                    If getDataOP.KeyList.ProgramKey.Length < maxGetCount Then
                        Exit For
                    End If
                Else
                    LastSdkError = ResStt
                    result = False
                    Exit For
                End If
            Next

            ' Drops the reference to the last page's response.
            getDataOP = New cGetProgramKeyOPData_KM

            If result = False Then
                log("Get_ProgramKey", False)
                Return False
            Else
                log("Get_ProgramKey", True)

                ' Both groups are handed over together, with ProgramKeyConfiguration.MaxValue as
                ' the limit, so that configuration on the target device is read here.
                CAddressConverter.SetToProgramListFromSdk(aryTmpKey, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Convert.ToInt32(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue))

                Return True
            End If

        End Function

        Protected Function GetDefaultScanJob() As Boolean
            ' A single call with no input and no paging. On success the default scan job is copied
            ' into the address defaults.
            Dim ret As Integer
            Dim getDataOP As New cGetDefaultScanOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_Default_Scan(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetDefaultScanJob_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetDefaultScanJob", True)
            Else
                LastSdkError = ResStt
                log("GetDefaultScanJob", False)
                Return False
            End If

            CAddressConverter.SetToDefaultScanJobSettingFromSdk(getDataOP.GetScanDefaultInf, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultScanJob)

            Return True
        End Function

        Protected Function GetDefaultFaxJob() As Boolean
            ' Same single-call pattern as GetDefaultScanJob, targeting the default fax job.
            Dim ret As Integer
            Dim getDataOP As New cGetDefaultFaxOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_Default_Fax(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetDefaultFaxJob_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetDefaultFaxJob", True)
            Else
                LastSdkError = ResStt
                log("GetDefaultFaxJob", False)
                Return False
            End If

            CAddressConverter.SetToDefaultFaxJobSettingFromSdk(getDataOP.GetFaxDefaultInf, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultFaxJob)

            Return True
        End Function

        Protected Function GetDefaultSend() As Boolean
            ' Same pattern for the default send settings: GetSendDefaultInf goes to
            ' DefaultSendJob.
            Dim ret As Integer
            Dim getDataOP As New cGetDefaultSendOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_Default_Send(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetDefaultSend_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetDefaultSend", True)
            Else
                LastSdkError = ResStt
                log("GetDefaultSend", False)
                Return False
            End If

            CAddressConverter.SetToDefaultSendSettingFromSdk(getDataOP.GetSendDefaultInf, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob)

            Return True
        End Function

        Protected Function GetScanSetting() As Boolean
            ' The scan settings go into the permanent admin settings rather than the address
            ' defaults.
            Dim ret As Integer
            Dim getDataOP As New cGetScanSettingOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_Scan_Setting(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetScanSetting_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetScanSetting", True)
            Else
                LastSdkError = ResStt
                log("GetScanSetting", False)
                Return False
            End If

            CAddressConverter.SetToScanSettingFromSdk(getDataOP.GetScanInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan)

            Return True
        End Function

        Protected Function GetAbbrConfiguration() As Boolean
            Dim ret As Integer
            Dim getDataOP As cGetAbbrConfigurationOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_AbbrConfiguration(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetAbbrConfiguration_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetAbbrConfiguration", True)
            Else
                LastSdkError = ResStt
                log("GetAbbrConfiguration", False)
                Return False
            End If

            ' The converter receives the whole Address object instead of one sub-setting.
            CAddressConverter.SetToAbbrConfigurationFromSdk(getDataOP.AbbrConfiguration, m_targetDevice.DeviceDataB02.Address)

            Return True
        End Function

        Protected Function GetProgramKeyConfiguration() As Boolean
            Dim ret As Integer
            Dim getDataOP As cGetProgramKeyConfigurationOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_ProgramKeyConfiguration(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetProgramKeyConfiguration_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetProgramKeyConfiguration", True)
            Else
                LastSdkError = ResStt
                log("GetProgramKeyConfiguration", False)
                Return False
            End If

            ' The same Address object later supplies ProgramKeyConfiguration.MaxValue to
            ' GetProgramKeyAll.
            CAddressConverter.SetToProgramKeyConfigurationFromSdk(getDataOP.KeyConfiguration, m_targetDevice.DeviceDataB02.Address)

            Return True
        End Function

        Protected Function GetAuthCapability() As Boolean
            ' Authentication capability goes through CAuthConverter instead of CAddressConverter.
            Dim ret As Integer
            Dim getDataOP As New cGetAuthCapabilityOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_AuthCapability(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetAuthCapability_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetAuthCapability", True)
            Else
                LastSdkError = ResStt
                log("GetAuthCapability", False)
                Return False
            End If

            CAuthConverter.SetToAuthCapabilityFromSdk(getDataOP.AuthCapability, m_targetDevice.DeviceDataB02.Authentication.AuthCapability)

            Return True
        End Function

        Protected Function GetAuthPermanentSetting() As Boolean
            Dim ret As Integer
            Dim getDataOP As New cGetAuthPermanentSettingOPData
            Dim ResStt As Integer

            ret = m_sdk.Get_AuthPermanent_Setting(getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetAuthPermanentSetting_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetAuthPermanentSetting", True)
            Else
                LastSdkError = ResStt
                log("GetAuthPermanentSetting", False)
                Return False
            End If

            ' The permanent authentication settings land in AuthSetting, the object whose
            ' PublicUserSetting is filled by GetPublicUserAuthSetting.
            CAuthConverter.SetToAuthSettingFromSdk(getDataOP.GetAuthInf, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

            Return True
        End Function

        Protected Function GetUserAuthSetting() As Boolean
            ' Rebuilds UserCollection from the general users, paging 100 at a time with backup
            ' data requested. Each SDK entry is converted into a user object as soon as its page
            ' arrives, rather than being collected first.
            Dim ret As Integer
            Dim getDataOP As New cGetUserAuthSettingOPData_KM
            Dim getDataIP As New cGetUserAuthSettingIPData_KM
            Dim ResStt As Integer

            Dim maxGetCount As Integer = &H64
            Dim result As Boolean = True

            getDataIP.BackUp = True
            getDataIP.BackUpPassword = BACKUP_PASSWORD
            getDataIP.UserType = eAuthSettingUserType.GENERALUSER
            getDataIP.ObtainCondition.Type = eComObtainType.LIMITTEDNO
            getDataIP.ObtainCondition.SpecifiedNo = 1

            ' no user for ALL clear
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            For ii As Integer = 0 To 100
                getDataOP = New cGetUserAuthSettingOPData_KM
                ' Same offset scheme as the program-key loops: Start is 100 * ii + 1.
                getDataIP.ObtainCondition.OffsetRange.Start = maxGetCount * ii + 1
                getDataIP.ObtainCondition.OffsetRange.Length = maxGetCount

                myLogger.XmlLog("GetUserAuthSettingKM_In", XmlSerializeToString(getDataIP)) ' Log
                ret = m_sdk.Get_UserAuth_Setting_KM(getDataIP, getDataOP, ResStt)  ' Get Data from SDK
                myLogger.XmlLog("GetUserAuthSettingKM_Out", XmlSerializeToString(getDataOP)) ' Log

                If ResStt = 1 Then
                    For i As Integer = 0 To getDataOP.UserAuthSettingList.AuthSetting.Length - 1
                        ' A new CUserInfo is created per entry, so each user in the collection is
                        ' a separate object.
                        Dim userInfo As New Device.UserAuth.CUserInfo
                        CAuthConverter.SetToUserFromSdk(getDataOP.UserAuthSettingList.AuthSetting(i), userInfo)
                        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Add(userInfo)
                    Next

                    Array.Clear(getDataOP.UserAuthSettingList.AuthSetting, 0, getDataOP.UserAuthSettingList.AuthSetting.Length)
                    Array.Clear(getDataOP.UserAuthParaInf.AuthSetting, 0, getDataOP.UserAuthParaInf.AuthSetting.Length)

                    ' Same stop rule as the other loops: a page shorter than 100 entries is the
                    ' last, and the cleared slots keep their length for this test.
                    If getDataOP.UserAuthSettingList.AuthSetting.Length < maxGetCount Then
                        Exit For
                    End If
                Else
                    LastSdkError = ResStt
                    result = False
                    Exit For
                End If
            Next

            getDataOP = New cGetUserAuthSettingOPData_KM

            If result = False Then
                log("GetUserAuthSetting", False)
                Return False
            Else
                log("GetUserAuthSetting", True)

                Return True
            End If
        End Function

        Protected Function GetPublicUserAuthSetting() As Boolean
            ' Public users are read in one request for offsets 1 to 100 through the non-KM SDK
            ' call, without backup options.
            Dim ret As Integer
            Dim getDataOP As New cGetUserAuthSettingOPData
            Dim getDataIP As New cGetUserAuthSettingIPData
            Dim ResStt As Integer
            Dim maxGetCount As Integer = &H64

            getDataIP.UserType = eAuthSettingUserType.PUBLICUSER
            getDataIP.ObtainCondition.Type = eComObtainType.LIMITTEDNO

            getDataOP = New cGetUserAuthSettingOPData

            'Set range in IP struct
            getDataIP.ObtainCondition.OffsetRange.Start = 1
            getDataIP.ObtainCondition.OffsetRange.Length = 100
            getDataIP.ObtainCondition.SpecifiedNo = 1

            myLogger.XmlLog("GetPublicUserAuthSetting_In", XmlSerializeToString(getDataIP)) ' Log
            ret = m_sdk.Get_UserAuth_Setting(getDataIP, getDataOP, ResStt)  ' Get Data from SDK
            myLogger.XmlLog("GetPublicUserAuthSetting_Out", XmlSerializeToString(getDataOP)) ' Log

            If ResStt = 1 Then
                log("GetPublicUserAuthSetting", True)
            Else
                LastSdkError = ResStt
                log("GetPublicUserAuthSetting", False)
                Return False
            End If

            ' Only the first AuthSetting element of the response is used; it is converted into
            ' AuthSetting.PublicUserSetting.
            CAuthConverter.SetToPublicUserListFromSdk(getDataOP.UserAuthSettingList.AuthSetting(0), _
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting.PublicUserSetting)

            Return True
        End Function

        Protected Function GetUserCounter() As Boolean
            ' Gathers counters of the User type in pages of 100, then converts them in one batch
            ' into UserCollection.
            Dim ret As Integer
            Dim getDataOP As New cGetUserCounterOPData
            Dim getDataIP As New cGetUserCounterIPData
            Dim ResStt As Integer
            Dim maxGetCount As Integer = &H64
            Dim result As Boolean = True

            ' Counters are requested for the general users (User type), paged the same way as the other
            ' lists.
            getDataIP.UserType = eCounterUserType.User
            getDataIP.ObtainCondition.Type = eComObtainType.LIMITTEDNO

            Dim aryTmpUserCounter As New ArrayList

            For ii As Integer = 0 To 100
                getDataOP = New cGetUserCounterOPData
                getDataIP.ObtainCondition.OffsetRange.Start = maxGetCount * ii + 1
                getDataIP.ObtainCondition.OffsetRange.Length = maxGetCount

                myLogger.XmlLog("GetUserCounter_In", XmlSerializeToString(getDataIP)) ' Log
                ret = m_sdk.Get_User_Counter(getDataIP, getDataOP, ResStt)  ' Get Data from SDK
                myLogger.XmlLog("GetUserCounter_Out", XmlSerializeToString(getDataOP)) ' Log

                If ResStt = 1 Then
                    ' Counter entries are stored as they are; matching them to users is left to
                    ' SetToUserCounterListFromSdk.
                    For i As Integer = 0 To getDataOP.GetUserCounterInf.AuthCounter.Length - 1
                        Dim CurrentData As cUserCounterInf = getDataOP.GetUserCounterInf.AuthCounter(i)
                        aryTmpUserCounter.Add(CurrentData)
                    Next

                    Array.Clear(getDataOP.GetUserCounterInf.AuthCounter, 0, getDataOP.GetUserCounterInf.AuthCounter.Length)
                    Array.Clear(getDataOP.UserCounterParaInf.AuthCounter, 0, getDataOP.UserCounterParaInf.AuthCounter.Length)

                    ' Up to 101 pages, as in the other paged reads. A page shorter than 100
                    ' entries ends the loop.
                    If getDataOP.GetUserCounterInf.AuthCounter.Length < maxGetCount Then
                        Exit For
                    End If
                Else
                    LastSdkError = ResStt
                    result = False
                    Exit For
                End If
            Next

            getDataOP = New cGetUserCounterOPData

            If result = False Then
                log("GetUserCounter", False)
                Return False
            Else
                log("GetUserCounter", True)

                ' Counters are written into UserCollection, so the users should already be loaded
                ' by GetUserAuthSetting.
                CAuthConverter.SetToUserCounterListFromSdk(aryTmpUserCounter, m_targetDevice.DeviceDataB02.Authentication.UserCollection)

                Return True
            End If

        End Function

        Public Function GetPackageUserAuthData() As Boolean
            ' Reads the per-user authentication data only when the device's authentication method
            ' is BiometricAuth or CardAuth. For any other method it returns True without calling
            ' the SDK.
            Dim ret As Integer
            Dim getDataOP As New cGetPackagedUserAuthDataOPData
            Dim getDataIP As New cGetPackagedUserAuthDataIPData
            Dim ResStt As Integer
            Dim maxGetCount As Integer = &H64

            ' The initial offset, index range and specified number are all 1. The loop below
            ' replaces OffsetRange for each page.
            getDataIP.ObtainCondition.Type = eComObtainType.LIMITTEDNO
            getDataIP.ObtainCondition.OffsetRange.Start = 1
            getDataIP.ObtainCondition.OffsetRange.Length = 1
            getDataIP.ObtainCondition.IndexRange.Start = 1
            getDataIP.ObtainCondition.IndexRange.End = 1

            getDataIP.ObtainCondition.SpecifiedNo = 1

            ' These two strings choose the request fields here and are passed again to the
            ' converter for every entry.
            Dim authMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Dim cardType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType

            Select Case authMethod
                Case "BiometricAuth"
                    getDataIP.DeviceAuthMethod = eDeviceAuthMethod.BIOMETRICAUTH

                Case "CardAuth"
                    getDataIP.DeviceAuthMethod = eDeviceAuthMethod.CARDAUTH
                    ' A card type other than Felica or Mifare leaves CardType at its default.
                    Select Case cardType
                        Case "Felica"
                            getDataIP.CardType = eCardType.Felica
                        Case "Mifare"
                            getDataIP.CardType = eCardType.Mifare
                    End Select
                Case Else
                    ' An unsupported or empty method counts as success, and LastSdkError is left
                    ' as it was.
                    Return True
            End Select

            Dim result As Boolean = True
            ' Keyed by AuthNo, so if the same AuthNo appears twice, the later entry overwrites the
            ' earlier one.
            Dim aryTmpUserAuthdata As New System.Collections.Hashtable

            ' At most 10 pages (ii from 0 to 9), that is up to 1,000 entries, unlike the 101-page
            ' loops elsewhere.
            For ii As Integer = 0 To 9
                getDataOP = New cGetPackagedUserAuthDataOPData
                getDataIP.ObtainCondition.OffsetRange.Start = maxGetCount * ii + 1
                getDataIP.ObtainCondition.OffsetRange.Length = maxGetCount

                myLogger.XmlLog("GetPackageUserAuthData_In", XmlSerializeToString(getDataIP)) ' Log
                ret = m_sdk.Get_PackagedUserAuthData(getDataIP, getDataOP, ResStt)  ' Get Data from SDK
                myLogger.XmlLog("GetPackageUserAuthData_Out", XmlSerializeToString(getDataOP)) ' Log

                If ResStt = 1 Then
                    For i As Integer = 0 To getDataOP.UserAuthDataList.UserAuthDataElement.Length - 1
                        ' Only AuthData is kept per AuthNo; the rest of each element is discarded.
                        aryTmpUserAuthdata(getDataOP.UserAuthDataList.UserAuthDataElement(i).AuthNo) = getDataOP.UserAuthDataList.UserAuthDataElement(i).AuthData
                    Next

                    Array.Clear(getDataOP.UserAuthDataList.UserAuthDataElement, 0, getDataOP.UserAuthDataList.UserAuthDataElement.Length)
                    Array.Clear(getDataOP.UserAuthDataListInf.UserAuthDataElement, 0, getDataOP.UserAuthDataListInf.UserAuthDataElement.Length)

                    If getDataOP.UserAuthDataList.UserAuthDataElement.Length < maxGetCount Then
                        Exit For
                    End If
                Else
                    LastSdkError = ResStt
                    result = False
                    Exit For
                End If
            Next

            getDataOP = New cGetPackagedUserAuthDataOPData

            ' Runs before result is checked, so entries gathered from pages before a failure are
            ' still applied. Each AuthNo is converted with Convert.ToInt32 to look up its user in
            ' UserCollection.
            For Each authNo As Long In aryTmpUserAuthdata.Keys
                Dim cuserinfo As Device.UserAuth.CUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(Convert.ToInt32(authNo))
                ' The user's AuthNo is set from the hashtable key as a decimal string before the
                ' data is converted.
                cuserinfo.UserAuthData.AuthNo = authNo.ToString
                CAuthConverter.SetToUserAuthDataFromSdk(authMethod, cardType, aryTmpUserAuthdata(authNo), cuserinfo.UserAuthData)
            Next

            ' The result reflects only the SDK paging; the per-user conversion above does not
            ' change it.
            If result = False Then
                log("GetUserAuthData", False)
                Return False
            Else
                log("GetUserAuthData", True)
                Return True
            End If

        End Function

#End Region

    End Class
End Namespace

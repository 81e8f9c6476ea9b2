' Pushes user, track and box changes to a device through the m_sdk calls and decides which setting
' groups need writing back by comparing the m_BeforeDeviceData and m_AfterDeviceData snapshots.
' Each write helper sends one SDK request per item, treats an error code of 1 as success, and
' stops at the first failure after storing the raw code in LastSdkError. Every step is reported
' through log, which turns a resource ID and arguments into a user log line tagged with the device
' host and model. The mode predicates read a CAuthSetting to tell which kinds of authentication
' are on. The enums list the network subsections that can be compared and the library error codes
' placed in LastError.
Imports System.Security.AccessControl
Imports System.Xml.Serialization
Imports DRADEVIO.BoxTax.Cryption.PasswordStore
Imports DRADEVIO.bt.psa.v2.DataConvertV23.Utility
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.RequestInfo
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLibV23.FileRW
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.OpenApiSDKv3
Imports DRADEVIO.OpenApiSDKv3.OpenApiSDKv3_Connect
Imports DRADEVIO.OpenApiSDKv3.OpenApiSDKv3_Counter
Imports DRADEVIO.OpenApiSDKv3.OpenApiSDKv3_Fct_Support
Imports DRADEVIO.OpenApiSDKv3.OpenApiSDKv3_Stamp_Footer
Imports DRADEVIO.OpenApiSDKv3.OpenApiSDKv3_SysConfig
Imports DRADEVIO.OpenApiSDKv3.OpenApiSDKv3_UserAuth
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports System.Runtime.InteropServices


Namespace ComSequence
    Partial Public Class CSdkSequence


        ''' <summary>
        ''' Clears the counters of those tracks whose IsExecuteCounterClear is set; other entries
        ''' are skipped without a call. Returns True for a null or empty collection, otherwise False
        ''' as soon as one clear fails, leaving the counters cleared for earlier entries as they
        ''' are.
        ''' </summary>
        Protected Function ClearTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            Dim bolResult As Boolean = True
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If
            Dim intErrCode As Integer
            Dim clearData As cClearTrackCounterIPData
            ' AllItem and TrackType are set once before the loop; only TrackID is overwritten for
            ' each entry, so every request clears one track by number.
            clearData.AllItem = False
            clearData.TrackType = eComTrackType.TrackNo
            Dim bolRet As Boolean
            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                If _TrackInfoCollection(i).IsExecuteCounterClear Then
                    ' Convert.ToInt16 throws OverflowException for an ID outside -32768 to 32767,
                    ' and nothing here catches it.
                    clearData.TrackID = Convert.ToInt16(_TrackInfoCollection(i).TrackSetting.TrackID)
                    myLogger.XmlLog("ClearTrackCounter", XmlSerializeToString(clearData))
                    bolRet = m_sdk.Clear_Track_Counter(clearData, intErrCode)
                    ' The success flag returned by the SDK is not checked; only intErrCode decides
                    ' success, and any value other than 1 counts as failure.
                    If intErrCode <> 1 Then
                        LastSdkError = intErrCode
                        bolResult = False
                        ' The log names the track by TrackName when it is non-empty and falls back
                        ' to TrackInfo otherwise; both branches leave the loop, so the Exit For is
                        ' needed on each path.
                        If _TrackInfoCollection(i).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection(i).TrackSetting.TrackName.Equals("") Then
                            log("ClearTrackCounter", False, _TrackInfoCollection(i).TrackSetting.TrackName)
                            Exit For
                        End If
                        log("ClearTrackCounter", False, _TrackInfoCollection(i).TrackSetting.TrackInfo)
                        Exit For
                    End If
                    If _TrackInfoCollection(i).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection(i).TrackSetting.TrackName.Equals("") Then
                        log("ClearTrackCounter", True, _TrackInfoCollection(i).TrackSetting.TrackName)
                    Else
                        log("ClearTrackCounter", True, _TrackInfoCollection(i).TrackSetting.TrackInfo)
                    End If
                End If
            Next
            Return bolResult
        End Function

        ''' <summary>
        ''' Deletes the users in the collection one by one by their AuthNo. Returns True for a null
        ''' or empty collection and False at the first failed delete; users deleted before that
        ''' remain deleted.
        ''' </summary>
        Protected Function DeleteUser(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            Dim bolResult As Boolean = True
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim intErrCode As Integer
            Dim deleteFlg As cComDeleteFlg
            deleteFlg.DeleteAll = False
            Dim bolRet As Boolean
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                ' Only DeleteNo changes per user; DeleteAll stays False for the whole loop, so
                ' each call targets one user number, and an AuthNo outside the Int16 range throws
                ' here.
                deleteFlg.DeleteNo = Convert.ToInt16(_UserInfoCollection(i).AuthUserSetting.AuthNo)
                myLogger.XmlLog("DeleteUser_In", XmlSerializeToString(deleteFlg))
                bolRet = m_sdk.Delete_UserAuth(deleteFlg, intErrCode)
                If intErrCode <> 1 Then
                    LastSdkError = intErrCode
                    bolResult = False
                    log("DeleteUser", False, _UserInfoCollection(i).AuthUserSetting.UserName)
                    Exit For
                End If
                log("DeleteUser", True, _UserInfoCollection(i).AuthUserSetting.UserName)
            Next
            Return bolResult
        End Function

        ''' <summary>
        ''' Deletes every registered user with one request by setting DeleteAll. A failed call
        ''' stores the SDK code in LastSdkError and returns False.
        ''' </summary>
        Protected Function DeleteUserAll() As Boolean
            Dim intErrCode As Integer
            Dim deleteFlg As cComDeleteFlg
            deleteFlg.DeleteAll = True
            deleteFlg.DeleteNo = 1L
            myLogger.XmlLog("DeleteUserAll_In", XmlSerializeToString(deleteFlg))
            Dim bolRet As Boolean = m_sdk.Delete_UserAuth(deleteFlg, intErrCode)
            If intErrCode = 1 Then
                log("DeleteUserAll", True)
            Else
                LastSdkError = intErrCode
                log("DeleteUserAll", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Deletes tracks one by one by TrackID, with the same empty-input, first-failure and
        ''' naming rules as ClearTrackCounter, but without any per-entry flag: every entry in the
        ''' collection is deleted.
        ''' </summary>
        Protected Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            Dim bolResult As Boolean = True
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If
            Dim intErrCode As Integer
            Dim deleteFlg As cComDeleteFlg
            deleteFlg.DeleteAll = False
            Dim bolRet As Boolean
            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                deleteFlg.DeleteNo = Convert.ToInt16(_TrackInfoCollection(i).TrackSetting.TrackID)
                myLogger.XmlLog("DeleteTrack_In", XmlSerializeToString(deleteFlg))
                bolRet = m_sdk.Delete_Track(deleteFlg, intErrCode)
                If intErrCode <> 1 Then
                    LastSdkError = intErrCode
                    bolResult = False
                    If _TrackInfoCollection(i).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection(i).TrackSetting.TrackName.Equals("") Then
                        log("DeleteTrack", False, _TrackInfoCollection(i).TrackSetting.TrackName)
                        Exit For
                    End If
                    log("DeleteTrack", False, _TrackInfoCollection(i).TrackSetting.TrackInfo)
                    Exit For
                End If
                If _TrackInfoCollection(i).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection(i).TrackSetting.TrackName.Equals("") Then
                    log("DeleteTrack", True, _TrackInfoCollection(i).TrackSetting.TrackName)
                Else
                    log("DeleteTrack", True, _TrackInfoCollection(i).TrackSetting.TrackInfo)
                End If
            Next
            Return bolResult
        End Function

        ''' <summary>
        ''' Deletes every track with a single request by setting DeleteAll, storing the SDK code in
        ''' LastSdkError on failure.
        ''' </summary>
        Protected Function DeleteTrackAll() As Boolean
            Dim intErrCode As Integer
            Dim deleteFlg As cComDeleteFlg
            deleteFlg.DeleteAll = True
            deleteFlg.DeleteNo = 1L
            myLogger.XmlLog("DeleteTrackAll_In", XmlSerializeToString(deleteFlg))
            Dim bolRet As Boolean = m_sdk.Delete_Track(deleteFlg, intErrCode)
            If intErrCode = 1 Then
                log("DeleteTrackAll", True)
            Else
                LastSdkError = intErrCode
                log("DeleteTrackAll", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Creates one public user box per list entry, named after the entry's BoxName, and writes
        ''' the box ID returned by the device back into the entry as a string. Returns True for a
        ''' null or empty list and False at the first failed creation; boxes already created stay on
        ''' the device.
        ''' </summary>
        Protected Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean
            Dim intErrCode As Integer
            Dim createData As New cCreateUserBoxIPData
            Dim createResult As New cCreateUserBoxOPData
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If
            ' Owner, ID and attribute fields are the same for every public box, so they are set
            ' once and only the name changes inside the loop.
            createData.CreateCondition.Auto = True
            createData.CreateCondition.OverWrite = False
            createData.OwnerInf.UserType = eComUserType.Public
            createData.OwnerInf.UserName = "dummy"
            createData.OwnerInf.Password = ""
            createData.UserBoxInf.BoxID = 1L
            createData.UserBoxInf.ComInf.BoxAttribute.Category = eComBoxCategory.UserBox
            createData.UserBoxInf.ComInf.BoxAttribute.Attribute = eComBoxAttribute.Public
            createData.UserBoxInf.ComInf.BoxAttribute.Type = eComBoxType.Normal
            Dim intRet As Integer
            For i As Integer = 0 To _UserBoxList.Count - 1
                createData.UserBoxInf.ComInf.BoxName = _UserBoxList(i).ComInf.BoxName
                createData.UserBoxInf.SearchKey = eComSearchKey.Etc
                ' A fresh result object for each call keeps the ID of the previous box from being
                ' read back if the device leaves the result unfilled.
                createResult = New cCreateUserBoxOPData
                myLogger.XmlLog("CreatePublicBox_In", XmlSerializeToString(createData.UserBoxInf))
                intRet = m_sdk.Create_UserBox(createData, createResult, intErrCode)
                myLogger.XmlLog("CreatePublicBox_Out", XmlSerializeToString(createResult))
                If intErrCode = 1 Then
                    _UserBoxList(i).BoxID = createResult.BoxID.ToString()
                    log("CreatePublicBox", True, createData.UserBoxInf.ComInf.BoxName)
                Else
                    LastSdkError = intErrCode
                    log("CreatePublicBox", False, createData.UserBoxInf.ComInf.BoxName)
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Creates one personal box per entry for the user in CreateInf.UserName, then renames it
        ''' to its own device-assigned number and stores that number back in the entry. Two SDK
        ''' calls are made per box and a failure of either one ends the method with False.
        ''' </summary>
        Protected Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList) As Boolean
            Dim intErrCode As Integer
            Dim createData As New cCreateUserBoxIPData
            Dim changeData As cChangeBoxNameIPData
            Dim createResult As New cCreateUserBoxOPData
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If
            createData.CreateCondition.Auto = True
            createData.CreateCondition.OverWrite = False
            createData.UserBoxInf.ComInf.BoxAttribute.Category = eComBoxCategory.UserBox
            createData.UserBoxInf.ComInf.BoxAttribute.Attribute = eComBoxAttribute.Personal
            createData.UserBoxInf.ComInf.BoxAttribute.Type = eComBoxType.Normal
            Dim intRet As Integer
            For i As Integer = 0 To _UserBoxList.Count - 1
                ' BoxID and the owner fields are reset on every pass because createData is shared
                ' across entries.
                createData.UserBoxInf.BoxID = 1L
                ' The entry's incoming BoxID is sent as the box name for the create request; after
                ' the rename below it is replaced by the real ID.
                createData.UserBoxInf.ComInf.BoxName = _UserBoxList(i).BoxID
                createData.UserBoxInf.SearchKey = eComSearchKey.Etc
                createData.OwnerInf.UserType = eComUserType.User
                createData.OwnerInf.UserName = _UserBoxList(i).CreateInf.UserName
                createData.OwnerInf.Password = ""
                createResult = New cCreateUserBoxOPData
                myLogger.XmlLog("CreatePrivateBox_In", XmlSerializeToString(createData))
                intRet = m_sdk.Create_UserBox(createData, createResult, intErrCode)
                myLogger.XmlLog("CreatePrivateBox_Out", XmlSerializeToString(createResult))
                If intErrCode = 1 Then
                    changeData.BoxID = createResult.BoxID
                    ' The new name is the returned ID in text: if the device returns BoxID 27, the
                    ' box is renamed to "27" and the entry's BoxID becomes "27".
                    changeData.NewBoxName = Convert.ToString(changeData.BoxID)
                    myLogger.XmlLog("Change_BoxName_In", XmlSerializeToString(changeData))
                    intRet = m_sdk.Change_BoxName(changeData, intErrCode)
                    If intErrCode = 1 Then
                        _UserBoxList(i).BoxID = createResult.BoxID.ToString()
                        log("CreatePrivateBox", True, createData.OwnerInf.UserName)
                    Else
                        LastSdkError = intErrCode
                        log("CreatePrivateBox", False, createData.OwnerInf.UserName)
                        Return False
                    End If
                Else
                    LastSdkError = intErrCode
                    log("CreatePrivateBox", False, createData.OwnerInf.UserName)
                    Return False
                End If
                ' After every 100th box, that is when i is 99, 199 and so on, the device lock is
                ' released and taken again; if either step fails LastError is set to DEVICE_LOCK
                ' and the method stops with False.
                If (i + 1) Mod 100 = 0 Then
                    If Not ExitDeviceLock() Then
                        LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                    If Not EnterDeviceLock() Then
                        LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' True when the simple mode is UserAuth or UserAuthAndTrack; every other mode gives False.
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            End If
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Public access counts as on only when user authentication is on and PublicUser holds text
        ''' that Convert.ToBoolean reads as True; a null or empty value gives False, and text other
        ''' than True or False in any letter case throws FormatException.
        ''' </summary>
        Protected Function isPublicOn(ByVal target As CAuthSetting) As Boolean
            If Not isUserAuthOn(target) Then
                Return False
            End If
            If target.AuthMode.PublicUser Is Nothing OrElse target.AuthMode.PublicUser.Equals("") Then
                Return False
            End If
            If Convert.ToBoolean(target.AuthMode.PublicUser) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack, so UserAuthAndTrack makes
        ''' both this and isUserAuthOn return True.
        ''' </summary>
        Protected Function isTrackManagementOn(ByVal target As CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return True
            End If
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            End If
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Each isModified function compares one section of the before snapshot with the same
        ''' section of the after snapshot by Equals. The result depends on how that section type
        ''' defines Equals: without an override it compares references, and a null before-section
        ''' throws NullReferenceException.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim afterInfo As CDeviceGeneralInfo
            Dim beforeInfo As CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedAdminPermanentSetting() As Boolean
            Dim afterInfo As CAdmin
            Dim beforeInfo As CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedSystemSetting() As Boolean
            Dim afterInfo As CSystemPermanentSetting
            Dim beforeInfo As CSystemPermanentSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedFaxSetting() As Boolean
            Dim afterInfo As CPermanentFax
            Dim beforeInfo As CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedPowerSetting() As Boolean
            Dim afterInfo As CPower
            Dim beforeInfo As CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedScanSetting() As Boolean
            Dim afterInfo As CScan
            Dim beforeInfo As CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim afterInfo As CWeeklyTimer
            Dim beforeInfo As CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim afterInfo As CWorkingDaySetting
            Dim beforeInfo As CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        Protected Function isModifiedNetworkSetting() As Boolean
            Dim afterInfo As CDeviceNetworkSetting
            Dim beforeInfo As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Dim bolModified As Boolean = Not beforeInfo.Equals(afterInfo)
            Return bolModified
        End Function

        ''' <summary>
        ''' Compares only the network subsection chosen by kind. Every ENetworkKind member has a
        ''' case; an integer cast to the enum that matches none leaves bolModified at its default
        ''' False, so that subsection reads as unchanged.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
            Dim afterInfo As CDeviceNetworkSetting
            Dim beforeInfo As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            afterInfo = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Dim bolModified As Boolean
            Select Case kind
                Case ENetworkKind.Snmp
                    bolModified = Not beforeInfo.Snmp.Equals(afterInfo.Snmp)
                Case ENetworkKind.TcpipGeneral
                    bolModified = Not beforeInfo.TcpipGeneral.Equals(afterInfo.TcpipGeneral)
                Case ENetworkKind.Lpr
                    bolModified = Not beforeInfo.Lpr.Equals(afterInfo.Lpr)
                Case ENetworkKind.RawPort
                    bolModified = Not beforeInfo.RawPort.Equals(afterInfo.RawPort)
                Case ENetworkKind.Ipp
                    bolModified = Not beforeInfo.Ipp.Equals(afterInfo.Ipp)
                Case ENetworkKind.Ftpd
                    bolModified = Not beforeInfo.Ftpd.Equals(afterInfo.Ftpd)
                Case ENetworkKind.FtpClient
                    bolModified = Not beforeInfo.FtpClient.Equals(afterInfo.FtpClient)
                Case ENetworkKind.Http
                    bolModified = Not beforeInfo.Http.Equals(afterInfo.Http)
                Case ENetworkKind.MailSend
                    bolModified = Not beforeInfo.MailSend.Equals(afterInfo.MailSend)
                Case ENetworkKind.MailReceive
                    bolModified = Not beforeInfo.MailReceive.Equals(afterInfo.MailReceive)
                Case ENetworkKind.Slp
                    bolModified = Not beforeInfo.Slp.Equals(afterInfo.Slp)
                Case ENetworkKind.Ldap
                    bolModified = Not beforeInfo.Ldap.Equals(afterInfo.Ldap)
                Case ENetworkKind.Ssl
                    bolModified = Not beforeInfo.Ssl.Equals(afterInfo.Ssl)
                Case ENetworkKind.OpenApi
                    bolModified = Not beforeInfo.OpenApiSetting.Equals(afterInfo.OpenApiSetting)
                Case ENetworkKind.Filtering
                    bolModified = Not beforeInfo.IPFiltering.Equals(afterInfo.IPFiltering)
                Case ENetworkKind.Ntp
                    bolModified = Not beforeInfo.Ntp.Equals(afterInfo.Ntp)
                Case ENetworkKind.NetWare
                    bolModified = Not beforeInfo.NetWare.Equals(afterInfo.NetWare)
                Case ENetworkKind.AppleTalk
                    bolModified = Not beforeInfo.AppleTalk.Equals(afterInfo.AppleTalk)
                Case ENetworkKind.WindowsNetwork
                    bolModified = Not beforeInfo.WindowsNetwork.Equals(afterInfo.WindowsNetwork)
                Case ENetworkKind.TcpSocket
                    bolModified = Not beforeInfo.TcpSocket.Equals(afterInfo.TcpSocket)
                Case ENetworkKind.Bonjour
                    bolModified = Not beforeInfo.Bonjour.Equals(afterInfo.Bonjour)
            End Select
            Return bolModified
        End Function

        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
            Dim sMessage As String
            Dim sLevel As String
            Dim sFormat As String
            Dim sResult As String
            If bolSuccess Then
                sResult = m_SuccessMessage
            Else
                sResult = m_FailureMessage
            End If
            sFormat = CResourceUtility.GetResourceMessage(sResourceID)
            ' With no extra arguments ParamArray passes an empty array, so the resource text is
            ' used as it is and String.Format never sees it; braces in such text are therefore not
            ' treated as placeholders.
            If param Is Nothing OrElse param.Length = 0 Then
                sMessage = sFormat
            Else
                ' For example a resource text "Delete user {0}" with the argument "Sales" gives
                ' "Delete user Sales", which is then prefixed with the result text.
                sMessage = String.Format(sFormat, param)
            End If
            sMessage = sResult & ":" & sMessage
            sLevel = "I"
            If Not bolSuccess Then
                sLevel = "E"
            End If
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMessage, sLevel)
        End Sub

        Protected Shared Function XmlSerializeToString(ByVal target As Object) As String
            Return ""
        End Function

        ''' <summary>
        ''' Returns an XmlSerializer for a type and optional root namespace, built once and then
        ''' reused from SerializerChache. The cache key joins the type's full name and the namespace
        ''' with a colon, so System.String with no namespace is stored under "System.String:".
        ''' </summary>
        Private Shared Function GetSerializer(ByVal _targetType As Type, Optional ByVal sRootNameSpace As String = "") As XmlSerializer
            Dim serializer As XmlSerializer
            Dim sKey As String = _targetType.FullName & ":" & sRootNameSpace
            If SerializerChache.Contains(sKey) Then
                serializer = DirectCast(SerializerChache(sKey), XmlSerializer)
            ElseIf sRootNameSpace.Equals("") Then
                serializer = New XmlSerializer(_targetType)
                SerializerChache(sKey) = serializer
            Else
                serializer = New XmlSerializer(_targetType, sRootNameSpace)
                SerializerChache(sKey) = serializer
            End If
            Return serializer
        End Function

        ''' <summary>
        ''' Names the network subsections that the kind overload of isModifiedNetworkSetting can
        ''' compare, one case per member.
        ''' </summary>
        Protected Enum ENetworkKind As Integer
            Snmp = 0
            TcpipGeneral = 1
            Lpr = 2
            RawPort = 3
            Ipp = 4
            Ftpd = 5
            FtpClient = 6
            Http = 7
            MailSend = 8
            MailReceive = 9
            Slp = 10
            Ldap = 11
            Ssl = 12
            OpenApi = 13
            Filtering = 14
            Ntp = 15
            NetWare = 16
            AppleTalk = 17
            WindowsNetwork = 18
            TcpSocket = 19
            Bonjour = 20
        End Enum

        ''' <summary>
        ''' Library-level error codes placed in LastError, separate from the raw SDK code kept in
        ''' LastSdkError; in these methods only DEVICE_LOCK is assigned, by CreatePrivateBox when
        ''' releasing or retaking the device lock fails.
        ''' </summary>
        Public Enum ESDKLIBERROR As Integer
            NO_ERROR = 0
            CONNECT = 1
            LOGIN = 2
            BOX_CHANGE_OWNER = 3
            GET_SUPPORTFUNCTION = 4
            GETABBR = 5
            GETGROUP = 6
            GETPROGRAM = 7
            GETSCANSETTING = 8
            GETCONFIG = 9
            GETAUTH = 10
            GETAUTH_CAPA = 11
            GETAUTH_USER = 12
            GETAUTH_USER_COUNTER = 13
            GETAUTH_TRACK = 14
            GETAUTH_TRACK_COUNTER = 15
            GET_BOX_CONFIG = 16
            GET_DATETIME = 17
            GET_OPTION = 18
            GET_COUNTER_TOTAL = 19
            GET_COUNTER_SIZE = 20
            GET_OPENAPI_VERSION = 21
            GET_OPERATION_LEVEL = 22
            GET_SECURITY = 23
            GET_POWER = 24
            GET_WEEKLYTIMER = 25
            GET_WORKINGDAY = 26
            GET_NETWORKSETTING = 27
            GET_BOX = 28
            REGIST_ABBR = 29
            REGIST_GROUPABBR = 30
            REGIST_PROGRAMKEY = 31
            REGIST_SCANSETTING = 32
            SET_AUTHSETTING = 33
            SET_USERAUTH = 34
            SET_USERAUTH_COUNTER = 35
            SET_USERAUTH_COUNTER_CLEAR = 36
            SET_TRACK = 37
            SET_TRACK_COUNTER = 38
            SET_TRACK_COUNTER_CLEAR = 39
            SET_DATETIME = 40
            DEVICE_CINFIG_CONFLICT = 41
            DELETE_ABBR = 42
            DELETE_GROUP_ABBR = 43
            DELETE_PROGRAMKEY = 44
            DELETE_USER = 45
            DELETE_TRACK = 46
            CONFLICT_AUTHDATA = 47
            CONFLICT_AUTHMODE_CHANGE = 48
            CONFLICT_SECURITY_MODE = 49
            CONFLICT_MARKETAREA = 50
            CHANGE_BOX_OWNER = 51
            CREATE_BOX_PUBLIC = 52
            CREATE_BOX_PRIVATE = 53
            SAVE_BACKUP_ERROR = 54
            USER_CANCEL = 55
            DEVICE_LOCK = 56
            UNKNOWN = 57
        End Enum

    End Class
End Namespace

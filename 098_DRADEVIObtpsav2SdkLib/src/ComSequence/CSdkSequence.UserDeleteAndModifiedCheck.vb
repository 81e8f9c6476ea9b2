' Helpers for a device configuration sequence: they delete users and tracks, create public and
' private boxes, read the authentication mode and detect which settings groups differ between two
' device snapshots. Each SDK call goes through m_sdk cast to OpenApiSDKv3 and is judged by its out
' result code, where only 1 counts as success; any other code is stored in LastSdkError and logged
' through log. The comparison helpers read m_BeforeDeviceData and m_AfterDeviceData, so both must
' be filled before any of them is called. log needs m_DeviceManagementInfo and the two header
' messages set beforehand.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports System.Resources
Namespace ComSequence
  Partial Public Class CSdkSequence
    ''' <summary>
    ''' Prefix for log entries with bolSuccess True; the text is joined to the resource message with
    ''' a colon.
    ''' </summary>
    Private m_SuccessMessage As String
    ''' <summary>
    ''' Prefix for failure log entries, chosen in log when bolSuccess is False.
    ''' </summary>
    Private m_FailureMessage As String
    ''' <summary>
    ''' Supplies the host address and model name that log passes with every user log entry, so it
    ''' must be set before any method here logs.
    ''' </summary>
    Protected m_DeviceManagementInfo As CDeviceManagementInfo
    ''' <summary>
    ''' Snapshot compared against m_AfterDeviceData by the isModified helpers; a Nothing value, or a
    ''' Nothing sub-object along the read path, raises NullReferenceException there.
    ''' </summary>
    Protected m_BeforeDeviceData As CDeviceData
    ''' <summary>
    ''' Second snapshot for the isModified helpers; each helper compares one sub-object of it with
    ''' the matching sub-object of m_BeforeDeviceData.
    ''' </summary>
    Protected m_AfterDeviceData As CDeviceData

    ''' <summary>
    ''' Deletes the given users one at a time by auth number and returns True only if every delete
    ''' returned 1; Nothing or an empty collection returns True without any SDK call.
    ''' </summary>
    Protected Function DeleteUser(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
      Dim bResult As Boolean = True
      If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
        Return True
      End If
      Dim iResult As Integer
      Dim deleteFlg As cComDeleteFlg
      ' One flag structure is reused for the whole loop; only DeleteNo changes per user, so
      ' DeleteAll stays False for every call.
      deleteFlg.DeleteAll = False
      Dim bRet As Boolean
      For i As Integer = 0 To _UserInfoCollection.Count - 1
        ' Convert.ToInt16 throws if AuthNo is outside the Int16 range, which ends the method with
        ' an exception rather than a False result.
        deleteFlg.DeleteNo = Convert.ToInt16(_UserInfoCollection.Item(i).AuthUserSetting.AuthNo)
        myLogger.XmlLog("DeleteUser_In", XmlSerializeToString(deleteFlg))
        bRet = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Delete_UserAuth(deleteFlg, iResult)
        ' The loop stops at the first failing user; users deleted before it stay deleted and later
        ' users are not attempted.
        If iResult <> 1 Then
          LastSdkError = iResult
          bResult = False
          log("DeleteUser", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
          Exit For
        End If
        log("DeleteUser", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
      Next
      Return bResult
    End Function

    ''' <summary>
    ''' Deletes every user in one SDK call with DeleteAll set, and returns False with LastSdkError
    ''' set when the result code is not 1.
    ''' </summary>
    Protected Function DeleteUserAll() As Boolean
      Dim iResult As Integer
      Dim deleteFlg As cComDeleteFlg
      deleteFlg.DeleteAll = True
      deleteFlg.DeleteNo = 1L
      myLogger.XmlLog("DeleteUserAll_In", XmlSerializeToString(deleteFlg))
      Dim bRet As Boolean = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Delete_UserAuth(deleteFlg, iResult)
      If iResult = 1 Then
        log("DeleteUserAll", True)
      Else
        LastSdkError = iResult
        log("DeleteUserAll", False)
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Deletes tracks one by one by TrackID and stops at the first failure, like DeleteUser;
    ''' Nothing or empty input returns True without calling the SDK.
    ''' </summary>
    Protected Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
      Dim bResult As Boolean = True
      If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
        Return True
      End If
      Dim iResult As Integer
      Dim deleteFlg As cComDeleteFlg
      deleteFlg.DeleteAll = False
      Dim bRet As Boolean
      For i As Integer = 0 To _TrackInfoCollection.Count - 1
        deleteFlg.DeleteNo = Convert.ToInt16(_TrackInfoCollection.Item(i).TrackSetting.TrackID)
        myLogger.XmlLog("DeleteTrack_In", XmlSerializeToString(deleteFlg))
        bRet = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Delete_Track(deleteFlg, iResult)
        If iResult <> 1 Then
          LastSdkError = iResult
          bResult = False
          ' The log names the track by TrackName when it is non-empty, otherwise by TrackInfo;
          ' both branches then leave the loop.
          If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
            log("DeleteTrack", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
            Exit For
          End If
          log("DeleteTrack", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
          Exit For
        End If
        ' Same name choice on success: a Nothing or empty TrackName falls back to TrackInfo.
        If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
          log("DeleteTrack", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
        Else
          log("DeleteTrack", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
        End If
      Next
      Return bResult
    End Function

    ''' <summary>
    ''' Single SDK call that deletes all tracks; mirrors DeleteUserAll, including the fixed DeleteNo
    ''' sent with DeleteAll.
    ''' </summary>
    Protected Function DeleteTrackAll() As Boolean
      Dim iResult As Integer
      Dim deleteFlg As cComDeleteFlg
      deleteFlg.DeleteAll = True
      deleteFlg.DeleteNo = 1L
      myLogger.XmlLog("DeleteTrackAll_In", XmlSerializeToString(deleteFlg))
      Dim bRet As Boolean = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Delete_Track(deleteFlg, iResult)
      If iResult = 1 Then
        log("DeleteTrackAll", True)
      Else
        LastSdkError = iResult
        log("DeleteTrackAll", False)
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Creates one public box per list entry and writes the BoxID returned by the device back into
    ''' that entry as text.
    ''' </summary>
    Protected Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean
      Dim iResult As Integer
      Dim inData As cCreateUserBoxIPData
      inData = New cCreateUserBoxIPData()
      Dim outData As cCreateUserBoxOPData
      outData = New cCreateUserBoxOPData()
      If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
        Return True
      End If
      ' These condition, owner and attribute values are set once before the loop and shared by
      ' every create call; only BoxName changes per entry.
      inData.CreateCondition.Auto = True
      inData.CreateCondition.OverWrite = False
      inData.OwnerInf.UserType = eComUserType.Public
      inData.OwnerInf.UserName = "dummy"
      inData.OwnerInf.Password = ""
      inData.UserBoxInf.BoxID = 1L
      inData.UserBoxInf.ComInf.BoxAttribute.Category = eComBoxCategory.UserBox
      inData.UserBoxInf.ComInf.BoxAttribute.Attribute = eComBoxAttribute.Public
      inData.UserBoxInf.ComInf.BoxAttribute.Type = eComBoxType.Normal
      Dim iRet As Integer
      For i As Integer = 0 To _UserBoxList.Count - 1
        inData.UserBoxInf.ComInf.BoxName = _UserBoxList(i).ComInf.BoxName
        inData.UserBoxInf.SearchKey = eComSearchKey.Etc
        ' A fresh output object per call keeps an earlier call's BoxID from being read if the
        ' device returns nothing.
        outData = New cCreateUserBoxOPData()
        myLogger.XmlLog("CreatePublicBox_In", XmlSerializeToString(inData.UserBoxInf))
        iRet = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Create_UserBox(inData, outData, iResult)
        myLogger.XmlLog("CreatePublicBox_Out", XmlSerializeToString(outData))
        If iResult = 1 Then
          ' The entry is updated in place, so the caller's list holds the device-assigned IDs
          ' after the call; entries before a failure are already updated.
          _UserBoxList(i).BoxID = outData.BoxID.ToString()
          log("CreatePublicBox", True, inData.UserBoxInf.ComInf.BoxName)
        Else
          LastSdkError = iResult
          log("CreatePublicBox", False, inData.UserBoxInf.ComInf.BoxName)
          ' Returns at the first failure; boxes created earlier are not removed.
          Return False
        End If
      Next
      Return True
    End Function

    ''' <summary>
    ''' Creates one private box per list entry, owned by the entry's CreateInf.UserName, and
    ''' replaces each entry's BoxID with the one the device returns.
    ''' </summary>
    Protected Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList) As Boolean
      Dim iResult As Integer
      Dim inData As cCreateUserBoxIPData
      inData = New cCreateUserBoxIPData()
      Dim outData As cCreateUserBoxOPData
      outData = New cCreateUserBoxOPData()
      If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
        Return True
      End If
      inData.CreateCondition.Auto = True
      inData.CreateCondition.OverWrite = False
      inData.UserBoxInf.ComInf.BoxAttribute.Category = eComBoxCategory.UserBox
      inData.UserBoxInf.ComInf.BoxAttribute.Attribute = eComBoxAttribute.Private
      inData.UserBoxInf.ComInf.BoxAttribute.Type = eComBoxType.Normal
      Dim iRet As Integer
      For i As Integer = 0 To _UserBoxList.Count - 1
        inData.UserBoxInf.BoxID = 1L
        ' The box name sent is taken from the entry's BoxID before the method overwrites that
        ' BoxID with the returned one, so calling this twice on the same list sends the
        ' device-assigned IDs as names.
        inData.UserBoxInf.ComInf.BoxName = _UserBoxList(i).BoxID
        inData.UserBoxInf.SearchKey = eComSearchKey.Etc
        ' Owner fields are reset every iteration because each box has a different owner, unlike
        ' CreatePublicBox where the owner is fixed.
        inData.OwnerInf.UserType = eComUserType.User
        inData.OwnerInf.UserName = _UserBoxList(i).CreateInf.UserName
        inData.OwnerInf.Password = ""
        outData = New cCreateUserBoxOPData()
        myLogger.XmlLog("CreatePrivateBox_In", XmlSerializeToString(inData))
        iRet = DirectCast(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Create_UserBox(inData, outData, iResult)
        myLogger.XmlLog("CreatePrivateBox_Out", XmlSerializeToString(outData))
        If iResult = 1 Then
          _UserBoxList(i).BoxID = outData.BoxID.ToString()
          log("CreatePrivateBox", True, inData.OwnerInf.UserName)
        Else
          LastSdkError = iResult
          log("CreatePrivateBox", False, inData.OwnerInf.UserName)
          Return False
        End If
        ' After every 100th box (i = 99, 199, ...) the device lock is released and taken again;
        ' with 250 entries this happens twice, and a failure at either step sets LastError to
        ' DEVICE_LOCK and stops.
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
    ''' User authentication counts as on for UserAuth and for UserAuthAndTrack; every other mode
    ''' gives False.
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
    ''' Public use is on only when user authentication is on and AuthMode.PublicUser is non-empty
    ''' and converts to True.
    ''' </summary>
    Protected Function isPublicOn(ByVal target As CAuthSetting) As Boolean
      If Not isUserAuthOn(target) Then
        Return False
      End If
      ' The empty check runs before Convert.ToBoolean because an empty value cannot be converted.
      If target.AuthMode.PublicUser Is Nothing OrElse target.AuthMode.PublicUser.Equals("") Then
        Return False
      End If
      If Convert.ToBoolean(target.AuthMode.PublicUser) Then
        Return True
      End If
      Return False
    End Function

    ''' <summary>
    ''' Track management counts as on for TrackAccount, TrackPasswordOnly and UserAuthAndTrack, so
    ''' UserAuthAndTrack makes both this and isUserAuthOn return True.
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
    ''' Each isModified helper reads the same sub-object from both snapshots and reports a change
    ''' when Equals on the before object returns False; what counts as equal is decided by that
    ''' type's Equals.
    ''' </summary>
    Protected Function isModifiedDeviceGeneralSetting() As Boolean
      Dim afterInfo As CDeviceGeneralInfo
      Dim beforeInfo As CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares the Admin part of the permanent settings between the two snapshots.
    ''' </summary>
    Protected Function isModifiedAdminPermanentSetting() As Boolean
      Dim afterInfo As CAdmin
      Dim beforeInfo As CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares SystemPermanentSetting between the two snapshots.
    ''' </summary>
    Protected Function isModifiedSystemSetting() As Boolean
      Dim afterInfo As CSystemPermanentSetting
      Dim beforeInfo As CSystemPermanentSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares the permanent Fax settings between the two snapshots.
    ''' </summary>
    Protected Function isModifiedFaxSetting() As Boolean
      Dim afterInfo As CPermanentFax
      Dim beforeInfo As CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares the permanent Power settings between the two snapshots.
    ''' </summary>
    Protected Function isModifiedPowerSetting() As Boolean
      Dim afterInfo As CPower
      Dim beforeInfo As CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares the permanent Scan settings between the two snapshots.
    ''' </summary>
    Protected Function isModifiedScanSetting() As Boolean
      Dim afterInfo As CScan
      Dim beforeInfo As CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares the permanent WeeklyTimer settings between the two snapshots.
    ''' </summary>
    Protected Function isModifiedWeeklyTimerSetting() As Boolean
      Dim afterInfo As CWeeklyTimer
      Dim beforeInfo As CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares WorkingDaySetting between the two snapshots.
    ''' </summary>
    Protected Function isModifiedWorkingDaySetting() As Boolean
      Dim afterInfo As CWorkingDaySetting
      Dim beforeInfo As CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares the whole network setting object; the overload below narrows the check to one
    ''' protocol group.
    ''' </summary>
    Protected Function isModifiedNetworkSetting() As Boolean
      Dim afterInfo As CDeviceNetworkSetting
      Dim beforeInfo As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
      Dim bModified As Boolean = Not beforeInfo.Equals(afterInfo)
      Return bModified
    End Function

    ''' <summary>
    ''' Compares only the network sub-setting chosen by kind, so a change in one group does not mark
    ''' the others modified.
    ''' </summary>
    Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
      Dim afterInfo As CDeviceNetworkSetting
      Dim beforeInfo As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
      afterInfo = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
      Dim bModified As Boolean
      ' A kind value with no matching Case leaves bModified at its default False.
      Select Case kind
        Case ENetworkKind.Snmp
          bModified = Not beforeInfo.Snmp.Equals(afterInfo.Snmp)
        Case ENetworkKind.TcpipGeneral
          bModified = Not beforeInfo.TcpipGeneral.Equals(afterInfo.TcpipGeneral)
        Case ENetworkKind.Lpr
          bModified = Not beforeInfo.Lpr.Equals(afterInfo.Lpr)
        Case ENetworkKind.RawPort
          bModified = Not beforeInfo.RawPort.Equals(afterInfo.RawPort)
        Case ENetworkKind.Ipp
          bModified = Not beforeInfo.Ipp.Equals(afterInfo.Ipp)
        Case ENetworkKind.Ftpd
          bModified = Not beforeInfo.Ftpd.Equals(afterInfo.Ftpd)
        Case ENetworkKind.FtpClient
          bModified = Not beforeInfo.FtpClient.Equals(afterInfo.FtpClient)
        Case ENetworkKind.Http
          bModified = Not beforeInfo.Http.Equals(afterInfo.Http)
        Case ENetworkKind.MailSend
          bModified = Not beforeInfo.MailSend.Equals(afterInfo.MailSend)
        Case ENetworkKind.MailReceive
          bModified = Not beforeInfo.MailReceive.Equals(afterInfo.MailReceive)
        Case ENetworkKind.Slp
          bModified = Not beforeInfo.Slp.Equals(afterInfo.Slp)
        Case ENetworkKind.Ldap
          bModified = Not beforeInfo.Ldap.Equals(afterInfo.Ldap)
        Case ENetworkKind.Ssl
          bModified = Not beforeInfo.Ssl.Equals(afterInfo.Ssl)
        Case ENetworkKind.OpenApi
          ' OpenApi and Filtering map to the OpenApiSetting and IPFiltering properties rather than
          ' to properties with the enum member's name.
          bModified = Not beforeInfo.OpenApiSetting.Equals(afterInfo.OpenApiSetting)
        Case ENetworkKind.Filtering
          bModified = Not beforeInfo.IPFiltering.Equals(afterInfo.IPFiltering)
        Case ENetworkKind.Ntp
          bModified = Not beforeInfo.Ntp.Equals(afterInfo.Ntp)
        Case ENetworkKind.NetWare
          bModified = Not beforeInfo.NetWare.Equals(afterInfo.NetWare)
        Case ENetworkKind.AppleTalk
          bModified = Not beforeInfo.AppleTalk.Equals(afterInfo.AppleTalk)
        Case ENetworkKind.WindowsNetwork
          bModified = Not beforeInfo.WindowsNetwork.Equals(afterInfo.WindowsNetwork)
        Case ENetworkKind.TcpSocket
          bModified = Not beforeInfo.TcpSocket.Equals(afterInfo.TcpSocket)
        Case ENetworkKind.Bonjour
          bModified = Not beforeInfo.Bonjour.Equals(afterInfo.Bonjour)
      End Select
      Return bModified
    End Function

    ''' <summary>A success entry (as log(sResourceID, True)).</summary>
    Protected Sub log(ByVal sResourceID As String)
      log(sResourceID, True)
    End Sub

    ''' <summary>
    ''' Writes a user log entry whose text is the success or failure header, a colon, then the
    ''' resource message for sResourceID formatted with param.
    ''' </summary>
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param As Object())
      Dim sMessage As String
      Dim sLevel As String
      Dim sFormat As String
      Dim sHeader As String
      If bolSuccess Then
        sHeader = m_SuccessMessage
      Else
        sHeader = m_FailureMessage
      End If
      sFormat = CResourceUtility.GetResourceMessage(sResourceID)
      ' With no parameters the resource text is used as is, so braces in it are never read as
      ' format placeholders.
      If param Is Nothing OrElse param.Length = 0 Then
        sMessage = sFormat
      Else
        ' The param array fills {0}, {1}, and so on; for example a resource text "Deleted {0}"
        ' with param "user01" becomes "Deleted user01", and the result is then prefixed with the
        ' header.
        sMessage = String.Format(sFormat, param)
      End If
      sMessage = sHeader & ":" & sMessage
      ' Level "I" marks a success entry and "E" a failure entry.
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
    ''' Returns an XmlSerializer per type and root namespace, reusing one from SerializerChache when
    ''' the key already exists.
    ''' </summary>
    Private Shared Function GetSerializer(ByVal _targetType As Type, Optional ByVal sRootNameSpace As String = "") As XmlSerializer
      Dim serializer As XmlSerializer
      ' The key joins the type's full name and the namespace, so the same type with an empty and
      ' with a non-empty namespace gets two separate cache entries.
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
    ''' Selects which property of CDeviceNetworkSetting the kind overload of
    ''' isModifiedNetworkSetting compares.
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
    ''' Library-level error codes; CreatePrivateBox sets DEVICE_LOCK when the lock cannot be
    ''' released or retaken, while SDK result codes go to LastSdkError instead.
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

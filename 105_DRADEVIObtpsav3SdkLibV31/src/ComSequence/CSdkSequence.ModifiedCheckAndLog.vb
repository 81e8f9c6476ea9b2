' Creates private user boxes on a device through m_sdk, compares sections of a before and an after
' device-settings snapshot, tests authentication modes, and writes user-log lines for the
' CSdkSequence sequence class. CreatePrivateBox walks a box list in order. For each record it
' creates a box, renames the box to its new number, writes that number back into the record, and
' logs the outcome through log. Failures go to LastSdkError or LastError. The isModified functions
' read m_BeforeDeviceData and m_AfterDeviceData, so both snapshots must be loaded before any of
' them is called. GetSerializer keeps XmlSerializer instances in SerializerChache, so each pair of
' type and root namespace is built once.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger

Namespace ComSequence
    Partial Public Class CSdkSequence



#Region "プロパティ"

#End Region

#Region "メソッド"

#Region "プライベートボックス"

        ''' <summary>
        ''' Creates one private box per record in _UserBoxList and returns True only when every
        ''' record was both created and renamed. The first failure returns False at once, and
        ''' records handled before it keep their updated BoxID.
        ''' </summary>
        Protected Function CreatePrivateBox(ByVal _UserBoxList As DataObjectV31.Device.Box.CUserBoxList) As Boolean
            Dim iSdkError As Integer
            Dim stCreateBoxData As New cCreateUserBoxIPData
            Dim stChangeBoxNameIPData As cChangeBoxNameIPData
            Dim stCreateBoxOPData As New cCreateUserBoxOPData
            Dim iRet As Integer

            ' A null or empty list needs no SDK call and counts as success.
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If

            ' Category, attribute, type and track IDs are set once because the same input object
            ' is reused for every record; only the per-record fields are rewritten inside the
            ' loop.
            stCreateBoxData.CreateCondition.Auto = True
            stCreateBoxData.CreateCondition.OverWrite = False
            stCreateBoxData.UserBoxInf.ComInf.BoxAttribute.Category = eComBoxCategory.COM_BOX_CATEGORY_P_BOX
            stCreateBoxData.UserBoxInf.ComInf.BoxAttribute.Attribute = eComBoxAttribute.COM_BOX_ATTRIBUTE_CREATE
            stCreateBoxData.UserBoxInf.ComInf.BoxAttribute.Type = eComBoxType.COM_BOX_TYPE_USER
            stCreateBoxData.OwnerInf.TrackID = 1
            stCreateBoxData.UserBoxInf.TrackID = 1

            For i As Integer = 0 To _UserBoxList.Count - 1
                ' Per-record fields: BoxID is reset to 1 and the record's BoxID text is sent as
                ' the box name. The owner is a general user named by the record's
                ' CreateInf.UserName, searched by private user name.
                stCreateBoxData.UserBoxInf.BoxID = 1
                stCreateBoxData.UserBoxInf.ComInf.BoxName = _UserBoxList(i).BoxID
                stCreateBoxData.UserBoxInf.SearchKey = eComSearchKey.COM_SKEY_PUSERNAME
                stCreateBoxData.OwnerInf.UserType = eComUserType.COM_USER_TYPE_GENERAL
                stCreateBoxData.OwnerInf.UserName = _UserBoxList(i).CreateInf.UserName
                stCreateBoxData.OwnerInf.Password = ""
                stCreateBoxData.OwnerInf.ServerIndex = 1

                'すでに作想定がないので、ドキュメントユーザーBOXを作成 
                stCreateBoxOPData = New cCreateUserBoxOPData
                ' A fresh output object is made for each record just above, so a BoxID left from
                ' the previous record cannot be read again; the input and output are logged around
                ' the SDK call.
                myLogger.XmlLog("CreatePrivateBox_In", XmlSerializeToString(stCreateBoxData))

                ' The SDK reports its outcome through iSdkError, which the checks below read; the
                ' new box's number is read from stCreateBoxOPData.BoxID afterwards.
                iRet = m_sdk.Create_UserBox(stCreateBoxData, stCreateBoxOPData, iSdkError)

                myLogger.XmlLog("CreatePrivateBox_Out", XmlSerializeToString(stCreateBoxOPData))

                ' Only an iSdkError of 1 counts as success, here and at the rename step. Any other
                ' value is stored in LastSdkError, logged as a failure with the owner's user name,
                ' and ends the method with False.
                If iSdkError = 1 Then
                    '--------------- ボックス名称変更 
                    'Change_BoxNameに渡すデータを設定 
                    stChangeBoxNameIPData.BoxID = stCreateBoxOPData.BoxID
                    ' The new box is renamed to its device-assigned number as text; e.g. a
                    ' returned BoxID of 42 gives the name "42", and once the rename succeeds the
                    ' record's BoxID also becomes "42".
                    stChangeBoxNameIPData.NewBoxName = Convert.ToString(stChangeBoxNameIPData.BoxID)

                    myLogger.XmlLog("Change_BoxName_In", XmlSerializeToString(stChangeBoxNameIPData))
                    iRet = m_sdk.Change_BoxName(stChangeBoxNameIPData, iSdkError)

                    ' On rename success the record's BoxID is overwritten with the new number, so
                    ' after the call the list records hold the device-assigned IDs, and a success
                    ' line naming the owner is logged.
                    If iSdkError = 1 Then
                        '--------------- プライベートBOX管理レコードの更新 
                        'BoxIDの更新 
                        _UserBoxList(i).BoxID = stCreateBoxOPData.BoxID.ToString()
                        'プライベートBOXの1件ログを出力 [ ユーザー名：(ユーザー名) ]
                        log("CreatePrivateBox", True, stCreateBoxData.OwnerInf.UserName)
                    Else
                        ' When the rename fails the record keeps its old BoxID, even though the
                        ' create step above reported success.
                        LastSdkError = iSdkError
                        'プライベートBOXの1件ログを出力 [ ユーザー名：(ユーザー名) ]
                        log("CreatePrivateBox", False, stCreateBoxData.OwnerInf.UserName)
                        Return False
                    End If
                Else
                    LastSdkError = iSdkError
                    'プライベートBOXの1件ログを出力 [ ユーザー名：(ユーザー名) ]
                    log("CreatePrivateBox", False, stCreateBoxData.OwnerInf.UserName)
                    Return False
                End If
                '-- 100件ごとにIN/OUT 
                If (i + 1) Mod 100 = 0 Then
                    '-- BOXは内部ロックをかけない 
                    If Not ExitDeviceLock() Then
                        ' After every 100th record (i = 99, 199, and so on) the device lock is
                        ' released and then taken again, so the caller is expected to hold the
                        ' lock on entry. A failure at either step sets LastError to DEVICE_LOCK
                        ' and returns False.
                        LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                    If Not EnterDeviceLock() Then
                        ' Reached only after the exit above succeeded, so a failure here returns
                        ' without the lock being taken again by this method.
                        LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                End If
            Next
            ' Reached only when every record passed both the create and the rename step.
            Return True
        End Function
#End Region


#Region "AuthModeの取得"

        ''' <summary>
        ''' True for the UserAuth and UserAuthAndTrack simple modes; every other mode, including the
        ''' track-only ones, gives False.
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As UserAuth.CAuthSetting) As Boolean

            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            End If

            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Public-user access counts as on only when user authentication is on and
        ''' AuthMode.PublicUser holds text that Convert.ToBoolean reads as True, such as "True" or
        ''' "true". Nothing gives False, and text that is not a Boolean literal makes
        ''' Convert.ToBoolean throw a FormatException instead of returning False.
        ''' </summary>
        Protected Function isPublicOn(ByVal target As UserAuth.CAuthSetting) As Boolean
            If isUserAuthOn(target) Then

                If target.AuthMode.PublicUser Is Nothing Then
                    Return False
                End If

                If target.AuthMode.PublicUser.Equals("") Then
                    Return False
                End If

                If Convert.ToBoolean(target.AuthMode.PublicUser) Then
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack, so UserAuthAndTrack makes
        ''' both this check and isUserAuthOn return True.
        ''' </summary>
        Protected Function isTrackManagementOn(ByVal target As UserAuth.CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return True
            End If

            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            End If

            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If

            Return False
        End Function

#End Region

#Region "AdminSetting系設定の更新判定"

        ''' <summary>
        ''' Each isModified function reads the same section from both snapshots and returns True
        ''' when they differ. The result follows that section type's Equals, which is reference
        ''' equality unless the type overrides it. A Nothing section in the before snapshot raises
        ''' NullReferenceException.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim bfData As AdminSetting.DetailInfo.CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim afData As AdminSetting.DetailInfo.CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        Protected Function isModifiedAdminPermanentSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim afData As AdminSetting.Permanent.CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        ''' <summary>
        ''' Compares the whole SystemPermanentSetting section, so a change to any field inside it
        ''' makes the result True.
        ''' </summary>
        Protected Function isModifiedSystemSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CSystemPermanentSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting
            Dim afData As AdminSetting.Permanent.CSystemPermanentSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        Protected Function isModifiedFaxSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim afData As AdminSetting.Permanent.CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        Protected Function isModifiedPowerSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim afData As AdminSetting.Permanent.CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        Protected Function isModifiedScanSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim afData As AdminSetting.Permanent.CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim afData As AdminSetting.Permanent.CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim afData As AdminSetting.Permanent.CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        Protected Function isModifiedReferLicenceSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim afData As AdminSetting.Permanent.CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

        ''' <summary>
        ''' Compares the entire NetworkSetting section at once; the overload below tests one
        ''' protocol sub-section instead.
        ''' </summary>
        Protected Function isModifiedNetworkSetting() As Boolean
            Dim bfData As AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim afData As AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function
        ''' <summary>
        ''' Compares only the network sub-section chosen by kind. Each of the 23 ENetworkKind
        ''' members has its own case. A value outside the enum matches none of them and leaves
        ''' blnRet at its default of False.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
            Dim blnRet As Boolean

            Dim bfData As AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim afData As AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Select Case kind
                Case ENetworkKind.Snmp
                    blnRet = Not bfData.Snmp.Equals(afData.Snmp)
                Case ENetworkKind.TcpipGeneral
                    blnRet = Not bfData.TcpipGeneral.Equals(afData.TcpipGeneral)
                Case ENetworkKind.Lpr
                    blnRet = Not bfData.Lpr.Equals(afData.Lpr)
                Case ENetworkKind.RawPort
                    blnRet = Not bfData.RawPort.Equals(afData.RawPort)
                Case ENetworkKind.Ipp
                    blnRet = Not bfData.Ipp.Equals(afData.Ipp)
                Case ENetworkKind.Ftpd
                    blnRet = Not bfData.Ftpd.Equals(afData.Ftpd)
                Case ENetworkKind.FtpClient
                    blnRet = Not bfData.FtpClient.Equals(afData.FtpClient)
                Case ENetworkKind.Http
                    blnRet = Not bfData.Http.Equals(afData.Http)
                Case ENetworkKind.MailSend
                    blnRet = Not bfData.MailSend.Equals(afData.MailSend)
                Case ENetworkKind.MailReceive
                    blnRet = Not bfData.MailReceive.Equals(afData.MailReceive)
                Case ENetworkKind.Slp
                    blnRet = Not bfData.Slp.Equals(afData.Slp)
                Case ENetworkKind.Ldap
                    blnRet = Not bfData.Ldap.Equals(afData.Ldap)
                Case ENetworkKind.Ssl
                    blnRet = Not bfData.Ssl.Equals(afData.Ssl)
                Case ENetworkKind.OpenApi
                    ' Two kinds map to differently named properties: OpenApi reads OpenApiSetting,
                    ' and Filtering below reads IPFiltering.
                    blnRet = Not bfData.OpenApiSetting.Equals(afData.OpenApiSetting)
                Case ENetworkKind.Filtering
                    blnRet = Not bfData.IPFiltering.Equals(afData.IPFiltering)
                Case ENetworkKind.Ntp
                    blnRet = Not bfData.Ntp.Equals(afData.Ntp)
                Case ENetworkKind.NetWare
                    blnRet = Not bfData.NetWare.Equals(afData.NetWare)
                Case ENetworkKind.AppleTalk
                    blnRet = Not bfData.AppleTalk.Equals(afData.AppleTalk)
                Case ENetworkKind.WindowsNetwork
                    blnRet = Not bfData.WindowsNetwork.Equals(afData.WindowsNetwork)
                Case ENetworkKind.TcpSocket
                    blnRet = Not bfData.TcpSocket.Equals(afData.TcpSocket)
                Case ENetworkKind.Bonjour
                    blnRet = Not bfData.Bonjour.Equals(afData.Bonjour)

                Case ENetworkKind.MailReceiveSmtp
                    blnRet = Not bfData.MailReceiveSmtp.Equals(afData.MailReceiveSmtp)
                Case ENetworkKind.Smime
                    blnRet = Not bfData.Smime.Equals(afData.Smime)
            End Select

            Return blnRet
        End Function

#End Region


#Region "TSI設定の更新判定"

        ''' <summary>
        ''' Compares PermanentSetting.Tsi of both snapshots the same way as the admin-setting
        ''' checks.
        ''' </summary>
        Protected Function isModifiedTsiSetting() As Boolean
            Dim bfData As AdminSetting.Permanent.CTsi = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim afData As AdminSetting.Permanent.CTsi = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            Dim blnRet As Boolean = Not bfData.Equals(afData)

            Return blnRet
        End Function

#End Region

#Region "ログ出力"
        '-- PSL v2.3での旧ログメソッドはすべて削除 
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
            ' Builds a line made of the success or failure prefix, a colon, and the resource text
            ' named by sResourceID, then sends it to myLogger.UserLog with the device host address
            ' and model name. For example, log("CreatePrivateBox", False, "user1") fills {0} of
            ' that resource text with "user1" and puts m_FailureMessage in front.
            Dim sMsg As String                           ''-- ログメッセージ 
            Dim sResMsg As String                        ''-- メッセージリソース 
            Dim sResPre As String                        ''-- ヘッダーメッセージリソース 
            Dim sLevel As String                         ''-- ログレベル 

            '-- 間接ログの[はじめに]メッセージ取得 
            If bolSuccess Then
                sResPre = m_SuccessMessage
            Else
                sResPre = m_FailureMessage
            End If

            sResMsg = CResourceUtility.GetResourceMessage(sResourceID)

            ' The resource text is treated as a composite format string only when arguments are
            ' passed, so with no arguments any braces in it stay literal. With arguments, a
            ' placeholder index beyond the supplied count makes String.Format throw a
            ' FormatException.
            If param Is Nothing OrElse param.Length = 0 Then
                sMsg = sResMsg
            Else
                sMsg = String.Format(sResMsg, param)
            End If

            sMsg = sResPre + ":" + sMsg
            '-- ログレベル設定 
            sLevel = "I"
            ' The level is "E" exactly when bolSuccess is False, matching the choice of prefix
            ' above; otherwise it stays "I".
            If Not bolSuccess Then
                sLevel = "E"
            End If
            If Not ((sMsg Is Nothing) OrElse (sMsg.Equals(""))) Then
            End If

            '-- ログ出力実装Ver3.0 2013/01/09 
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMsg, sLevel)

        End Sub
#End Region

#Region "XMLシリアライズ"
        Protected Overloads Shared Function XmlSerializeToString(ByVal target As Object) As String
            Return ""
        End Function

        ''' <summary>
        ''' Returns a cached XmlSerializer for the type and optional root namespace, building it
        ''' only on the first request. The key is the type's FullName, a colon, and the namespace,
        ''' so System.String is keyed "System.String:" with no namespace and "System.String:ns1"
        ''' with namespace ns1.
        ''' </summary>
        Private Shared Function GetSerializer(ByVal _targetType As Type, Optional ByVal sRootNameSpace As String = "") As XmlSerializer
            Dim serializer As XmlSerializer
            Dim sKey As String = _targetType.FullName + ":" + sRootNameSpace

            If SerializerChache.Contains(sKey) Then
                serializer = CType(SerializerChache(sKey), XmlSerializer)
            ElseIf sRootNameSpace.Equals("") Then
                serializer = New XmlSerializer(_targetType)
                SerializerChache(sKey) = serializer
            Else
                serializer = New XmlSerializer(_targetType, sRootNameSpace)
                SerializerChache(sKey) = serializer
            End If

            Return serializer
        End Function

#End Region

#End Region


#Region "XMLシリアライザーキャッシュ"
#End Region

        '-- ネットワーク設定種別 
        Protected Enum ENetworkKind
            ''' <summary>
            ''' Selects which NetworkSetting sub-section the isModifiedNetworkSetting(kind) overload
            ''' compares; a new member needs a matching Case there, otherwise that overload returns
            ''' False for it.
            ''' </summary>
            Snmp
            TcpipGeneral
            Lpr
            RawPort
            Ipp
            Ftpd
            FtpClient
            Http
            MailSend
            MailReceive
            Slp
            Ldap
            Ssl
            OpenApi
            Filtering
            Ntp
            NetWare
            AppleTalk
            WindowsNetwork
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime

        End Enum

        '-- SDKライブラリエラー種別 
        Public Enum ESDKLIBERROR
            ''' <summary>
            ''' Members take implicit values counting from 0 in declaration order, so NO_ERROR is 0
            ''' and inserting a member shifts the value of every later one.
            ''' </summary>
            NO_ERROR
            CONNECT
            LOGIN
            BOX_CHANGE_OWNER
            GET_SUPPORTFUNCTION
            GETABBR
            GETGROUP
            GETPROGRAM
            GETSCANSETTING
            GETFILESAMP
            GETHEADERFOTTER
            GETCONFIG
            GETAUTH
            GETAUTH_CAPA
            GETAUTH_USER
            GETAUTH_USERAUTHDATA
            GETAUTH_DEVICESETTING
            GETAUTH_USER_COUNTER
            GETAUTH_TRACK
            GETAUTH_TRACK_COUNTER
            GET_BOX_CONFIG
            GET_DATETIME
            GET_OPTION
            GET_COUNTER_TOTAL
            GET_COUNTER_SIZE
            GET_OPENAPI_VERSION
            GET_OPERATION_LEVEL
            GET_SECURITY
            GET_POWER
            GET_WEEKLYTIMER
            GET_WORKINGDAY
            GET_REFERLICENCESETTING
            GET_NETWORKSETTING
            GET_BOX
            REGIST_ABBR
            REGIST_GROUPABBR
            REGIST_PROGRAMKEY
            REGIST_SCANSETTING
            SET_AUTHSETTING
            SET_AUTHDEVICESETTING
            SET_USERAUTH
            SET_USERAUTH_COUNTER
            SET_USERAUTH_COUNTER_CLEAR
            SET_USERAUTH_DATA
            DELETE_USERAUTH_DATA
            SET_TRACK
            SET_TRACK_COUNTER
            SET_TRACK_COUNTER_CLEAR
            SET_DATETIME
            SET_REFERLICENCESETTING
            DEVICE_CINFIG_CONFLICT
            DELETE_ABBR
            DELETE_GROUP_ABBR
            DELETE_PROGRAMKEY
            DELETE_USER
            DELETE_TRACK
            CONFLICT_AUTHDATA
            CONFLICT_AUTHSERVER
            CONFLICT_AUTHMODE_CHANGE
            CONFLICT_SECURITY_MODE
            CONFLICT_MARKETAREA
            CHANGE_BOX_OWNER
            CREATE_BOX_PUBLIC
            CREATE_BOX_PRIVATE
            SAVE_BACKUP_ERROR
            USER_CANCEL
            ''' <summary>
            ''' Assigned to LastError by CreatePrivateBox when releasing or retaking the device lock
            ''' fails.
            ''' </summary>
            DEVICE_LOCK
            NOT_SUPPORT_DEVICE
            ''' <summary>
            ''' As the last member, its value equals the number of members declared before it.
            ''' </summary>
            UNKNOWN
        End Enum

    End Class
End Namespace

' Holds one device's authentication and account-tracking settings as a tree of Parameter
' sub-objects, serialized under the XML type name AuthSetting, together with edit-state flags for
' the device data and for three server-side parts. Copy and Equals walk the same sub-objects, so a
' field left out of one of them is either not duplicated or not compared. AuthenticateMode,
' SimpleAuthenticateMode and SimpleAuthenticateMode_MideVan read only AuthMode.AuthType,
' AuthMode.MiddleServerUse and TrackMode.TrackType, and classify them into enum states at three
' levels of detail. SimpleTrackMode and IsSameAuthModeForDetailWrite build on
' SimpleAuthenticateMode, and these derived properties are XmlIgnore, so they are recomputed
' rather than stored.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine

Namespace UserAuth

    ''' <summary>
    ''' デバイスの認証・部門管理設定情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType("AuthSetting")>
    Public Class CAuthSetting


        ''' <summary>
        ''' Edit state of the device-side data, starting as Registered and tested by IsError and
        ''' IsEdited. Equals does not compare it, so two settings that differ only in this flag are
        ''' still equal.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        '''  認証モード:共通モード管理設定(UserAuthentication/System/ExtendTray/Information/AuthenticationInfoOnStartup)相当
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommonMode() As Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As Parameter.CCommonMode)
                myCommonMode = Value
            End Set
        End Property
        ''' <summary>
        ''' Every sub-object field starts with a fresh instance, so the getters return a real object
        ''' unless a caller assigns Nothing. Copy, Equals and the mode properties dereference these
        ''' fields without any check.
        ''' </summary>
        Private myCommonMode As Parameter.CCommonMode = New Parameter.CCommonMode()

        ''' <summary>
        '''  認証モード設定(UserAuthentication/System/ExtendTray/Setting参照）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthMode() As Parameter.CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As Parameter.CAuthMode)
                myAuthMode = Value
            End Set
        End Property
        ''' <summary>
        ''' AuthType and MiddleServerUse on this object, together with TrackMode.TrackType, decide
        ''' every mode property; its server fields are what IsSameServerSetting compares.
        ''' </summary>
        Private myAuthMode As Parameter.CAuthMode = New Parameter.CAuthMode

        ''' <summary>
        ''' トラックモード設定及び部門管理(Account/AccountTrack)設定
        ''' (UserAuthentication/Function/Configuration[@category="Account"]　「AccountCN」公開含む)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackMode() As Parameter.CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As Parameter.CTrackMode)
                myTrackMode = Value
            End Set
        End Property
        ''' <summary>
        ''' TrackType on this object is read by all mode properties and is also rewritten by the
        ''' TrackWithAuthentication setter, which replaces it with OnWithUserAuthentication or
        ''' AccountPassword.
        ''' </summary>
        Private myTrackMode As Parameter.CTrackMode = New Parameter.CTrackMode

        'ユーザ認証機能が使用する関数(ユーザリストの公開/非公開)の設定（UserAuthentication/Function/Configuration[@category="AuthenticationInfo]）
        Public Property PublicUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Equals compares this object only under its public-user condition, so differences held
        ''' here can be invisible to Equals.
        ''' </summary>
        Private myPublicUserSetting As Parameter.CAuthUserSetting = New Parameter.CAuthUserSetting

        '認証(Account(C-Slot):AuthenticationDevice,名称はMarketingに合わせ認証(Account/C-Slot))
        '部門管理(Account/AccountTrack)設定
        '(UserAuthentication/Function/Configuration[@category="Account"]　「AccountCN」公開は含まない)
        Public Property UserAndTrack() As Parameter.CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal Value As Parameter.CUserAndTrack)
                myUserAndTrack = Value
            End Set
        End Property
        ''' <summary>
        ''' Unlike PublicUserSetting, this object is always both copied and compared by Copy and
        ''' Equals.
        ''' </summary>
        Private myUserAndTrack As Parameter.CUserAndTrack = New Parameter.CUserAndTrack

        '認証と印刷の設定（UserAuthentication/Function/Configuration[@category="User"]　「TrustedPrint」「PublicUserReturn」「IdleTimeOut」）
        Public Property AuthAndPrintSetting() As Parameter.CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal Value As Parameter.CAuthAndPrintSetting)
                myAuthAndPrintSetting = Value
            End Set
        End Property
        Private myAuthAndPrintSetting As Parameter.CAuthAndPrintSetting = New Parameter.CAuthAndPrintSetting

        ''' <summary>
        ''' Values meant for BoxOperation; the property itself accepts any string, and Equals
        ''' compares it with case-sensitive String.Equals.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"

        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal Value As String)
                myBoxOperation = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to BoxOperation_Public. Copy assigns the same string reference, which is fine
        ''' for sharing because .NET strings are immutable.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public

        'PrintEasyAuthentication関連データ(ccp.xml)
        Public Property PrintEasyAuthentication() As Parameter.CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(ByVal Value As Parameter.CPrintEasyAuthentication)
                myPrintEasyAuthentication = Value
            End Set
        End Property
        Private myPrintEasyAuthentication As Parameter.CPrintEasyAuthentication = New Parameter.CPrintEasyAuthentication

        'AuthDataSearch関連データ
        Public Property AuthDataSearch() As Parameter.CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal Value As Parameter.CAuthDataSearch)
                myAuthDataSearch = Value
            End Set
        End Property
        Private myAuthDataSearch As Parameter.CAuthDataSearch = New Parameter.CAuthDataSearch

        Public Sub New()
            ' Field initializers run right after this base call, so a new instance already holds
            ' default sub-objects and all four flags at Registered.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インスタンスを複製します。
        ''' </summary>
        ''' <returns>複製したインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthSetting
            ' Each sub-object is replaced by the result of its own Copy call rather than by the
            ' shared reference. A Nothing sub-object throws here.
            Dim mineCopy As New CAuthSetting
            ' The three server flags are copied as well; ServerDetailEditFlag and
            ' ServerDownEditFlag are XmlIgnore and would not survive an XML round trip, but Copy
            ' carries them over.
            With mineCopy
                .EditFlag = Me.EditFlag
                .CommonMode = Me.CommonMode.Copy
                .AuthMode = Me.AuthMode.Copy
                .TrackMode = Me.TrackMode.Copy
                .PublicUserSetting = Me.PublicUserSetting.Copy
                .UserAndTrack = Me.UserAndTrack.Copy
                .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
                ' BoxOperation is a string, so it is assigned directly rather than copied.
                .BoxOperation = Me.BoxOperation
                .PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
                .AuthDataSearch = Me.AuthDataSearch.Copy
                .ServerEditFlag = Me.ServerEditFlag
                .ServerDetailEditFlag = Me.ServerDetailEditFlag
                .ServerDownEditFlag = Me.ServerDownEditFlag
            End With
            ' The result shares no sub-object with this instance as long as each sub-object's Copy
            ' returns a new object.
            Return mineCopy
        End Function

        '    引数のデータオブジェクトを比較します
        '    戻り値:同じ場合True,異なる場合は False
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Passing Nothing throws a NullReferenceException on the first access to .CommonMode.
            ' EditFlag and the three server flags are not compared, so the result reflects
            ' settings content only. Checking stops at the first sub-object that differs.
            With objInfo
                If Not (CommonMode.Equals(.CommonMode)) Then Return False
                If Not (AuthMode.Equals(.AuthMode)) Then Return False
                If Not (TrackMode.Equals(.TrackMode)) Then Return False
                ' PublicUserSetting counts only when this instance's AuthMode.IsPublicUser is true
                ' and the other instance's AuthType is Device, DeviceAndServer or
                ' DeviceAndExtServer. The two conditions come from different instances, so
                ' a.Equals(b) and b.Equals(a) can disagree. Example: this side public-user and the
                ' other side Server means public-user settings are skipped.
                If AuthMode.IsPublicUser AndAlso (.AuthMode.AuthType = "Device" OrElse .AuthMode.AuthType = "DeviceAndServer" OrElse .AuthMode.AuthType = "DeviceAndExtServer") Then
                    If Not (PublicUserSetting.Equals(.PublicUserSetting)) Then Return False
                End If
                If Not (UserAndTrack.Equals(.UserAndTrack)) Then Return False
                If Not (AuthAndPrintSetting.Equals(.AuthAndPrintSetting)) Then Return False
                ' String.Equals here is ordinal and case-sensitive, so "public" and "Public" count
                ' as different.
                If Not (BoxOperation.Equals(.BoxOperation)) Then Return False
                If Not (PrintEasyAuthentication.Equals(.PrintEasyAuthentication)) Then Return False
                If Not (AuthDataSearch.Equals(.AuthDataSearch)) Then Return False
            End With
            ' Reached only when every compared part matched.
            Return True
        End Function

        ''' <summary>
        ''' Edit state of the server-side part; unlike the detail and down flags below, its property
        ''' has no XmlIgnore, so it is serialized with the object.
        ''' </summary>
        Private myServerEditFlag As EEditFlag = EEditFlag.Registered

        Public Property ServerEditFlag() As EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Track With 運用時にビットを別の意味として保持できるように
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Produces the text "True" or "False" from Boolean.ToString. With AuthType None
                ' the answer is always "False"; otherwise it is "True" for
                ' OnWithUserAuthentication or UserSelect. Example: AuthType Device with TrackType
                ' UserSelect gives "True", while AuthType None with the same TrackType gives
                ' "False".
                If AuthMode.AuthType.Equals("None") Then
                    Return False.ToString()
                Else
                    If Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse Me.TrackMode.TrackType.Equals("UserSelect") Then
                        Return True.ToString()
                    Else
                        Return False.ToString()
                    End If
                End If
            End Get
            Set(ByVal Value As String)
                ' The setter leaves TrackType unchanged when user authentication is off or
                ' tracking is None or Password, so an assignment in those states is dropped
                ' without any error.
                If AuthMode.AuthType.Equals("None") Then
                    Return
                End If
                If Me.TrackMode.TrackType.Equals("None") Then
                    Return
                End If
                If Me.TrackMode.TrackType.Equals("Password") Then
                    Return
                End If

                ' Convert.ToBoolean accepts "True" or "False" in any letter case and turns Nothing
                ' into False; other text throws FormatException. Writing False while TrackType is
                ' UserSelect turns it into AccountPassword, so the getter then reports "False".
                If Convert.ToBoolean(Value) Then
                    Me.TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    Me.TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool turns the getter's "True"/"False" text back into a Boolean, so this always
                ' agrees with TrackWithAuthentication.
                Return CBool(Me.TrackWithAuthentication)
            End Get
        End Property

        ''' <summary>
        ''' Edit state of the server detail part. Its property is XmlIgnore, so a deserialized
        ''' instance always starts here at Registered.
        ''' </summary>
        Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered

        <XmlIgnore()> Public Property ServerDetailEditFlag() As EEditFlag

            Get
                Return myServerDetailEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myServerDetailEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Edit state of the server down part; like the detail flag it is not serialized and
        ''' restarts at Registered after deserialization.
        ''' </summary>
        Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered
        <XmlIgnore()> Public Property ServerDownEditFlag() As EEditFlag
            Get
                Return myServerDownEditFlag
            End Get

            Set(ByVal value As EEditFlag)
                myServerDownEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 認証モード設定
        ''' 状態を表現
        ''' 正しい認証モードで，運用しているデータで有ること。
        ''' </summary>
        Public Enum EAuthMode
            ''' <summary>
            ''' Result set of AuthenticateMode. Members after None take consecutive values 1, 2, 3
            ''' and so on, so inserting a member shifts the numbers of all later ones.
            ''' </summary>
            None = 0
            Device
            Server
            DeviceTrack
            DeviceTrackWith
            ServerTrack
            ServerTrackWith
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            DeviceServer
            DeviceServerTrack          ' DeviceAndServer--Account/AccountTrack
            DeviceServerTrackWith '  DeviceAndServer--Account/Password
            ''' <summary>
            ''' Returned for any AuthType and TrackType pair that AuthenticateMode does not map.
            ''' </summary>
            ErrorMode
        End Enum

        ''' <summary>
        ''' Coarser result set of SimpleAuthenticateMode: every kind of user authentication
        ''' collapses to UserAuth or UserAuthAndTrack.
        ''' </summary>
        Public Enum EAuthModeSimple
            None = 0
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

        ''' <summary>
        ''' Result set of SimpleAuthenticateMode_MideVan, which keeps the server kind (Server,
        ''' DeviceAndServer, DeviceAndExtServer) that EAuthModeSimple drops.
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan
            None = 0
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            Server
            TrackAndServer
            UserAuthAndServer
            UserAuthAndTrackAndServer
            UserAuthAndExtServer
            UserAuthAndTrackAndExtServer
            ErrorMode
        End Enum

        ''' <summary>
        ''' Tracking kind reported by SimpleTrackMode.
        ''' </summary>
        Public Enum ETrackModeSimple
            None = 0
            Account
            Password
        End Enum

        ''' <summary>
        '''  認証モード設定を，状態で返す（第二世代資料，本紙参照)
        '''  EAuthMode.ErrorModeの場合は，運用正しくない。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                Dim functionNum As EAuthMode

                ' MiddleServerUse "On" takes priority, so AuthType and TrackType are not looked
                ' at. Example: AuthType Device with MiddleServerUse On yields MiddleServer.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return CAuthSetting.EAuthMode.MiddleServer
                Else
                    ' Otherwise the result is a lookup on the pair of AuthType and TrackType.
                    ' Example: Server with OnWithUserAuthentication yields ServerTrackWith, while
                    ' None with OnWithUserAuthentication falls to ErrorMode.
                    Select Case Me.AuthMode.AuthType
                        Case "None"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthMode.None
                                ' Without user authentication, UserSelect is treated the same as
                                ' AccountPassword.
                                Case "AccountPassword", "UserSelect"
                                    Return CAuthSetting.EAuthMode.TrackAccount
                                Case "Password"
                                    Return CAuthSetting.EAuthMode.TrackPasswordOnly
                                Case Else
                                    Return CAuthSetting.EAuthMode.ErrorMode
                            End Select
                        Case "Device"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthMode.Device
                                ' Select Case takes the first Case that matches, so UserSelect
                                ' under Device yields DeviceTrack, the same as AccountPassword.
                                Case "AccountPassword", "UserSelect"
                                    Return CAuthSetting.EAuthMode.DeviceTrack
                                Case "OnWithUserAuthentication"
                                    Return CAuthSetting.EAuthMode.DeviceTrackWith
                                Case "UserSelect"
                                    Return CAuthSetting.EAuthMode.DeviceTrackWith
                                Case Else
                                    Return CAuthSetting.EAuthMode.ErrorMode
                            End Select
                        Case "Server"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthMode.Server
                                Case "AccountPassword", "UserSelect"
                                    Return CAuthSetting.EAuthMode.ServerTrack
                                Case "OnWithUserAuthentication"
                                    Return CAuthSetting.EAuthMode.ServerTrackWith
                                Case Else
                                    Return CAuthSetting.EAuthMode.ErrorMode
                            End Select
                        ' DeviceAndExtServer maps to the same states as DeviceAndServer; only
                        ' SimpleAuthenticateMode_MideVan tells the two apart.
                        Case "DeviceAndServer", "DeviceAndExtServer"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthMode.DeviceServer
                                Case "AccountPassword", "UserSelect"
                                    Return CAuthSetting.EAuthMode.DeviceServerTrack
                                Case "OnWithUserAuthentication"
                                    Return CAuthSetting.EAuthMode.DeviceServerTrackWith
                                Case Else
                                    Return CAuthSetting.EAuthMode.ErrorMode
                            End Select
                        ' AuthType MiddleServer gives MiddleServer whatever TrackType holds, the
                        ' same result as the MiddleServerUse check above.
                        Case "MiddleServer"
                            Return CAuthSetting.EAuthMode.MiddleServer
                        Case Else
                            Return CAuthSetting.EAuthMode.ErrorMode
                    End Select

                End If
                Return functionNum
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Reduces SimpleAuthenticateMode to a tracking kind. MiddleServer has no Case, so
                ' the getter ends without a Return and yields the default value,
                ' ETrackModeSimple.None. Example: Device with OnWithUserAuthentication is
                ' UserAuthAndTrack, which maps to Account.
                Select Case Me.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.ErrorMode
                        Return CAuthSetting.ETrackModeSimple.None
                    Case CAuthSetting.EAuthModeSimple.None
                        Return CAuthSetting.ETrackModeSimple.None
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        Return CAuthSetting.ETrackModeSimple.Account
                    Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        Return CAuthSetting.ETrackModeSimple.Password
                    Case CAuthSetting.EAuthModeSimple.UserAuth
                        Return CAuthSetting.ETrackModeSimple.None
                    Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                        Return CAuthSetting.ETrackModeSimple.Account
                End Select
            End Get
        End Property

        ''' <summary>
        '''  認証モード設定を，状態で返す（第二世代資料、認証単機能用)
        '''  EAuthMode.ErrorModeの場合は，運用正しくない。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Uses the same MiddleServerUse check as AuthenticateMode, but the inner Select
                ' Case blocks have no Case Else, so any pair they do not list drops through to the
                ' final ErrorMode return.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return CAuthSetting.EAuthModeSimple.MiddleServer
                Else
                    Select Case Me.AuthMode.AuthType
                        Case "None"
                            ' UserSelect is not listed here, so None with UserSelect ends as
                            ' ErrorMode, whereas AuthenticateMode gives TrackAccount for the same
                            ' pair.
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple.None
                                Case "AccountPassword"
                                    Return CAuthSetting.EAuthModeSimple.TrackAccount
                                Case "Password"
                                    Return CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                            End Select
                        Case "Device"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple.UserAuth
                                ' All three tracking types collapse to UserAuthAndTrack, losing
                                ' AuthenticateMode's split between Track and TrackWith. Password
                                ' tracking under user authentication is not listed and ends as
                                ' ErrorMode.
                                Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                            End Select
                        Case "Server"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple.UserAuth
                                Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                            End Select
                        Case "DeviceAndServer"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple.UserAuth
                                Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                            End Select
                        Case "MiddleServer"
                            Return CAuthSetting.EAuthModeSimple.MiddleServer
                        Case "DeviceAndExtServer"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple.UserAuth
                                Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                            End Select
                        Case Else
                            Return CAuthSetting.EAuthModeSimple.ErrorMode
                    End Select
                End If
                ' Reached only when an inner Select Case matched no Case.
                Return CAuthSetting.EAuthModeSimple.ErrorMode
            End Get
        End Property

        ''' <summary>
        '''  認証モード設定を，状態で返す（ZusBK用)
        '''  EAuthMode.ErrorModeの場合は，運用正しくない。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' Same priority for MiddleServerUse and same drop-through to ErrorMode as
                ' SimpleAuthenticateMode, but the result records which server kind is in use.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Else
                    Select Case Me.AuthMode.AuthType
                        Case "None"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.None
                                Case "AccountPassword"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                                Case "Password"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                            End Select
                        Case "Device"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                                Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                            End Select
                        Case "Server"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    ' Server authentication alone maps to Server rather than
                                    ' UserAuth, and all three tracking types map to
                                    ' TrackAndServer. Example: Server with UserSelect yields
                                    ' TrackAndServer.
                                    Return CAuthSetting.EAuthModeSimple_MideVan.Server
                                Case "AccountPassword"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                                Case "OnWithUserAuthentication"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                                Case "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                            End Select
                        Case "DeviceAndServer"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    ' Device plus server maps to the AndServer states;
                                    ' DeviceAndExtServer below follows the same pattern with the
                                    ' AndExtServer states.
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                                Case "AccountPassword"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                                Case "OnWithUserAuthentication"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                                Case "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            End Select
                        Case "MiddleServer"
                            Return CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                        Case "DeviceAndExtServer"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                                Case "AccountPassword"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                                Case "OnWithUserAuthentication"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                                Case "UserSelect"
                                    Return CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            End Select
                        Case Else
                            Return CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    End Select
                End If
                Return CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
            End Get
        End Property

        ''' <summary>
        ''' - 2011/06/22 SLM00071523 CSiの認証デバイス全対応。認証デバイス入れ替え運用と認証設定種別変更運用の除外
        ''' 認証モードの判定
        ''' </summary>
        ''' <param name="target">判定対象</param>
        ''' <returns>True:Track Account以外の同じに見える時</returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

            ' The first test is an exact match of the three raw values. Example: both sides
            ' Device, AccountPassword and MiddleServerUse Off return True.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
               Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
                Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                Return True
            Else
                ' Plain And evaluates all three conditions, and each of them reads this instance
                ' only; the target's MiddleServerUse is not checked in this branch.
                If Not (Me.AuthMode.AuthType.Equals("None")) _
                    And Not (Me.AuthMode.AuthType.Equals("MiddleServer")) _
                    And Not (Me.AuthMode.MiddleServerUse.Equals("On")) Then
                    ' Two settings that both use user authentication and both track with
                    ' AccountPassword or OnWithUserAuthentication count as the same even when
                    ' AuthType differs. Example: this side Device/AccountPassword and target
                    ' Server/OnWithUserAuthentication return True; with UserSelect on this side
                    ' the result is False.
                    If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                        If Not (target.AuthMode.AuthType.Equals("None")) Then
                            If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                                Return True
                            End If
                        End If
                    End If
                End If
                ' Every other combination that failed the exact match is reported as different.
                Return False
            End If
        End Function


        ''' <summary>
        ''' サーバー設定が同じかどうかの判定
        ''' CheckNEXT(I)-011 UserAuth[0x000f:0x08] 認証モードによって一部のみ受信できるデータ向け対応
        ''' </summary>
        ''' <param name="target">比較対象</param>
        ''' <returns>True:サーバー設定が同じもの。実データ表示上サーバー設定の差異が表現できない時。</returns>
        ''' <remarks>同一の認証モードの値は本処理を通ってない前提の処理</remarks>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

            'サーバー機能制限
            With target
                ' Compares six server-related values, three under AuthMode.ServerSetting and three
                ' directly on AuthMode, and returns False at the first mismatch. AuthType,
                ' TrackType and everything outside AuthMode are ignored, so two settings in
                ' different modes can still return True.
                If Not (.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit)) Then
                    Return False
                End If
                If Not (.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting)) Then
                    Return False
                End If
                If Not (.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket)) Then
                    Return False
                End If

                ' These three AuthMode values are treated as part of the server setting for this
                ' comparison, alongside the three ServerSetting values above.
                If Not (.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo)) Then
                    Return False
                End If
                If Not (.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash)) Then
                    Return False
                End If
                If Not (.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        '''  UserAuthに関して，表示設定の差異は考慮されているかどうかの判定
        ''' ネットワーク名称変更，設定内容適用運用での使用
        ''' - 2015/09/01 軽微な変更2 ＮＷ名称変更時のパスワードポリシーリセット仕様（#3)　暗号化通信設定 対応
        ''' </summary>
        ''' <param name="target">比較対象</param>
        ''' <returns>True:同じに見える場合</returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Settings match here when they fall into the same coarse state. Example: Device/None
            ' and Server/None are both UserAuth and return True; two combinations that
            ' SimpleAuthenticateMode does not map also match, because both are ErrorMode.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグがエラー状態であるか</remarks>
        Public Function IsError() As Boolean
            ' Reads the backing field directly; OnError and OnErrorDuplicate both count as errors.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグが編集済み状態であるか</remarks>
        Public Function IsEdited() As Boolean
            ' Only the Modified value returns True.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバデータ用 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグがエラー状態であるか</remarks>
        Public Function IsServerError() As Boolean
            ' Same error test as IsError, applied to the server flag, which is serialized with the
            ' object.
            Select Case Me.myServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバデータ用 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグが編集済み状態であるか</remarks>
        Public Function IsServerEdited() As Boolean
            ' Same Modified test as IsEdited, applied to ServerEditFlag.
            Select Case Me.myServerEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバデータ用 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグがエラー状態であるか</remarks>
        Public Function IsServerDetailError() As Boolean
            ' The detail flag is not serialized, so after deserialization this test sees
            ' Registered until the flag is set again.
            Select Case Me.myServerDetailEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバデータ用 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグが編集済み状態であるか</remarks>
        Public Function IsServerDetailEdited() As Boolean
            ' Modified test for ServerDetailEditFlag.
            Select Case Me.myServerDetailEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバデータ用 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグがエラー状態であるか</remarks>
        Public Function IsServerDownError() As Boolean
            ' Error test for ServerDownEditFlag, which, like the detail flag, is not serialized.
            Select Case Me.myServerDownEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバデータ用 状態判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>編集フラグが編集済み状態であるか</remarks>
        Public Function IsServerDownEdited() As Boolean
            ' Modified test for ServerDownEditFlag; Copy carries this flag over, so a copy gives
            ' the same answer.
            Select Case Me.myServerDownEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
    End Class

End Namespace

' Keeps one set of shared user-authentication settings as a tree of child parameter objects plus
' six edit-state flags, serialized to XML under the type name AuthSetting. Every derived mode is
' computed from three strings: AuthMode.AuthType, AuthMode.MiddleServerUse and
' TrackMode.TrackType. AuthenticateMode, SimpleAuthenticateMode and SimpleAuthenticateMode_MideVan
' map these strings to enums of differing detail, and SimpleTrackMode and
' IsSameAuthModeForDetailWrite rely on SimpleAuthenticateMode. Copy duplicates the tree child by
' child and Equals compares content without the edit flags. The IsSame* methods compare one
' section each, and each Is*Error/Is*Edited pair reads a single flag field.
Imports System.Xml.Serialization
Namespace UserAuth
    ''' <summary>
    ''' [管理]共通設定ユーザー認証設定
    ''' </summary>
    <XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting
#Region "Enum"
        ''' <summary>
        ''' 認証モード
        ''' </summary>
        Public Enum EAuthMode
            ''' <summary>なし</summary>
            None
            ''' <summary>Deviceのみ</summary>
            Device
            ''' <summary>Serverのみ</summary>
            Server
            ''' <summary>Device+Track</summary>
            DeviceTrack
            ''' <summary>Device+Track+Account条件</summary>
            DeviceTrackWith
            ''' <summary>Server+Track</summary>
            ServerTrack
            ''' <summary>Server+Track+Account条件</summary>
            ServerTrackWith
            ''' <summary>Trackのみ</summary>
            TrackAccount
            ''' <summary>TrackPasswordのみ</summary>
            TrackPasswordOnly
            ''' <summary>MiddleServer</summary>
            MiddleServer
            ''' <summary>Device+Server</summary>
            DeviceServer
            ''' <summary>Device+Server+Track</summary>
            DeviceServerTrack
            ''' <summary>Device+Server+Track+Account条件</summary>
            DeviceServerTrackWith
            ''' <summary>異常</summary>
            ErrorMode
        End Enum

        ''' <summary>
        ''' TrackType(簡略化)
        ''' </summary>
        Public Enum ETrackModeSimple
            ''' <summary>None</summary>
            None
            ''' <summary>Account</summary>
            Account
            ''' <summary>Password</summary>
            Password
        End Enum

        ''' <summary>
        ''' 認証モード(簡略化)
        ''' </summary>
        Public Enum EAuthModeSimple
            ''' <summary>なし</summary>
            None
            ''' <summary>ユーザ認証のみ</summary>
            UserAuth
            ''' <summary>ユーザ認証とトラック</summary>
            UserAuthAndTrack
            ''' <summary>Trackのみ</summary>
            TrackAccount
            ''' <summary>TrackPasswordのみ</summary>
            TrackPasswordOnly
            ''' <summary>MiddleServer</summary>
            MiddleServer
            ''' <summary>異常</summary>
            ErrorMode
        End Enum

        ''' <summary>
        ''' 認証モード(簡略化:Zus以前の旧仕様)
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan
            ''' <summary>なし</summary>
            None
            ''' <summary>ユーザ認証のみ</summary>
            UserAuth
            ''' <summary>ユーザ認証とトラック</summary>
            UserAuthAndTrack
            ''' <summary>Trackのみ</summary>
            TrackAccount
            ''' <summary>TrackPasswordのみ</summary>
            TrackPasswordOnly
            ''' <summary>MiddleServer</summary>
            MiddleServer
            ''' <summary>一般サーバ</summary>
            Server
            ''' <summary>Trackと一般サーバ</summary>
            TrackAndServer
            ''' <summary>ユーザ認証と一般サーバ</summary>
            UserAuthAndServer
            ''' <summary>ユーザ認証とトラックと一般サーバ</summary>
            UserAuthAndTrackAndServer
            ''' <summary>ユーザ認証と拡張サーバ</summary>
            UserAuthAndExtServer
            ''' <summary>ユーザ認証とトラックと拡張サーバ</summary>
            UserAuthAndTrackAndExtServer
            ''' <summary>異常</summary>
            ErrorMode
        End Enum
#End Region

#Region "Constant"
        ''' <summary>
        ''' [管理]共通設定ボックス操作 公開
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"

        ''' <summary>
        ''' [管理]共通設定ボックス操作 削除
        ''' </summary>
        Public Const BoxOperation_Delete As String = "Delete"

#End Region

#Region "Parameter"
        ''' <summary>
        ''' Edit state of the settings as a whole. It starts as Registered and has no XmlIgnore, so
        ''' it is serialized. Copy carries it over, Equals ignores it, and only IsError and IsEdited
        ''' read it.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>編集状態フラグ(参照)</summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Each child settings object comes from its field initializer, so a new or deserialized
        ''' instance starts with non-Nothing children. Copy, Equals and the derived properties call
        ''' into them without checking for Nothing.
        ''' </summary>
        Private myCommonMode As Parameter.CCommonMode = New Parameter.CCommonMode
        ''' <summary>共通モード(参照)</summary>
        Public Property CommonMode As Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal value As Parameter.CCommonMode)
                myCommonMode = value
            End Set
        End Property

        ''' <summary>
        ''' AuthType and MiddleServerUse here, together with TrackMode.TrackType, decide every
        ''' derived mode in the class. This object also holds the server values that
        ''' IsSameServerSetting and IsSameJobExecutionSetting compare.
        ''' </summary>
        Private myAuthMode As Parameter.CAuthMode = New Parameter.CAuthMode
        ''' <summary>認証モード(認証を行うか)(参照)</summary>
        Public Property AuthMode As Parameter.CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal value As Parameter.CAuthMode)
                myAuthMode = value
            End Set
        End Property

        ''' <summary>
        ''' TrackType is read by all three mode properties and by TrackWithAuthentication. It is the
        ''' only value the TrackWithAuthentication setter writes.
        ''' </summary>
        Private myTrackMode As Parameter.CTrackMode = New Parameter.CTrackMode
        ''' <summary>トラックモード(参照)</summary>
        Public Property TrackMode As Parameter.CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal value As Parameter.CTrackMode)
                myTrackMode = value
            End Set
        End Property

        ''' <summary>
        ''' Equals compares this only under the public-user condition checked there; Copy duplicates
        ''' it unconditionally.
        ''' </summary>
        Private myPublicUserSetting As Parameter.CAuthUserSetting = New Parameter.CAuthUserSetting
        ''' <summary>公開ユーザ設定(参照)</summary>
        Public Property PublicUserSetting As Parameter.CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal value As Parameter.CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Equals compares this regardless of auth mode and Copy duplicates it. No derived property
        ''' here reads it.
        ''' </summary>
        Private myUserAndTrack As Parameter.CUserAndTrack = New Parameter.CUserAndTrack
        ''' <summary>ユーザー認証、トラック別設定(参照)</summary>
        Public Property UserAndTrack As Parameter.CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal value As Parameter.CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        ''' <summary>
        ''' Always compared by Equals and duplicated by Copy. The mode properties do not read it.
        ''' </summary>
        Private myAuthAndPrintSetting As Parameter.CAuthAndPrintSetting = New Parameter.CAuthAndPrintSetting
        ''' <summary>認証＋印刷設定(参照)</summary>
        Public Property AuthAndPrintSetting As Parameter.CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal value As Parameter.CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string that starts as BoxOperation_Public; the class defines BoxOperation_Public
        ''' and BoxOperation_Delete as its named values. Equals uses ordinal, case-sensitive
        ''' String.Equals, so "delete" does not equal "Delete".
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public
        ''' <summary>ボックス操作(参照)</summary>
        Public Property BoxOperation As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
        End Property

        ''' <summary>
        ''' Included in Equals and Copy; nothing else in this class reads it.
        ''' </summary>
        Private myPrintEasyAuthentication As Parameter.CPrintEasyAuthentication = New Parameter.CPrintEasyAuthentication
        ''' <summary>プリント簡易認証(参照)</summary>
        Public Property PrintEasyAuthentication As Parameter.CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(ByVal value As Parameter.CPrintEasyAuthentication)
                myPrintEasyAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' Included in Equals and Copy; nothing else in this class reads it.
        ''' </summary>
        Private myAuthDataSearch As Parameter.CAuthDataSearch = New Parameter.CAuthDataSearch
        ''' <summary>認証データ検索(参照)</summary>
        Public Property AuthDataSearch As Parameter.CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal value As Parameter.CAuthDataSearch)
                myAuthDataSearch = value
            End Set
        End Property

        ''' <summary>
        ''' Included in Equals and Copy; nothing else in this class reads it.
        ''' </summary>
        Private myStrengthenAuthSetting As Parameter.CStrengthenAuthSetting = New Parameter.CStrengthenAuthSetting
        ''' <summary>強化認証(参照)</summary>
        Public Property StrengthenAuthSetting As Parameter.CStrengthenAuthSetting
            Get
                Return myStrengthenAuthSetting
            End Get
            Set(ByVal value As Parameter.CStrengthenAuthSetting)
                myStrengthenAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Server-section edit state. It is serialized, unlike the five flags below, and is read by
        ''' IsServerError and IsServerEdited. It changes independently of EditFlag.
        ''' </summary>
        Private myServerEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>サーバー編集状態フラグ(参照)</summary>
        Public Property ServerEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myServerEditFlag = value
            End Set
        End Property

#End Region
#Region "Parameter（アクセス方法作成必要)"
        ''' <summary>
        ''' This flag and the four after it are marked XmlIgnore and are not written to XML, so
        ''' deserialization leaves each at the Registered initializer value. Copy still transfers
        ''' their in-memory values.
        ''' </summary>
        Private myServerDetailEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <XmlIgnore()> _
        Public Property ServerDetailEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myServerDetailEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myServerDetailEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Read only by IsServerDownError and IsServerDownEdited; it is not serialized.
        ''' </summary>
        Private myServerDownEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <XmlIgnore()> _
        Public Property ServerDownEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myServerDownEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myServerDownEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Read only by IsExtensionServerError and IsExtensionServerEdited; it is not serialized.
        ''' </summary>
        Private myExtensionServerEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myExtensionServerEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myExtensionServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Read only by IsJobExecutionError and IsJobExecutionEdited; it is not serialized.
        ''' </summary>
        Private myJobExecutionEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <XmlIgnore()> _
        Public Property JobExecutionEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myJobExecutionEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myJobExecutionEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Read only by IsAlternateServerError and IsAlternateServerEdited; it is not serialized.
        ''' </summary>
        Private myAlternateServerEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <XmlIgnore()> _
        Public Property AlternateServerEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myAlternateServerEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myAlternateServerEditFlag = value
            End Set
        End Property
#End Region
#Region "Method"
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        ''' <returns>生成されたコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthSetting
            ' The parameterless constructor runs the field initializers, so the new instance first
            ' gets default children, which the assignments below replace. Each child property
            ' receives the result of that child's own Copy method instead of the same reference.
            ' Enum flags and the BoxOperation string are assigned directly, being value types or
            ' an immutable string.
            Dim mySelf As CAuthSetting = New CAuthSetting()
            With mySelf
                .EditFlag = EditFlag
                .CommonMode = CommonMode.Copy
                .AuthMode = AuthMode.Copy
                .TrackMode = TrackMode.Copy
                .PublicUserSetting = PublicUserSetting.Copy
                .UserAndTrack = UserAndTrack.Copy
                .AuthAndPrintSetting = AuthAndPrintSetting.Copy
                .BoxOperation = BoxOperation
                .PrintEasyAuthentication = PrintEasyAuthentication.Copy
                .AuthDataSearch = AuthDataSearch.Copy
                .StrengthenAuthSetting = StrengthenAuthSetting.Copy
                .ServerEditFlag = ServerEditFlag
                ' The XmlIgnore flags are copied too. A copy therefore keeps in-memory edit state
                ' that an XML round trip would reset to Registered.
                .ServerDetailEditFlag = ServerDetailEditFlag
                .ServerDownEditFlag = ServerDownEditFlag
                .ExtensionServerEditFlag = ExtensionServerEditFlag
                .JobExecutionEditFlag = JobExecutionEditFlag
                .AlternateServerEditFlag = AlternateServerEditFlag
            End With
            Return mySelf
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトと比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>中身の情報が全て一致すればtrue,それ以外ならfalse</remarks>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' objInfo must not be Nothing, because every check reads its members. The checks run
            ' in a fixed order and the first mismatch returns False. CommonMode, AuthMode and
            ' TrackMode come first.
            With objInfo
                If CommonMode.Equals(.CommonMode) = False Then Return False
                If AuthMode.Equals(.AuthMode) = False Then Return False
                If TrackMode.Equals(.TrackMode) = False Then Return False

                ' PublicUserSetting is compared only when this instance's AuthMode.IsPublicUser is
                ' True and objInfo's AuthType is Device, DeviceAndServer or DeviceAndExtServer.
                ' For example, if objInfo's AuthType is Server, differing public-user settings do
                ' not make the instances unequal.
                If AuthMode.IsPublicUser = True _
                    AndAlso (.AuthMode.AuthType = "Device" _
                    OrElse .AuthMode.AuthType = "DeviceAndServer" _
                    OrElse .AuthMode.AuthType = "DeviceAndExtServer") Then

                    If PublicUserSetting.Equals(.PublicUserSetting) = False Then Return False
                End If
                ' The remaining sections are compared whatever the auth mode, each through the
                ' child's own Equals.
                If UserAndTrack.Equals(.UserAndTrack) = False Then Return False
                If AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then Return False
                If BoxOperation.Equals(.BoxOperation) = False Then Return False
                If PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then Return False
                If AuthDataSearch.Equals(.AuthDataSearch) = False Then Return False
                If StrengthenAuthSetting.Equals(.StrengthenAuthSetting) = False Then Return False
                '編集状態は比較対象にはならない
            End With
            ' Reaching here means every compared section matched. None of the six edit flags is
            ' compared, so instances that differ only in edit or error state are equal.
            Return True
        End Function
#End Region
#Region "Property"
        ''' <summary>
        ''' TrackType=OnWithUserAuthenticationの状態
        ''' </summary>
        ''' <value>Trackの認証を行うか</value>
        ''' <returns>Trackの認証を行うか</returns>
        ''' <remarks>トラック機能有効時：OnWithUserAuthentication、認証無効時：false</remarks>
        <XmlIgnore()>
        Public Property TrackWithAuthentication As String
            Get
                ' Returns Boolean.TrueString or Boolean.FalseString ("True"/"False") rather than a
                ' Boolean. With AuthType None the result is "False" regardless of TrackType;
                ' otherwise it is "True" only for OnWithUserAuthentication or UserSelect. Example:
                ' Server with UserSelect gives "True", and Server with AccountPassword gives
                ' "False". MiddleServerUse is not read. XmlIgnore keeps the serializer from
                ' writing this property or invoking its setter on load.
                Dim strRet As String = System.Boolean.FalseString
                If AuthMode.AuthType.Equals("None") Then
                    strRet = System.Boolean.FalseString
                Else
                    If TrackMode.TrackType.Equals("OnWithUserAuthentication") _
                    OrElse TrackMode.TrackType.Equals("UserSelect") Then
                        strRet = System.Boolean.TrueString
                    Else
                        strRet = System.Boolean.FalseString
                    End If
                End If
                Return strRet
            End Get
            Set(value As String)
                '認証無効なら変更操作無効
                If AuthMode.AuthType.Equals("None") Then Exit Property
                '認証が無効なら return
                If TrackMode.TrackType.Equals("None") Then Exit Property
                'パスワードなら return
                If TrackMode.TrackType.Equals("Password") Then Exit Property

                '認証とトラックで認証用トラックありなら有効
                If Convert.ToBoolean(value) = True Then
                    ' The guards above leave TrackType unchanged for AuthType None or TrackType
                    ' None or Password. value goes through Convert.ToBoolean, which accepts
                    ' "True"/"False" in any case and treats Nothing as False. Other text throws
                    ' FormatException before anything changes.
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    ' False writes AccountPassword in every remaining case, so UserSelect is
                    ' overwritten. Example: Device with UserSelect set to "False" becomes
                    ' AccountPassword, and a later "True" gives OnWithUserAuthentication, not
                    ' UserSelect.
                    TrackMode.TrackType = "AccountPassword"
                End If

            End Set
        End Property

        ''' <summary>
        ''' Boolean form of TrackWithAuthentication. CBool parses the "True"/"False" string that
        ''' getter returns, so the two properties agree in every state.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property IsTrackWithAuthentication As Boolean
            Get
                Return CBool(Me.TrackWithAuthentication)
            End Get
        End Property

        '2013.10.15 AddStart
        ''' <summary>
        ''' 認証方式
        ''' </summary>
        ''' <returns>各画面に対応した認証方式(EAuthMode)</returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse "On" wins over every AuthType and TrackType; for example, Server
                ' with MiddleServerUse On yields MiddleServer. The comparison is ordinal, so "on"
                ' does not match.
                If AuthMode.MiddleServerUse.Equals("On") _
                Then
                    Return EAuthMode.MiddleServer
                End If

                Dim ret As EAuthMode

                ' The outer Select matches on AuthType and the inner one on TrackType; unlisted
                ' strings give ErrorMode. OnWithUserAuthentication produces the ...With values,
                ' while AccountPassword and UserSelect share the plain track values. Password is
                ' mapped only under AuthType None.
                Select Case AuthMode.AuthType
                    Case "None"
                        ' With no user auth, UserSelect joins AccountPassword as TrackAccount, and
                        ' OnWithUserAuthentication falls to ErrorMode.
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.TrackAccount
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' A Select Case runs only its first matching Case, and UserSelect is listed
                    ' alongside AccountPassword, so Device with UserSelect yields DeviceTrack.
                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Device
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.DeviceTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceTrackWith
                            Case "UserSelect"
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' Server has no Password case, so that combination gives ErrorMode.
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' Both combined types produce the same DeviceServer values and cannot be told
                    ' apart in EAuthMode; SimpleAuthenticateMode_MideVan separates them.
                    Case "DeviceAndServer", "DeviceAndExtServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.DeviceServer
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.DeviceServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' An AuthType of MiddleServer yields MiddleServer even without MiddleServerUse
                    ' On.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select

                Return ret
            End Get
        End Property
        '2013.10.15 AddEnd

        ''' <summary>
        ''' SimpleTrackMode
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()>
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple '(CAuthSetting.SimpleTrackMode.Password or Account or None)
            Get
                ' Derived from SimpleAuthenticateMode rather than from TrackType, so it follows
                ' that mapping. Server with AccountPassword gives UserAuthAndTrack and thus
                ' Account. None with Password gives Password. None with UserSelect is ErrorMode
                ' there and therefore None here.
                Dim ret As ETrackModeSimple	'戻り値
                '認証方式
                Select Case SimpleAuthenticateMode
                    Case EAuthModeSimple.ErrorMode, _
                            EAuthModeSimple.None, _
                            EAuthModeSimple.UserAuth
                        ret = ETrackModeSimple.None
                    ' No assignment in this case, so ret keeps its default value,
                    ' ETrackModeSimple.None, the enum's first member with value 0.
                    Case EAuthModeSimple.MiddleServer	'ミドルサーバー方式
                    Case EAuthModeSimple.TrackAccount, EAuthModeSimple.UserAuthAndTrack
                        ret = ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly
                        ret = ETrackModeSimple.Password
                End Select
                Return ret
            End Get
        End Property

        ''' <summary>
        ''' SimpleAuthenticateMode
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()>
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple '(userauth + Track)
            Get
                ' MiddleServerUse takes the same precedence as in AuthenticateMode. Here Device,
                ' Server, DeviceAndServer and DeviceAndExtServer all collapse into UserAuth or
                ' UserAuthAndTrack, and the three track types AccountPassword,
                ' OnWithUserAuthentication and UserSelect are not distinguished.
                If AuthMode.MiddleServerUse.Equals("On") _
                Then
                    Return EAuthModeSimple.MiddleServer
                End If

                Select Case AuthMode.AuthType
                    Case "None"
                        ' Without user auth only None, AccountPassword and Password are mapped.
                        ' UserSelect gives ErrorMode, whereas AuthenticateMode maps the same state
                        ' to TrackAccount.
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.None
                            Case "AccountPassword"
                                Return EAuthModeSimple.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple.TrackPasswordOnly

                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "Device"
                        ' With user auth, any of the three track types gives UserAuthAndTrack;
                        ' Password gives ErrorMode.
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' Server maps exactly like Device. For example, Server with
                    ' OnWithUserAuthentication and Device with AccountPassword both give
                    ' UserAuthAndTrack.
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' DeviceAndServer maps exactly like Device too.
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' An AuthType of MiddleServer maps to MiddleServer even when MiddleServerUse
                    ' is not On.
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    ' DeviceAndExtServer maps exactly like DeviceAndServer, so the server kind is
                    ' not visible in this enum.
                    Case "DeviceAndExtServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' Any other AuthType, including differently cased text, gives ErrorMode.
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' SimpleAuthenticateMode_MideVan
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()>
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' This property separates the server kinds that SimpleAuthenticateMode merges. For
                ' TrackType UserSelect: Device gives UserAuthAndTrack, Server gives
                ' TrackAndServer, DeviceAndServer gives UserAuthAndTrackAndServer, and
                ' DeviceAndExtServer gives UserAuthAndTrackAndExtServer. MiddleServerUse "On"
                ' still overrides all of them.
                If AuthMode.MiddleServerUse.Equals("On") _
                Then
                    Return EAuthModeSimple_MideVan.MiddleServer
                End If

                Select Case AuthMode.AuthType
                    Case "None"
                        ' The no-auth branch matches SimpleAuthenticateMode value for value,
                        ' including ErrorMode for UserSelect.
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.None
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple_MideVan.TrackPasswordOnly

                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    ' Device alone keeps the same two results as SimpleAuthenticateMode: UserAuth
                    ' without a track and UserAuthAndTrack with any track type.
                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    ' Server alone maps to Server or TrackAndServer, never to a UserAuth value.
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.Server
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    ' DeviceAndServer adds the general-server suffix to the UserAuth values.
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndServer
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case "MiddleServer"
                        Return EAuthModeSimple_MideVan.MiddleServer
                    ' DeviceAndExtServer gets its own ExtServer values and is not merged with
                    ' DeviceAndServer here.
                    Case "DeviceAndExtServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndExtServer
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    ' Any unlisted AuthType, or unlisted TrackType in the branches above, gives
                    ' ErrorMode.
                    Case Else
                        Return EAuthModeSimple_MideVan.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' UI：UIL
        ''' DB：DB	UIの認証方式を比較(パスワードのせいでDBとUIは一致しない事あり)
        ''' </summary>
        ''' <param name="target">対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' Fast path: AuthType, TrackType and MiddleServerUse all equal on both sides, compared
            ' ordinally. Example: Server/OnWithUserAuthentication/Off against the same triple
            ' returns True immediately.
            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
               TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
               AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) _
            Then
                Return True
            Else
                'イヴル以外で有りかつ認証ありかつTrackにAccountPassword
                If (AuthMode.AuthType.Equals("None") = False) And _
                  (AuthMode.AuthType.Equals("MiddleServer") = False) And _
                  (AuthMode.MiddleServerUse.Equals("On") = False) Then
                    'TrackTypeがAccountPassword
                    If TrackMode.TrackType.Equals("AccountPassword") OrElse _
                       TrackMode.TrackType.Equals("OnWithUserAuthentication") _
                    Then
                        'DBのAuthTypeがNoneでHomeAddressが同じではないWithPassword or それ以外(AuthTypeがNoneじゃない=同じHomeAddressでは正確にチェックできない)
                        If target.AuthMode.AuthType.Equals("None") = False Then
                            ' When the triples differ, the result is True only if two conditions
                            ' hold. This side must use user auth (AuthType neither None nor
                            ' MiddleServer, MiddleServerUse not On) with TrackType AccountPassword
                            ' or OnWithUserAuthentication. The target must have any AuthType but
                            ' None and one of those two track types. Example:
                            ' Device/AccountPassword/Off against
                            ' DeviceAndServer/OnWithUserAuthentication/Off returns True; a target
                            ' with UserSelect returns False.
                            If target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                               target.TrackMode.TrackType.Equals("OnWithUserAuthentication") _
                            Then
                                ' This side's three checks use And rather than AndAlso, so every
                                ' Equals call runs. The outcome is the same, since they only
                                ' compare strings. The target's MiddleServerUse is not looked at
                                ' in this branch.
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
            ' All other combinations end here. For example, differing triples where this side has
            ' TrackType UserSelect or None, or where the target's AuthType is None.
            Return False
        End Function

        ''' <summary>
        ''' UI：UIL
        ''' DB：DB	UIのサーバー設定を比較
        ''' </summary>
        ''' <param name="target">対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            ' Starts False and returns it at the first mismatch among six values: FunctionLimit,
            ' ServerReconnectSetting and ActiveDirectoryTicket under ServerSetting, then
            ' OverWriteUserInfo, AuthenticationCash and EnableHomeAddress. Auth type, track type
            ' and MiddleServerUse are not compared, so different auth modes with identical server
            ' values return True.
            Dim ret As Boolean = False

            '一致していない
            If target.AuthMode.ServerSetting.FunctionLimit.Equals(AuthMode.ServerSetting.FunctionLimit) = False Then Return ret
            If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(AuthMode.ServerSetting.ServerReconnectSetting) = False Then Return ret
            If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then Return ret

            If target.AuthMode.OverWriteUserInfo.Equals(AuthMode.OverWriteUserInfo) = False Then Return ret
            If target.AuthMode.AuthenticationCash.Equals(AuthMode.AuthenticationCash) = False Then Return ret
            If target.AuthMode.EnableHomeAddress.Equals(AuthMode.EnableHomeAddress) = False Then Return ret

            '同じならtrue
            ret = True
            ' Only reached when all six compared values match.
            Return ret
        End Function

        ''' <summary>
        ''' UI：UIL
        ''' DB：DB	UIのサーバー設定を比較
        ''' </summary>
        ''' <param name="target">対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            ' True exactly when NoBalanceJobExecution matches on both sides. No other setting
            ' affects the result.
            Dim ret As Boolean = False

            '一致していない
            If target.AuthMode.NoBalanceJobExecution.Equals(AuthMode.NoBalanceJobExecution) = False Then Return ret

            '同じならtrue
            ret = True
            Return ret
        End Function

        ''' <summary>
        ''' UI：UIL
        ''' DB：DB	UIのサーバー認証Modeを比較
        ''' </summary>
        ''' <param name="target">対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Compares derived SimpleAuthenticateMode values rather than raw strings, so states
            ' the enum merges count as equal. Device/None against DeviceAndExtServer/None both
            ' give UserAuth and return True. Device/UserSelect against Device/AccountPassword both
            ' give UserAuthAndTrack. Two ErrorMode results also match, while None/None against
            ' None/Password (None vs TrackPasswordOnly) returns False.
            Dim ret As Boolean = False

            'server設定の時はuserauthandtrack客で描画時と同じ判定

            '一致していない
            If target.SimpleAuthenticateMode <> SimpleAuthenticateMode Then Return ret

            '同じならtrue
            ret = True
            Return ret
        End Function

        ''' <summary>
        ''' 編集状態が「OnError, OnErrorDuplicate」のいずれかならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Only OnError and OnErrorDuplicate count. Registered, Modified and any other value
            ' give False. The field is the one EditFlag exposes.
            Select Case myEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「Modified」ならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Only Modified gives True. Registered and both error states give False, so an
            ' instance flagged OnErrorDuplicate reports an error but not an edit.
            Select Case Me.myEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' 編集状態が「OnError, OnErrorDuplicate」のいずれかならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsServerError() As Boolean

            ' Same test as IsError, applied to ServerEditFlag instead of EditFlag. The two flags
            ' are set independently.
            Select Case myServerEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「Modified」ならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsServerEdited() As Boolean

            ' Same test as IsEdited, applied to ServerEditFlag. The server section can be Modified
            ' while EditFlag stays Registered.
            Select Case Me.myServerEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「OnError, OnErrorDuplicate」のいずれかならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsServerDetailError() As Boolean

            ' Error test on the XmlIgnore flag ServerDetailEditFlag. After an XML round trip the
            ' flag is Registered and the method returns False.
            Select Case myServerDetailEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「Modified」ならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsServerDetailEdited() As Boolean

            ' Modified test on ServerDetailEditFlag. Like the error test, it is False again after
            ' deserialization.
            Select Case Me.myServerDetailEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' 編集状態が「OnError, OnErrorDuplicate」のいずれかならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsServerDownError() As Boolean

            ' Error test on the XmlIgnore flag ServerDownEditFlag.
            Select Case myServerDownEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「Modified」ならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsServerDownEdited() As Boolean

            ' Modified test on ServerDownEditFlag. An error state does not count as edited.
            Select Case Me.myServerDownEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' 編集状態が「OnError, OnErrorDuplicate」のいずれかならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsJobExecutionError() As Boolean

            ' Error test on the XmlIgnore flag JobExecutionEditFlag.
            Select Case myJobExecutionEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「Modified」ならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsJobExecutionEdited() As Boolean

            ' Modified test on JobExecutionEditFlag.
            Select Case Me.myJobExecutionEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' 編集状態が「OnError, OnErrorDuplicate」のいずれかならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsExtensionServerError() As Boolean

            ' Error test on the XmlIgnore flag ExtensionServerEditFlag.
            Select Case myExtensionServerEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「Modified」ならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsExtensionServerEdited() As Boolean

            ' Modified test on ExtensionServerEditFlag.
            Select Case Me.myExtensionServerEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' 編集状態が「OnError, OnErrorDuplicate」のいずれかならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsAlternateServerError() As Boolean

            ' Error test on the XmlIgnore flag AlternateServerEditFlag.
            Select Case myAlternateServerEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集状態が「Modified」ならTrueを返す
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsAlternateServerEdited() As Boolean

            ' Modified test on AlternateServerEditFlag. Only Modified gives True.
            Select Case Me.myAlternateServerEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function
#End Region

    End Class

End Namespace

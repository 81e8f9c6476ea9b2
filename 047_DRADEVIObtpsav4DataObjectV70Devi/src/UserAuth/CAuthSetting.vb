' Holds user-authentication and account-track settings as an XML-serializable object and derives
' summary modes from them. Each sub-setting is its own object, created by a field initializer, so
' a new or XML-deserialized instance starts with every sub-setting present. The AuthenticateMode,
' SimpleAuthenticateMode and SimpleAuthenticateMode_MideVan getters read AuthMode.AuthType,
' AuthMode.MiddleServerUse and TrackMode.TrackType. The Is* properties and the IsSame* helpers
' build on those results. Several EEditFlag fields record edit or error state per area, and paired
' check functions read them; Copy carries these flags while Equals ignores them.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Namespace UserAuth
    ''' <summary>
    ''' The serialized type is named AuthSetting rather than the class name; members marked
    ''' XmlIgnore below are left out of the XML, so after a round trip they come back at their field
    ''' defaults.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting

        ''' <summary>有効に設定されたときの設定</summary>
        Public Const BoxOperation_Public As String = "Public"
        ''' <summary>無効に設定されたとき設定</summary>
        Public Const BoxOperation_Delete As String = "Delete"

        ''' <summary>
        ''' Overall edit state, starting at Registered; IsError and IsEdited read this field
        ''' directly rather than going through the property.
        ''' </summary>
        Private myEditFlag As EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        Public Property EditFlag() As EEditFlag
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property

        ''' <summary>
        ''' Each sub-setting field is created with New, so the getters return an object from
        ''' construction onward; a setter can still store Nothing, and Copy, Equals and the
        ''' comparison helpers dereference these objects without checking.
        ''' </summary>
        Private myCommonMode As New CCommonMode
        Public Property CommonMode() As CCommonMode
            Set(ByVal value As CCommonMode)
                myCommonMode = value
            End Set
            Get
                Return myCommonMode
            End Get
        End Property

        ''' <summary>
        ''' AuthMode and TrackMode drive every derived mode property below; nothing is cached, so
        ''' replacing either object or changing its fields changes those results at the next read.
        ''' </summary>
        Private myAuthMode As New CAuthMode
        Public Property AuthMode() As CAuthMode
            Set(ByVal value As CAuthMode)
                myAuthMode = value
            End Set
            Get
                Return myAuthMode
            End Get
        End Property

        Private myTrackMode As New CTrackMode
        Public Property TrackMode() As CTrackMode
            Set(ByVal value As CTrackMode)
                myTrackMode = value
            End Set
            Get
                Return myTrackMode
            End Get
        End Property

        ''' <summary>
        ''' Equals and CompareWithout_AssignedAuthUser compare this object only under the
        ''' public-user condition, so outside that case a difference here does not make two settings
        ''' unequal.
        ''' </summary>
        Private myPublicUserSetting As New CAuthUserSetting
        Public Property PublicUserSetting() As CAuthUserSetting
            Set(ByVal value As CAuthUserSetting)
                myPublicUserSetting = value
            End Set
            Get
                Return myPublicUserSetting
            End Get
        End Property

        Private myUserAndTrack As New CUserAndTrack
        Public Property UserAndTrack() As CUserAndTrack
            Set(ByVal value As CUserAndTrack)
                myUserAndTrack = value
            End Set
            Get
                Return myUserAndTrack
            End Get
        End Property

        Private myAuthAndPrintSetting As New CAuthAndPrintSetting
        Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Set(ByVal value As CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
            Get
                Return myAuthAndPrintSetting
            End Get
        End Property

        ''' <summary>
        ''' Defaults to the Public constant, but the setter accepts any string; Equals compares it
        ''' with String.Equals, which is case-sensitive and throws if this side holds Nothing.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public
        Public Property BoxOperation() As String
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
            Get
                Return myBoxOperation
            End Get
        End Property

        Private myPrintEasyAuthentication As New CPrintEasyAuthentication
        Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
            Set(ByVal value As CPrintEasyAuthentication)
                myPrintEasyAuthentication = value
            End Set
            Get
                Return myPrintEasyAuthentication
            End Get
        End Property

        Private myAuthDataSearch As New CAuthDataSearch
        Public Property AuthDataSearch() As CAuthDataSearch
            Set(ByVal value As CAuthDataSearch)
                myAuthDataSearch = value
            End Set
            Get
                Return myAuthDataSearch
            End Get
        End Property

        Private myStrengthenAuthSetting As New CStrengthenAuthSetting
        Public Property StrengthenAuthSetting() As CStrengthenAuthSetting
            Set(ByVal value As CStrengthenAuthSetting)
                myStrengthenAuthSetting = value
            End Set
            Get
                Return myStrengthenAuthSetting
            End Get
        End Property

        ''' <summary>
        ''' Edit state for the server area; unlike the four flags that follow it has no XmlIgnore,
        ''' so it is written to and read back from XML together with EditFlag.
        ''' </summary>
        Private myServerEditFlag As EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        Public Property ServerEditFlag() As EEditFlag
            Set(ByVal value As EEditFlag)
                myServerEditFlag = value
            End Set
            Get
                Return myServerEditFlag
            End Get
        End Property

        Private myServerDetailEditFlag As EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' This flag, the server-down flag, the extension-server flag and the job-execution flag
        ''' are excluded from XML, so a deserialized instance has them at Registered; within this
        ''' class Copy is what carries them into a new object.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDetailEditFlag() As EEditFlag
            Set(ByVal value As EEditFlag)
                myServerDetailEditFlag = value
            End Set
            Get
                Return myServerDetailEditFlag
            End Get
        End Property

        Private myServerDownEditFlag As EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDownEditFlag() As EEditFlag
            Set(ByVal value As EEditFlag)
                myServerDownEditFlag = value
            End Set
            Get
                Return myServerDownEditFlag
            End Get
        End Property

        ''' <summary>
        ''' Read by IsExtensionServerError and IsExtensionServerEdited.
        ''' </summary>
        Private myExtensionServerEditFlag As EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As EEditFlag
            Set(ByVal value As EEditFlag)
                myExtensionServerEditFlag = value
            End Set
            Get
                Return myExtensionServerEditFlag
            End Get
        End Property


        Private myJobExecutionEditFlag As EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property JobExecutionEditFlag() As EEditFlag
            Set(ByVal value As EEditFlag)
                myJobExecutionEditFlag = value
            End Set
            Get
                Return myJobExecutionEditFlag
            End Get
        End Property
        ''' <summary>
        '''     自動判別用プロパティ
        '''     自動判別:True　NO自動判別:False
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Returns the text "True" only when authentication is on and tracking is either
                ' tied to user authentication or left to user selection; with AuthType_None it
                ' returns "False" whatever TrackType holds. The result is a string, so callers
                ' compare text or convert it, as IsTrackWithAuthentication does.
                If AuthMode.AuthType.Equals(CAuthMode.AuthType_None) Then
                    Return False.ToString()
                Else
                    If TrackMode.TrackType.Equals(CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION) _
                    OrElse TrackMode.TrackType.Equals(CTrackMode.TrackType_USER_SELECT) Then
                        Return True.ToString()
                    Else
                        Return False.ToString()
                    End If
                End If
            End Get
            Set(ByVal value As String)
                ' Nothing changes when authentication is off or tracking is off or password-only,
                ' so only combinations where both authentication and account tracking are active
                ' are rewritten. Example: AuthType_None with TrackType_ACCOUNT_PASSWORD and value
                ' "True" leaves TrackType as it was.
                If AuthMode.AuthType.Equals(CAuthMode.AuthType_None) OrElse _
                TrackMode.TrackType.Equals(CTrackMode.TrackType_None) OrElse _
                TrackMode.TrackType.Equals(CTrackMode.TrackType_Password) Then
                    '認証方式無効の場合はアイテム非表示となるため初期値(False)　又は選択なしの場合は更新しない
                Else
                    ' Convert.ToBoolean accepts "True" or "False" in any letter case and maps
                    ' Nothing to False; other text throws FormatException. Either branch
                    ' overwrites a USER_SELECT value, e.g. Device with USER_SELECT set to "True"
                    ' ends as ON_WITH_USER_AUTHENTICATION, and set to "False" ends as
                    ' ACCOUNT_PASSWORD.
                    If Convert.ToBoolean(value) Then
                        TrackMode.TrackType = CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                    Else
                        TrackMode.TrackType = CTrackMode.TrackType_ACCOUNT_PASSWORD
                    End If
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool parses the "True"/"False" text built by TrackWithAuthentication, so this
                ' Boolean follows the same rule as the string property.
                Return CBool(TrackWithAuthentication)
            End Get
        End Property

        ''' <summary>
        ''' Created with New like the other sub-settings; Copy, Equals and
        ''' CompareWithout_AssignedAuthUser all include it.
        ''' </summary>
        Private myServerGroupSetting As New CServerGroupSetting

        Public Property ServerGroupSetting() As CServerGroupSetting
            Set(ByVal value As CServerGroupSetting)
                myServerGroupSetting = value
            End Set
            Get
                Return myServerGroupSetting
            End Get
        End Property

        Public Function Copy() As CAuthSetting
            ' Builds a new instance through its setters, taking each sub-setting from that
            ' object's own Copy and assigning the edit flags and BoxOperation directly, so all six
            ' edit flags, the XML-ignored ones included, reach the result. A sub-setting set to
            ' Nothing makes this throw NullReferenceException.
            Return New CAuthSetting() With { _
                .EditFlag = EditFlag, _
                .CommonMode = CommonMode.Copy, _
                .AuthMode = AuthMode.Copy, _
                .TrackMode = TrackMode.Copy, _
                .PublicUserSetting = PublicUserSetting.Copy, _
                .UserAndTrack = UserAndTrack.Copy, _
                .AuthAndPrintSetting = AuthAndPrintSetting.Copy, _
                .BoxOperation = BoxOperation, _
                .PrintEasyAuthentication = PrintEasyAuthentication.Copy, _
                .AuthDataSearch = AuthDataSearch.Copy, _
                .StrengthenAuthSetting = StrengthenAuthSetting.Copy, _
                .ServerEditFlag = ServerEditFlag, _
                .ServerDetailEditFlag = ServerDetailEditFlag, _
                .ServerDownEditFlag = ServerDownEditFlag, _
                .ExtensionServerEditFlag = ExtensionServerEditFlag, _
                .JobExecutionEditFlag = JobExecutionEditFlag, _
                .ServerGroupSetting = ServerGroupSetting.Copy _
            }
        End Function

        ''' <summary>
        ''' Compares sub-settings in a fixed order and returns False at the first difference; no
        ''' edit flag takes part, so two objects that differ only in edit state compare equal.
        ''' Passing Nothing throws NullReferenceException at the first member access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            Dim o2 As CAuthSetting = objInfo
            If CommonMode.Equals(o2.CommonMode) = False Then
                Return False
            End If
            If AuthMode.Equals(o2.AuthMode) = False Then
                Return False
            End If
            If TrackMode.Equals(o2.TrackMode) = False Then
                Return False
            End If
            ' PublicUserSetting counts only when this object's AuthMode.IsPublicUser holds and the
            ' other object's AuthType is Device, DeviceAndServer or DeviceAndExtServer; the test
            ' reads IsPublicUser from one side and AuthType from the other.
            If AuthMode.IsPublicUser Then
                If o2.AuthMode.AuthType = CAuthMode.AuthType_Device _
                OrElse o2.AuthMode.AuthType = CAuthMode.AuthType_DeviceAndServer _
                OrElse o2.AuthMode.AuthType = CAuthMode.AuthType_DeviceAndExtServer Then
                    If PublicUserSetting.Equals(o2.PublicUserSetting) = False Then
                        Return False
                    End If
                End If
            End If
            ' The remaining sub-settings are compared unconditionally, whatever authentication or
            ' track mode is set.
            If UserAndTrack.Equals(o2.UserAndTrack) = False Then
                Return False
            End If
            If AuthAndPrintSetting.Equals(o2.AuthAndPrintSetting) = False Then
                Return False
            End If
            If BoxOperation.Equals(o2.BoxOperation) = False Then
                Return False
            End If
            If PrintEasyAuthentication.Equals(o2.PrintEasyAuthentication) = False Then
                Return False
            End If
            If AuthDataSearch.Equals(o2.AuthDataSearch) = False Then
                Return False
            End If
            If StrengthenAuthSetting.Equals(o2.StrengthenAuthSetting) = False Then
                Return False
            End If
            If ServerGroupSetting.Equals(o2.ServerGroupSetting) = False Then
                Return False
            End If
            o2 = Nothing
            Return True
        End Function
        ''' <summary>
        '''     ユーザー認証方式およびトラック方式による自動判断用関数
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackMode() As Boolean
            Get
                ' Derives the answer from AuthenticateMode, not SimpleAuthenticateMode, so True
                ' covers the eight modes that include tracking and False covers None, Device,
                ' Server, MiddleServer, DeviceServer and ErrorMode. Example: AuthType_None with
                ' TrackType_USER_SELECT maps to TrackAccount, so this is True.
                Dim retBool As Boolean
                Select Case AuthenticateMode
                    Case EAuthMode.DeviceTrack
                        retBool = True
                    Case EAuthMode.DeviceTrackWith
                        retBool = True
                    Case EAuthMode.ServerTrack
                        retBool = True
                    Case EAuthMode.ServerTrackWith
                        retBool = True
                    Case EAuthMode.TrackAccount
                        retBool = True
                    Case EAuthMode.TrackPasswordOnly
                        retBool = True
                    Case EAuthMode.DeviceServerTrack
                        retBool = True
                    Case EAuthMode.DeviceServerTrackWith
                        retBool = True
                    Case Else
                        retBool = False
                End Select
                Return retBool
            End Get
        End Property
        ''' <summary>
        '''     ユーザー認証および認証方式による自動判断用関数
        '''     ユーザー認証:True/デバイス認証:False
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsUserAndTrackMode() As Boolean
            Get
                Dim retBool As Boolean
                ' Uses SimpleAuthenticateMode, where any authentication type other than None or
                ' MiddleServer combined with ACCOUNT_PASSWORD, ON_WITH_USER_AUTHENTICATION or
                ' USER_SELECT folds into UserAuthAndTrack; track-only, MiddleServer and error
                ' combinations give False.
                Dim mode As EAuthModeSimple = SimpleAuthenticateMode
                Select Case mode
                    Case EAuthModeSimple.UserAuthAndTrack
                        retBool = True
                    Case Else
                        retBool = False
                End Select
                Return retBool
            End Get
        End Property
        ''' <summary>
        '''     ユーザー認証方式自動判別用関数　ユーザー認証(ユーザーのみ)
        '''     ユーザー認証:True/デバイス認証:False
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsUserMode() As Boolean
            Get
                Dim retBool As Boolean
                ' True only for UserAuth, that is Device, Server, DeviceAndServer or
                ' DeviceAndExtServer with TrackType_None and MiddleServerUse not on; adding any
                ' tracking makes it False even though users still authenticate.
                Dim mode As EAuthModeSimple = SimpleAuthenticateMode
                Select Case mode
                    Case EAuthModeSimple.UserAuth
                        retBool = True
                    Case Else
                        retBool = False
                End Select
                Return retBool
            End Get
        End Property
        ''' <summary>
        '''     AuthModeから単純認証情報の取得
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse being on overrides everything, so AuthType and TrackType are not
                ' read in that case. Otherwise AuthType picks a branch and TrackType picks the
                ' mode within it; an unlisted pair, such as AuthType_Device with
                ' TrackType_Password, yields ErrorMode instead of throwing.
                If Me.AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUseOn) Then
                    Return EAuthMode.MiddleServer
                Else
                    Select Case Me.AuthMode.AuthType
                        Case CAuthMode.AuthType_None
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    '認証・トラック無効時は'設定なし’
                                    Return EAuthMode.None
                                ' USER_SELECT is grouped with ACCOUNT_PASSWORD here, so both give
                                ' TrackAccount; SimpleAuthenticateMode instead returns ErrorMode
                                ' for USER_SELECT under AuthType_None.
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD, CTrackMode.TrackType_USER_SELECT
                                    Return EAuthMode.TrackAccount
                                Case CTrackMode.TrackType_Password
                                    Return EAuthMode.TrackPasswordOnly
                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_Device
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthMode.Device
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD, CTrackMode.TrackType_USER_SELECT
                                    Return EAuthMode.DeviceTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthMode.DeviceTrackWith
                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_Server
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthMode.Server
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD, CTrackMode.TrackType_USER_SELECT
                                    Return EAuthMode.ServerTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthMode.ServerTrackWith
                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select
                        ' DeviceAndExtServer folds into the same DeviceServer modes as
                        ' DeviceAndServer, so this property cannot tell them apart;
                        ' SimpleAuthenticateMode_MideVan keeps them separate.
                        Case CAuthMode.AuthType_DeviceAndServer, CAuthMode.AuthType_DeviceAndExtServer
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthMode.DeviceServer
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD, CTrackMode.TrackType_USER_SELECT
                                    Return EAuthMode.DeviceServerTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthMode.DeviceServerTrackWith
                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_MiddleServer
                            'MiddleServerをした場合は使用するしないに関わらずMiddleServerとする。
                            Return EAuthMode.MiddleServer
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' Every member has an explicit value, so inserting or reordering members leaves existing
        ''' numbers unchanged; ErrorMode is the result for any combination AuthenticateMode does not
        ''' recognize.
        ''' </summary>
        Public Enum EAuthMode
            None = 0
            Device = 1
            Server = 2
            '3
            DeviceTrack = 3
            '4
            DeviceTrackWith = 4
            '5
            ServerTrack = 5
            '6
            ServerTrackWith = 6
            '7
            TrackAccount = 7
            '8
            TrackPasswordOnly = 8
            '9
            MiddleServer = 9
            '10
            DeviceServer = 10
            '11
            DeviceServerTrack = 11
            '12
            DeviceServerTrackWith = 12
            '13
            ErrorMode = 13
        End Enum
        ''' <summary>
        '''     AuthModeから単純認証情報の取得　ENUM
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Reduces SimpleAuthenticateMode to a tracking kind: UserAuthAndTrack and
                ' TrackAccount give Account, TrackPasswordOnly gives Password, and None, UserAuth
                ' and ErrorMode give None. MiddleServer has no Case, so the getter ends without
                ' Return and Visual Basic yields the enum default 0, which is None. Example:
                ' AuthType_Device with USER_SELECT is UserAuthAndTrack, hence Account.
                Select Case SimpleAuthenticateMode
                    Case EAuthModeSimple.ErrorMode
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.None
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.TrackAccount
                        Return ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly
                        Return ETrackModeSimple.Password
                    Case EAuthModeSimple.UserAuth
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select
            End Get
        End Property
        ''' <summary>
        '''     AuthModeから単純認証情報の取得　ENUM
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Same MiddleServerUse override and branch layout as AuthenticateMode, but every
                ' authentication type collapses to UserAuth or UserAuthAndTrack, so server
                ' variants are not distinguished. IsUserMode, IsUserAndTrackMode, SimpleTrackMode
                ' and IsSameAuthModeForDetailWrite all depend on this result.
                If Me.AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUseOn) Then
                    Return EAuthModeSimple.MiddleServer
                Else
                    Select Case Me.AuthMode.AuthType
                        Case CAuthMode.AuthType_None
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple.None
                                ' With authentication off, only ACCOUNT_PASSWORD counts as account
                                ' tracking; USER_SELECT and ON_WITH_USER_AUTHENTICATION fall to
                                ' ErrorMode.
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple.TrackAccount
                                Case CTrackMode.TrackType_Password
                                    Return EAuthModeSimple.TrackPasswordOnly
                                Case Else
                                    Return EAuthModeSimple.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_Device
                            Select Case Me.TrackMode.TrackType
                                ' With authentication on, TrackType_Password is not accepted and
                                ' falls to ErrorMode, while the three other track types all
                                ' collapse to UserAuthAndTrack.
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple.UserAuth
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case Else
                                    Return EAuthModeSimple.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_Server
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple.UserAuth
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case Else
                                    Return EAuthModeSimple.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_DeviceAndServer
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple.UserAuth
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case Else
                                    Return EAuthModeSimple.ErrorMode
                            End Select
                        ' Reached only when MiddleServerUse is not on; this auth type returns
                        ' MiddleServer without looking at TrackType.
                        Case CAuthMode.AuthType_MiddleServer
                            Return EAuthModeSimple.MiddleServer
                        Case CAuthMode.AuthType_DeviceAndExtServer
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple.UserAuth
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case Else
                                    Return EAuthModeSimple.ErrorMode
                            End Select
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select
                End If
            End Get
        End Property
        ''' <summary>
        ''' Coarse mode returned by SimpleAuthenticateMode; its numbers do not line up with
        ''' EAuthMode, e.g. 3 is TrackAccount here but DeviceTrack there.
        ''' </summary>
        Public Enum EAuthModeSimple
            None = 0
            UserAuth = 1
            UserAuthAndTrack = 2
            TrackAccount = 3
            TrackPasswordOnly = 4
            MiddleServer = 5
            ErrorMode = 6
        End Enum
        ''' <summary>
        ''' Finer mode returned by SimpleAuthenticateMode_MideVan, adding server and external-server
        ''' combinations; ErrorMode is 12 here rather than 6 as in EAuthModeSimple.
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan
            None = 0
            UserAuth = 1
            UserAuthAndTrack = 2
            TrackAccount = 3
            TrackPasswordOnly = 4
            MiddleServer = 5
            Server = 6
            TrackAndServer = 7
            UserAuthAndServer = 8
            UserAuthAndTrackAndServer = 9
            UserAuthAndExtServer = 10
            UserAuthAndTrackAndExtServer = 11
            ErrorMode = 12
        End Enum
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' Same override and branch layout as SimpleAuthenticateMode but keeps server use
                ' visible: Server gives Server or TrackAndServer, DeviceAndServer gives
                ' UserAuthAndServer or UserAuthAndTrackAndServer, DeviceAndExtServer gives the
                ' ExtServer pair. Example: AuthType_Server with TrackType_USER_SELECT returns
                ' TrackAndServer, whereas SimpleAuthenticateMode returns UserAuthAndTrack.
                If Me.AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUseOn) Then
                    Return EAuthModeSimple_MideVan.MiddleServer
                Else
                    Select Case Me.AuthMode.AuthType
                        Case CAuthMode.AuthType_None
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple_MideVan.None
                                ' As in SimpleAuthenticateMode, with authentication off only
                                ' ACCOUNT_PASSWORD and Password are accepted; other track types
                                ' give ErrorMode.
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple_MideVan.TrackAccount
                                Case CTrackMode.TrackType_Password
                                    Return EAuthModeSimple_MideVan.TrackPasswordOnly
                                Case Else
                                    Return EAuthModeSimple_MideVan.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_Device
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple_MideVan.UserAuth
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrack
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrack
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrack
                                Case Else
                                    Return EAuthModeSimple_MideVan.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_Server
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    ' AuthType_Server maps to the Server-named members rather than
                                    ' the UserAuth ones that AuthType_Device uses above.
                                    Return EAuthModeSimple_MideVan.Server
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple_MideVan.TrackAndServer
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple_MideVan.TrackAndServer
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple_MideVan.TrackAndServer
                                Case Else
                                    Return EAuthModeSimple_MideVan.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_DeviceAndServer
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple_MideVan.UserAuthAndServer
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                                Case Else
                                    Return EAuthModeSimple_MideVan.ErrorMode
                            End Select
                        Case CAuthMode.AuthType_MiddleServer
                            Return EAuthModeSimple_MideVan.MiddleServer
                        Case CAuthMode.AuthType_DeviceAndExtServer
                            Select Case Me.TrackMode.TrackType
                                Case CTrackMode.TrackType_None
                                    Return EAuthModeSimple_MideVan.UserAuthAndExtServer
                                Case CTrackMode.TrackType_ACCOUNT_PASSWORD
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                                Case CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                                Case CTrackMode.TrackType_USER_SELECT
                                    Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                                Case Else
                                    Return EAuthModeSimple_MideVan.ErrorMode
                            End Select
                        Case Else
                            Return EAuthModeSimple_MideVan.ErrorMode
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' Tracking kind returned by SimpleTrackMode; None also stands for the ErrorMode and
        ''' MiddleServer cases.
        ''' </summary>
        Public Enum ETrackModeSimple
            None = 0
            Account = 1
            Password = 2
        End Enum
        ''' <summary>
        '''     認証方式チェック用関数
        '''     MiddleServerの場合であっても、MiddleServerUseがOnの場合にはTrue
        ''' </summary>
        Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' True in two cases. First, AuthType, TrackType and MiddleServerUse are all equal on
            ' both sides. Second, this side has authentication on, is not MiddleServer, has
            ' MiddleServerUse not on and tracks with ACCOUNT_PASSWORD or
            ' ON_WITH_USER_AUTHENTICATION, while the target has authentication on and one of those
            ' two track types. Example: Device with ACCOUNT_PASSWORD against Server with
            ' ON_WITH_USER_AUTHENTICATION gives True.
            Dim returnvalue As Boolean
            ' The second case checks MiddleServer only on this side, so swapping arguments can
            ' change the result: a MiddleServer target with ACCOUNT_PASSWORD can match, a
            ' MiddleServer receiver cannot. And and AndAlso share one precedence level and
            ' evaluate left to right, so the chain acts as a single conjunction; And only drops
            ' short-circuiting.
            If (Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
                Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) _
                ) _
                OrElse _
                (Me.AuthMode.AuthType.Equals(CAuthMode.AuthType_None) = False _
                And Me.AuthMode.AuthType.Equals(CAuthMode.AuthType_MiddleServer) = False _
                And Me.AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUseOn) = False _
                AndAlso (Me.TrackMode.TrackType.Equals(CTrackMode.TrackType_ACCOUNT_PASSWORD) _
                         OrElse Me.TrackMode.TrackType.Equals(CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION) _
                        ) _
                AndAlso target.AuthMode.AuthType.Equals(CAuthMode.AuthType_None) = False _
                AndAlso (target.TrackMode.TrackType.Equals(CTrackMode.TrackType_ACCOUNT_PASSWORD) _
                         OrElse target.TrackMode.TrackType.Equals(CTrackMode.TrackType_ON_WITH_USER_AUTHENTICATION) _
                        ) _
                ) Then
                returnvalue = True
            Else
                returnvalue = False
            End If
            Return returnvalue
        End Function
        Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            ''オリジナルのAuthModeは全てのパラメータを保持している。 
            ''ターゲットは新規に取得したパラメータなのでいくつ無い場合がある。
            ''取得されないので比較はしていない。
            '比較対象は、以下以外を除く全てのパラメーター
            'FunctionLimit
            'ServerReConnectMode
            'OverWriteUserInfo
            'AuthenticationCash
            'EnableHomeAhdress
            Dim returnValue As Boolean = False
            ' Compares six values and stops at the first difference: FunctionLimit,
            ' ServerReconnectSetting and ActiveDirectoryTicket under AuthMode.ServerSetting, then
            ' OverWriteUserInfo, AuthenticationCash and EnableHomeAddress on AuthMode. Each Equals
            ' is called on the target's value, so a Nothing value on the target side throws
            ' NullReferenceException.
            If target.AuthMode.ServerSetting.FunctionLimit.Equals(AuthMode.ServerSetting.FunctionLimit) = False Then
                returnValue = False
            ElseIf target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(AuthMode.ServerSetting.ServerReconnectSetting) = False Then
                returnValue = False
            ElseIf target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then
                returnValue = False
            ElseIf target.AuthMode.OverWriteUserInfo.Equals(AuthMode.OverWriteUserInfo) = False Then
                returnValue = False
            ElseIf target.AuthMode.AuthenticationCash.Equals(AuthMode.AuthenticationCash) = False Then
                returnValue = False
            ElseIf target.AuthMode.EnableHomeAddress.Equals(AuthMode.EnableHomeAddress) = False Then
                returnValue = False
            Else
                returnValue = True
            End If
            Return returnValue
        End Function
        Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            Dim returnValue As Boolean = False
            ' Only NoBalanceJobExecution decides the result; no other value is compared.
            If target.AuthMode.NoBalanceJobExecution.Equals(AuthMode.NoBalanceJobExecution) = False Then
                returnValue = False
            Else
                returnValue = True
            End If
            Return returnValue
        End Function
        Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Two settings match when they fall into the same SimpleAuthenticateMode bucket even
            ' if AuthType differs; e.g. Device with TrackType_None and Server with TrackType_None
            ' are both UserAuth, so this returns True. Two ErrorMode settings also match each
            ' other.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False

        End Function
        ''' <summary>
        ''' 編集エラーステータスチェック関数
        ''' </summary>
        ''' <returns>True:エラー状態</returns>
        Public Function IsError() As Boolean
            ' Both error states count as an error, while Edited and Registered do not.
            Select Case myEditFlag
                Case EEditFlag.ErrorEdited, EEditFlag.ErrorRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集ステータスチェック関数
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        Public Function IsEdited() As Boolean
            ' Only Edited counts; ErrorEdited returns False here even though the value was edited,
            ' and IsError reports it instead.
            Select Case myEditFlag
                Case EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集エラーステータスチェック関数
        ''' </summary>
        ''' <returns>True:エラー状態</returns>
        Public Function IsServerError() As Boolean
            ' Same split as IsError, applied to the server edit flag, which unlike the later flags
            ' survives XML serialization.
            Select Case myServerEditFlag
                Case EEditFlag.ErrorEdited, EEditFlag.ErrorRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集ステータスチェック関数
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        Public Function IsServerEdited() As Boolean
            ' Only Edited counts for the server flag; its error states are reported by
            ' IsServerError.
            Select Case myServerEditFlag
                Case EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集エラーステータスチェック関数
        ''' </summary>
        ''' <returns>True:エラー状態</returns>
        Public Function IsServerDetailError() As Boolean
            ' Server-detail flag is excluded from XML, so after deserialization this returns False
            ' until the flag is set again.
            Select Case myServerDetailEditFlag
                Case EEditFlag.ErrorEdited, EEditFlag.ErrorRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集ステータスチェック関数
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        Public Function IsServerDetailEdited() As Boolean
            Select Case myServerDetailEditFlag
                Case EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集エラーステータスチェック関数
        ''' </summary>
        ''' <returns>True:エラー状態</returns>
        Public Function IsServerDownError() As Boolean
            ' Same error split for the server-down flag; it also starts at Registered and is
            ' excluded from XML.
            Select Case myServerDownEditFlag
                Case EEditFlag.ErrorEdited, EEditFlag.ErrorRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集ステータスチェック関数
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        Public Function IsServerDownEdited() As Boolean
            Select Case myServerDownEditFlag
                Case EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集エラーステータスチェック関数
        ''' </summary>
        ''' <returns>True:エラー状態</returns>
        Public Function IsJobExecutionError() As Boolean
            ' Same error split for the job-execution flag; IsSameJobExecutionSetting is the
            ' comparison that covers this area's value.
            Select Case myJobExecutionEditFlag
                Case EEditFlag.ErrorEdited, EEditFlag.ErrorRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集ステータスチェック関数
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        Public Function IsJobExecutionEdited() As Boolean
            Select Case myJobExecutionEditFlag
                Case EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集エラーステータスチェック関数
        ''' </summary>
        ''' <returns>True:エラー状態</returns>
        Public Function IsExtensionServerError() As Boolean
            ' Same error split for the extension-server flag.
            Select Case myExtensionServerEditFlag
                Case EEditFlag.ErrorEdited, EEditFlag.ErrorRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集ステータスチェック関数
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        Public Function IsExtensionServerEdited() As Boolean
            Select Case myExtensionServerEditFlag
                Case EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Checks the same members in the same order as Equals and likewise ignores edit flags; the
        ''' one difference is that AuthMode goes through its own CompareWithout_AssignedAuthUser
        ''' instead of Equals, so a change to Equals needs a matching change here.
        ''' </summary>
        Public Overloads Function CompareWithout_AssignedAuthUser(ByVal objInfo As CAuthSetting) As Boolean
            Dim o2 As CAuthSetting = objInfo
            If CommonMode.Equals(o2.CommonMode) = False Then
                Return False
            End If
            If AuthMode.CompareWithout_AssignedAuthUser(o2.AuthMode) = False Then
                Return False
            End If
            If TrackMode.Equals(o2.TrackMode) = False Then
                Return False
            End If
            ' Same one-sided condition as in Equals: IsPublicUser is read from this object and
            ' AuthType from the other.
            If AuthMode.IsPublicUser Then
                If o2.AuthMode.AuthType = CAuthMode.AuthType_Device _
                OrElse o2.AuthMode.AuthType = CAuthMode.AuthType_DeviceAndServer _
                OrElse o2.AuthMode.AuthType = CAuthMode.AuthType_DeviceAndExtServer Then
                    If PublicUserSetting.Equals(o2.PublicUserSetting) = False Then
                        Return False
                    End If
                End If
            End If
            If UserAndTrack.Equals(o2.UserAndTrack) = False Then
                Return False
            End If
            If AuthAndPrintSetting.Equals(o2.AuthAndPrintSetting) = False Then
                Return False
            End If
            If BoxOperation.Equals(o2.BoxOperation) = False Then
                Return False
            End If
            If PrintEasyAuthentication.Equals(o2.PrintEasyAuthentication) = False Then
                Return False
            End If
            If AuthDataSearch.Equals(o2.AuthDataSearch) = False Then
                Return False
            End If
            If StrengthenAuthSetting.Equals(o2.StrengthenAuthSetting) = False Then
                Return False
            End If
            If ServerGroupSetting.Equals(o2.ServerGroupSetting) = False Then
                Return False
            End If
            o2 = Nothing
            Return True
        End Function

    End Class

End Namespace

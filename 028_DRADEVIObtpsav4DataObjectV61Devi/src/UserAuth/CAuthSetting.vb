' Holds a device's authentication settings as parameter objects plus per-area edit flags, and
' serializes to XML under the type name AuthSetting. AuthMode.AuthType, AuthMode.MiddleServerUse
' and TrackMode.TrackType are the inputs to every derived mode: AuthenticateMode,
' SimpleAuthenticateMode and SimpleAuthenticateMode_MideVan each fold them into one of the enums
' declared here, and SimpleTrackMode is built on top of SimpleAuthenticateMode. Copy duplicates
' the whole tree, while Equals and the IsSame functions compare chosen parts against another
' instance. The IsError and IsEdited pairs each read one edit flag. Computed properties and most
' edit flags are marked XmlIgnore, so only stored settings round-trip through XML.
Option Strict On

Imports System
Namespace UserAuth
    ''' <summary>
    ''' Properties that have a setter and no XmlIgnore are what gets written: the parameter objects,
    ''' BoxOperation, EditFlag and ServerEditFlag. Read-only and XmlIgnore properties are skipped
    ''' and are derived again after loading.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting

#Region "列挙体"

        ''' <summary>
        ''' Result of AuthenticateMode. It has one value for each recognised pairing of
        ''' authentication type and tracking type, with MiddleServer for middle-server use and
        ''' ErrorMode for any pairing the mapping does not list.
        ''' </summary>
        Public Enum EAuthMode
            None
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
            DeviceServerTrack
            DeviceServerTrackWith
            ErrorMode
        End Enum

        ''' <summary>
        ''' Result of SimpleAuthenticateMode. Device, Server, DeviceServer and DeviceExtServer
        ''' authentication all collapse into UserAuth or UserAuthAndTrack, so which server is
        ''' involved is lost.
        ''' </summary>
        Public Enum EAuthModeSimple
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

        ''' <summary>
        ''' Result of SimpleAuthenticateMode_MideVan. Unlike EAuthModeSimple it keeps server-based
        ''' types apart: Server, the DeviceServer pair and the DeviceExtServer pair each have a
        ''' value with and without tracking.
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan
            None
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
        ''' Result of SimpleTrackMode. It only says whether tracking uses an account, a password
        ''' alone, or nothing.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

#End Region

        ''' <summary>
        ''' Overall edit status, read by IsError and IsEdited. It starts as Registered, so a new
        ''' instance reports neither an error nor an edit. Equals ignores it.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' Each parameter object starts as a new instance. Copy and Equals call methods on every
        ''' one of them without checking, so they must stay non-Nothing.
        ''' </summary>
        Private myCommonMode As New Parameter.CCommonMode

        ''' <summary>
        ''' AuthType and MiddleServerUse on this object, together with TrackMode.TrackType, drive
        ''' every derived mode property and IsSameAuthMode.
        ''' </summary>
        Private myAuthMode As New Parameter.CAuthMode

        ''' <summary>
        ''' TrackType here can be rewritten by the TrackWithAuthentication setter, not only by
        ''' direct assignment.
        ''' </summary>
        Private myTrackMode As New Parameter.CTrackMode

        ''' <summary>
        ''' Equals compares this only under the public-user condition described there.
        ''' </summary>
        Private myPublicUserSetting As New Parameter.CAuthUserSetting

        Private myUserAndTrack As New Parameter.CUserAndTrack

        Private myAuthAndPrintSetting As New Parameter.CAuthAndPrintSetting

        ''' <summary>
        ''' Holds one of the BoxOperation_ constants and defaults to Public. Equals compares it with
        ''' String.Equals, which is ordinal and case-sensitive, and it must not be Nothing when
        ''' Equals runs.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public

        Private myPrintEasyAuthentication As New Parameter.CPrintEasyAuthentication

        Private myAuthDataSearch As New Parameter.CAuthDataSearch

        Private myStrengthenAuthSetting As New Parameter.CStrengthenAuthSetting

        ''' <summary>
        ''' Each of these area flags backs one IsXxxError/IsXxxEdited pair. Only ServerEditFlag's
        ''' property lacks XmlIgnore, so the other five come back as Registered after
        ''' deserialization, from these initializers.
        ''' </summary>
        Private myServerEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered

        Private myServerDetailEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered

        Private myServerDownEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered

        Private myExtensionServerEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered

        Private myJobExecutionEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered

        Private myAlternateServerEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered


        ''' <summary>
        ''' Allowed values for BoxOperation; the field initializer uses Public.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' The setters keep the reference they are given, so the caller and this instance share
        ''' that object afterwards.
        ''' </summary>
        Public Property CommonMode() As Parameter.CCommonMode
            Get
                Return Me.myCommonMode
            End Get
            Set(ByVal value As Parameter.CCommonMode)
                Me.myCommonMode = value
            End Set
        End Property

        Public Property AuthMode() As Parameter.CAuthMode
            Get
                Return Me.myAuthMode
            End Get
            Set(ByVal value As Parameter.CAuthMode)
                Me.myAuthMode = value
            End Set
        End Property

        Public Property TrackMode() As Parameter.CTrackMode
            Get
                Return Me.myTrackMode
            End Get
            Set(ByVal value As Parameter.CTrackMode)
                Me.myTrackMode = value
            End Set
        End Property

        Public Property PublicUserSetting() As Parameter.CAuthUserSetting
            Get
                Return Me.myPublicUserSetting
            End Get
            Set(ByVal value As Parameter.CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        Public Property UserAndTrack() As Parameter.CUserAndTrack
            Get
                Return Me.myUserAndTrack
            End Get
            Set(ByVal value As Parameter.CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        Public Property AuthAndPrintSetting() As Parameter.CAuthAndPrintSetting
            Get
                Return Me.myAuthAndPrintSetting
            End Get
            Set(ByVal value As Parameter.CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        Public Property BoxOperation() As String
            Get
                Return Me.myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
        End Property

        Public Property PrintEasyAuthentication() As Parameter.CPrintEasyAuthentication
            Get
                Return Me.myPrintEasyAuthentication
            End Get
            Set(ByVal value As Parameter.CPrintEasyAuthentication)
                myPrintEasyAuthentication = value
            End Set
        End Property

        Public Property AuthDataSearch() As Parameter.CAuthDataSearch
            Get
                Return Me.myAuthDataSearch
            End Get
            Set(ByVal value As Parameter.CAuthDataSearch)
                Me.myAuthDataSearch = value
            End Set
        End Property

        Public Property StrengthenAuthSetting() As Parameter.CStrengthenAuthSetting
            Get
                Return Me.myStrengthenAuthSetting
            End Get
            Set(ByVal value As Parameter.CStrengthenAuthSetting)
                Me.myStrengthenAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other area flags declared further down, this property has no XmlIgnore, so it
        ''' is serialized alongside EditFlag.
        ''' </summary>
        Public Property ServerEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance and duplicates each parameter object through its own Copy method.
        ''' All seven edit flags are copied by value, so the copy keeps the same error and edit
        ''' state as the source.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            Dim newItem As New CAuthSetting
            With newItem
                .EditFlag = Me.EditFlag
                .CommonMode = Me.CommonMode.Copy()
                .AuthMode = Me.AuthMode.Copy()
                .TrackMode = Me.TrackMode.Copy()
                .PublicUserSetting = Me.PublicUserSetting.Copy()
                .UserAndTrack = Me.UserAndTrack.Copy()
                .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy()
                ' Strings are immutable, so sharing the same BoxOperation reference between source
                ' and copy is harmless.
                .BoxOperation = Me.BoxOperation
                .PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy()
                .AuthDataSearch = Me.AuthDataSearch.Copy()
                .StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy()
                .ServerEditFlag = Me.ServerEditFlag
                .ServerDetailEditFlag = Me.ServerDetailEditFlag
                .ServerDownEditFlag = Me.ServerDownEditFlag
                .ExtensionServerEditFlag = Me.ExtensionServerEditFlag
                .JobExecutionEditFlag = Me.JobExecutionEditFlag
                .AlternateServerEditFlag = Me.AlternateServerEditFlag
            End With
            Return newItem
        End Function

        ''' <summary>
        ''' Compares setting content only and returns False at the first part that differs. No edit
        ''' flag takes part, so two instances with equal settings but different edit states are
        ''' equal. This is an overload taking CAuthSetting and does not override Object.Equals, so
        ''' code that calls Equals through Object still gets reference comparison. objInfo must not
        ''' be Nothing, because the With block reads its members directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            With objInfo
                If Me.CommonMode.Equals(.CommonMode) = False Then
                    Return False
                End If
                If Me.AuthMode.Equals(.AuthMode) = False Then
                    Return False
                End If
                If Me.TrackMode.Equals(.TrackMode) = False Then
                    Return False
                End If
                ' PublicUserSetting is compared only when this instance has a public user enabled
                ' and objInfo's AuthType is Device, DeviceServer or DeviceExtServer. Under any
                ' other combination, differences in it do not affect the result. The public-user
                ' test reads this instance, while the type test reads objInfo.
                If Me.AuthMode.IsPublicUser = True Then
                    Select Case .AuthMode.AuthType
                        Case Parameter.CAuthMode.AuthType_Device, _
                        Parameter.CAuthMode.AuthType_DeviceServer, _
                        Parameter.CAuthMode.AuthType_DeviceExtServer
                            If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                                Return False
                            End If
                    End Select
                End If
                If Me.UserAndTrack.Equals(.UserAndTrack) = False Then
                    Return False
                End If
                If Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                    Return False
                End If
                If Me.BoxOperation.Equals(.BoxOperation) = False Then
                    Return False
                End If
                If Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
                    Return False
                End If
                If Me.AuthDataSearch.Equals(.AuthDataSearch) = False Then
                    Return False
                End If
                If Me.StrengthenAuthSetting.Equals(.StrengthenAuthSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        'DeviceTrackWithAuth対応 START
        <Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Exposes a Boolean as the string True or False. With no authentication the result
                ' is always False. Otherwise it is True for OnWithUserAuthentication and
                ' UserSelect, and False for every other tracking type.
                If Me.AuthMode.AuthType.Equals(Parameter.CAuthMode.AuthType_None) Then
                    'ここでは意味無し
                    Return Boolean.FalseString
                End If
                If Me.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_OnWithUserAuthentication) OrElse _
                    Me.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_UserSelect) Then
                    Return Boolean.TrueString
                End If
                Return Boolean.FalseString
            End Get
            Set(ByVal value As String)
                ' TrackType is changed only when authentication is on and tracking is neither None
                ' nor Password-only. In those three cases the assignment is silently dropped, and
                ' the value string is not even parsed.
                If Me.AuthMode.AuthType.Equals(Parameter.CAuthMode.AuthType_None) Then
                    'ここでは意味無し
                    Exit Property
                End If
                If Me.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_None) Then
                    Exit Property
                End If
                If Me.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_Password) Then
                    Exit Property
                End If
                ' Convert.ToBoolean reads True or False case-insensitively and treats Nothing as
                ' False, so Nothing switches tracking to AccountPassword. Any other text throws
                ' FormatException. For example, with Device authentication and UserSelect
                ' tracking, assigning "False" gives AccountPassword and assigning "True" gives
                ' OnWithUserAuthentication. Either assignment replaces UserSelect, even though
                ' UserSelect already read as True.
                If Convert.ToBoolean(value) Then
                    Me.TrackMode.TrackType = Parameter.CTrackMode.TrackType_OnWithUserAuthentication
                Else
                    Me.TrackMode.TrackType = Parameter.CTrackMode.TrackType_AccountPassword
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' Turns the string from TrackWithAuthentication back into a Boolean. That getter
                ' yields only Boolean.TrueString or Boolean.FalseString, so the conversion cannot
                ' fail.
                Return CType(Me.TrackWithAuthentication, Boolean)
            End Get
        End Property
        'DeviceTrackWithAuth対応 END

        <Xml.Serialization.XmlIgnore()>
        Public Property ServerDetailEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myServerDetailEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                Me.myServerDetailEditFlag = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public Property ServerDownEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myServerDownEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                Me.myServerDownEditFlag = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public Property ExtensionServerEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myExtensionServerEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                Me.myExtensionServerEditFlag = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public Property JobExecutionEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myJobExecutionEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                Me.myJobExecutionEditFlag = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public Property AlternateServerEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myAlternateServerEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                Me.myAlternateServerEditFlag = value
            End Set
        End Property

#Region "Property Utility"
        ''' <summary>
        ''' 認証モード名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse set to On overrides everything else: the auth and track types
                ' are not examined at all.
                If Me.AuthMode.MiddleServerUse.Equals(Parameter.CAuthMode.MiddleServerUse_On) Then
                    Return EAuthMode.MiddleServer
                End If

                ' Each authentication type is paired with the tracking type, and unknown
                ' authentication types give ErrorMode. For example, AuthType_Server with
                ' TrackType_OnWithUserAuthentication gives ServerTrackWith, and AuthType_Server
                ' with TrackType_Password gives ErrorMode.
                Select Case Me.AuthMode.AuthType
                    Case Parameter.CAuthMode.AuthType_None
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthMode.None
                            ' With no authentication, UserSelect is treated like AccountPassword
                            ' and gives TrackAccount, while SimpleAuthenticateMode returns
                            ' ErrorMode for the same input. OnWithUserAuthentication gives
                            ' ErrorMode here.
                            Case Parameter.CTrackMode.TrackType_AccountPassword, _
                                    Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthMode.TrackAccount
                            Case Parameter.CTrackMode.TrackType_Password
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case Parameter.CAuthMode.AuthType_Device
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthMode.Device
                            ' UserSelect is listed in this case and again in the next one. Select
                            ' Case takes the first match, so Device authentication with UserSelect
                            ' gives DeviceTrack.
                            Case Parameter.CTrackMode.TrackType_AccountPassword, _
                                Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthMode.DeviceTrack
                            Case Parameter.CTrackMode.TrackType_OnWithUserAuthentication, _
                                Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case Parameter.CAuthMode.AuthType_Server
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthMode.Server
                            Case Parameter.CTrackMode.TrackType_AccountPassword, _
                                    Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthMode.ServerTrack
                            Case Parameter.CTrackMode.TrackType_OnWithUserAuthentication
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' DeviceExtServer gives the same results as DeviceServer here. Only
                    ' SimpleAuthenticateMode_MideVan tells them apart.
                    Case Parameter.CAuthMode.AuthType_DeviceServer, Parameter.CAuthMode.AuthType_DeviceExtServer
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthMode.DeviceServer
                            Case Parameter.CTrackMode.TrackType_AccountPassword, _
                                    Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthMode.DeviceServerTrack
                            Case Parameter.CTrackMode.TrackType_OnWithUserAuthentication
                                Return EAuthMode.DeviceServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' Reached only when MiddleServerUse is not On, since that case returned
                    ' earlier. The result is MiddleServer whatever the tracking type.
                    Case Parameter.CAuthMode.AuthType_MiddleServer
                        Return EAuthMode.MiddleServer

                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property
        ''' <summary>
        ''' TrackMode用 
        ''' SimpleAuthenticateModeを配慮
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Tracking is derived from SimpleAuthenticateMode rather than from TrackType
                ' directly, so any input that mode reports as ErrorMode gives None.
                ' UserAuthAndTrack always reports Account, even when the underlying TrackType is
                ' OnWithUserAuthentication or UserSelect. MiddleServer has no case, so the getter
                ' ends without a Return and yields the enum default, None.
                Select Case Me.SimpleAuthenticateMode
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
        ''' ZUS
        ''' 認証モード名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Same middle-server override as AuthenticateMode: it wins before any type is
                ' inspected.
                If Me.AuthMode.MiddleServerUse.Equals(Parameter.CAuthMode.MiddleServerUse_On) Then
                    Return EAuthModeSimple.MiddleServer
                End If

                ' The four user-authentication types collapse into UserAuth when there is no
                ' tracking, and into UserAuthAndTrack for AccountPassword,
                ' OnWithUserAuthentication or UserSelect. Any other tracking type gives ErrorMode.
                ' For example, AuthType_DeviceServer with TrackType_UserSelect gives
                ' UserAuthAndTrack.
                Select Case Me.AuthMode.AuthType
                    Case Parameter.CAuthMode.AuthType_None
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple.None
                            ' Without authentication, only AccountPassword counts as account
                            ' tracking. UserSelect and OnWithUserAuthentication give ErrorMode,
                            ' which then makes SimpleTrackMode report None.
                            Case Parameter.CTrackMode.TrackType_AccountPassword
                                Return EAuthModeSimple.TrackAccount
                            Case Parameter.CTrackMode.TrackType_Password
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_Device
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple.UserAuth
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_Server
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple.UserAuth
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_DeviceServer
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple.UserAuth
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_MiddleServer
                        Return EAuthModeSimple.MiddleServer
                    Case Parameter.CAuthMode.AuthType_DeviceExtServer
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple.UserAuth
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property
        ''' <summary>
        ''' Follows the same structure and tracking rules as SimpleAuthenticateMode, but the
        ''' server-based types keep their own values. Server alone gives Server or TrackAndServer.
        ''' DeviceServer gives UserAuthAndServer or UserAuthAndTrackAndServer. DeviceExtServer gives
        ''' the ExtServer pair. Device alone still gives UserAuth or UserAuthAndTrack.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' The middle-server override comes first here too, so it hides every server
                ' distinction below.
                If Me.AuthMode.MiddleServerUse.Equals(Parameter.CAuthMode.MiddleServerUse_On) Then
                    Return EAuthModeSimple_MideVan.MiddleServer
                End If

                Select Case Me.AuthMode.AuthType
                    Case Parameter.CAuthMode.AuthType_None
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple_MideVan.None
                            Case Parameter.CTrackMode.TrackType_AccountPassword
                                Return EAuthModeSimple_MideVan.TrackAccount
                            Case Parameter.CTrackMode.TrackType_Password
                                Return EAuthModeSimple_MideVan.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_Device
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple_MideVan.UserAuth
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_Server
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple_MideVan.Server
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_DeviceServer
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple_MideVan.UserAuthAndServer
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case Parameter.CAuthMode.AuthType_MiddleServer
                        Return EAuthModeSimple_MideVan.MiddleServer
                    Case Parameter.CAuthMode.AuthType_DeviceExtServer
                        Select Case Me.TrackMode.TrackType
                            Case Parameter.CTrackMode.TrackType_None
                                Return EAuthModeSimple_MideVan.UserAuthAndExtServer
                            Case Parameter.CTrackMode.TrackType_AccountPassword, Parameter.CTrackMode.TrackType_OnWithUserAuthentication, Parameter.CTrackMode.TrackType_UserSelect
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case Else
                        Return EAuthModeSimple_MideVan.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Returns True when the two settings agree exactly on AuthType, TrackType and
        ''' MiddleServerUse. Failing that, it still returns True when three conditions hold: this
        ''' side uses user authentication without a middle server, both sides track with
        ''' AccountPassword or OnWithUserAuthentication, and the target's AuthType is not None. For
        ''' example, Device with AccountPassword compared to Server with OnWithUserAuthentication,
        ''' middle server off, returns True. Device with AccountPassword compared to Device with
        ''' UserSelect returns False.
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
                Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                Return True
            End If

            ' Only this instance's MiddleServerUse and AuthType are screened here. A target whose
            ' middle server is On, or whose AuthType is MiddleServer, can still match, so swapping
            ' the two instances can change the result.
            If Me.AuthMode.AuthType.Equals(Parameter.CAuthMode.AuthType_None) = False And _
                Me.AuthMode.AuthType.Equals(Parameter.CAuthMode.AuthType_MiddleServer) = False And _
                Me.AuthMode.MiddleServerUse.Equals(Parameter.CAuthMode.MiddleServerUse_On) = False Then
                If Me.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_AccountPassword) OrElse _
                    Me.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_OnWithUserAuthentication) Then
                    If target.AuthMode.AuthType.Equals(Parameter.CAuthMode.AuthType_None) = False Then
                        If target.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_AccountPassword) OrElse _
                            target.TrackMode.TrackType.Equals(Parameter.CTrackMode.TrackType_OnWithUserAuthentication) Then
                            Return True
                        End If
                    End If
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Compares six server-related values: three under AuthMode.ServerSetting and three
        ''' directly on AuthMode. It returns False at the first difference. Nothing else in AuthMode
        ''' or the other parameter objects is considered.
        ''' </summary>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            If target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) = False Then
                Return False
            End If
            If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) = False Then
                Return False
            End If
            If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then
                Return False
            End If
            If target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) = False Then
                Return False
            End If
            If target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) = False Then
                Return False
            End If

            If target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Only NoBalanceJobExecution is compared; all other settings are ignored.
        ''' </summary>
        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            If target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Compares the collapsed SimpleAuthenticateMode values, so settings that differ in detail
        ''' can still match. For example, Device with no tracking and Server with no tracking both
        ''' give UserAuth and return True. Two settings that both give ErrorMode also return True.
        ''' </summary>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' OnError and OnErrorDuplicate both count as an error. Every other value, including the
        ''' initial Registered, returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Only Modified counts as edited. An instance flagged OnError is therefore not reported as
        ''' edited, even if its content was changed.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' The pairs from here on repeat the IsError/IsEdited tests, each on its own area flag.
        ''' Each pair reads one value, so an area is never reported as both in error and edited.
        ''' </summary>
        Public Function IsServerError() As Boolean
            Select Case Me.myServerEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerEdited() As Boolean
            Select Case Me.myServerEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerDetailError() As Boolean
            Select Case Me.myServerDetailEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerDetailEdited() As Boolean
            Select Case Me.myServerDetailEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerDownError() As Boolean
            Select Case Me.myServerDownEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerDownEdited() As Boolean
            Select Case Me.myServerDownEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        Public Function IsJobExecutionError() As Boolean
            Select Case Me.myJobExecutionEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsJobExecutionEdited() As Boolean
            Select Case Me.myJobExecutionEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        Public Function IsExtensionServerError() As Boolean
            Select Case Me.myExtensionServerEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsExtensionServerEdited() As Boolean
            Select Case Me.myExtensionServerEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        Public Function IsAlternateServerError() As Boolean
            Select Case Me.myAlternateServerEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsAlternateServerEdited() As Boolean
            Select Case Me.myAlternateServerEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function
#End Region


    End Class
End Namespace

' Holds one device's user-authentication and tracking configuration as an XML-serializable object
' tree, with the mode settings and related options held in separately owned sub-objects. Callers
' read or replace those sub-objects through properties, clone the whole tree with Copy, and
' compare two trees with Equals or the narrower IsSame* functions. Read-only properties combine
' AuthMode.AuthType, AuthMode.MiddleServerUse and TrackMode.TrackType into enum codes at three
' levels of detail, each checking MiddleServerUse before AuthType. Four independent edit flags
' record per-section state (main, server, server detail, server down), and the Is*Error and
' Is*Edited helpers turn each flag into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports System.Xml.Serialization


Namespace UserAuth
''' <summary>
''' XmlType makes XmlSerializer use "AuthSetting" as the XML type name for this class. Properties
''' without XmlIgnore are written; the computed properties and two of the edit flags are not.
''' </summary>
<System.Xml.Serialization.XmlType("AuthSetting")> _
Public Class CAuthSetting

    ''' <summary>
    ''' Starts as Registered, so a new instance reports neither IsError nor IsEdited until a caller
    ''' sets another value.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
    ''' <summary>
    ''' Every sub-object is created here, so the getters return a live object unless a caller
    ''' assigns Nothing. Copy, Equals and the mode properties dereference these objects without a
    ''' Nothing check.
    ''' </summary>
    Private myCommonMode As New CCommonMode
    Private myAuthMode As New CAuthMode
    Private myTrackMode As New CTrackMode
    Private myPublicUserSetting As New CAuthUserSetting
    Private myUserAndTrack As New CUserAndTrack
    Private myAuthAndPrintSetting As New CAuthAndPrintSetting
    ''' <summary>
    ''' Defaults to the "Public" constant below. The setter does no validation, so any string can be
    ''' stored, and Equals compares it case-sensitively.
    ''' </summary>
    Private myBoxOperation As String = BoxOperation_Public
    Public Const BoxOperation_Public As String = "Public"
    Public Const BoxOperation_Delete As String = "Delete"
    Private myPrintEasyAuthentication As New CPrintEasyAuthentication
    Private myAuthDataSearch As New CAuthDataSearch
    ''' <summary>
    ''' Server-section counterpart of myEditFlag, read by IsServerError and IsServerEdited. Unlike
    ''' the detail and down flags, its property is serialized.
    ''' </summary>
    Private myServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    Public Property CommonMode() As CCommonMode
        Get
            Return myCommonMode
        End Get
        Set(ByVal Value As CCommonMode)
            myCommonMode = Value
        End Set
    End Property

    Public Property AuthMode() As CAuthMode
        Get
            Return myAuthMode
        End Get
        Set(ByVal Value As CAuthMode)
            myAuthMode = Value
        End Set
    End Property

    Public Property TrackMode() As CTrackMode
        Get
            Return myTrackMode
        End Get
        Set(ByVal Value As CTrackMode)
            myTrackMode = Value
        End Set
    End Property

    Public Property PublicUserSetting() As CAuthUserSetting
        Get
            Return myPublicUserSetting
        End Get
        Set(ByVal Value As CAuthUserSetting)
            myPublicUserSetting = Value
        End Set
    End Property

    Public Property UserAndTrack() As CUserAndTrack
        Get
            Return myUserAndTrack
        End Get
        Set(ByVal Value As CUserAndTrack)
            myUserAndTrack = Value
        End Set
    End Property

    Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
        Get
            Return myAuthAndPrintSetting
        End Get
        Set(ByVal Value As CAuthAndPrintSetting)
            myAuthAndPrintSetting = Value
        End Set
    End Property

    Public Property BoxOperation() As String
        Get
            Return myBoxOperation
        End Get
        Set(ByVal Value As String)
            myBoxOperation = Value
        End Set
    End Property

    Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
        Get
            Return myPrintEasyAuthentication
        End Get
        Set(ByVal value As CPrintEasyAuthentication)
            myPrintEasyAuthentication = value
        End Set
    End Property

    Public Property AuthDataSearch() As CAuthDataSearch
        Get
            Return myAuthDataSearch
        End Get
        Set(ByVal value As CAuthDataSearch)
            myAuthDataSearch = value
        End Set
    End Property

    Public Property ServerEditFlag() As CEnumDefine.EEditFlag
        Get
            Return myServerEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myServerEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Sub-objects are copied through their own Copy; strings are shared, which is harmless because
    ''' they are immutable. A new field has to be added here and in Equals.
    ''' </summary>
    Public Function Copy() As CAuthSetting
        Dim objInfo As New CAuthSetting
        With objInfo
            ' The edit flags are value types and are assigned directly. The sub-objects are
            ' duplicated through their own Copy, so changing the clone's sub-objects leaves this
            ' instance untouched.
            .EditFlag = Me.EditFlag
            .CommonMode = Me.CommonMode.Copy
            .AuthMode = Me.AuthMode.Copy
            .TrackMode = Me.TrackMode.Copy
            .PublicUserSetting = Me.PublicUserSetting.Copy
            .UserAndTrack = Me.UserAndTrack.Copy
            .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
            .BoxOperation = Me.BoxOperation
            .PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
            .AuthDataSearch = Me.AuthDataSearch.Copy
            .ServerEditFlag = Me.ServerEditFlag
            ' These two flags are XmlIgnore, so an XML round trip drops them, but Copy keeps them.
            .ServerDetailEditFlag = Me.ServerDetailEditFlag
            .ServerDownEditFlag = Me.ServerDownEditFlag
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Stops at the first section that differs. No edit flag is compared, so two settings that
    ''' differ only in EditFlag or the server flags are equal. Passing Nothing throws when
    ''' .CommonMode is read.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean

        With objInfo

            If Not Me.CommonMode.Equals(.CommonMode) Then
                Return False
            End If

            If Not Me.AuthMode.Equals(.AuthMode) Then
                Return False
            End If

            If Not Me.TrackMode.Equals(.TrackMode) Then
                Return False
            End If

            ' PublicUserSetting counts only when this side uses a public user and the other side's
            ' AuthType is one of the three device-based types. Example: with IsPublicUser True and
            ' target AuthType "Server", different public-user settings still compare equal.
            If Me.AuthMode.IsPublicUser Then
                If .AuthMode.AuthType = "Device" OrElse .AuthMode.AuthType = "DeviceAndServer" OrElse .AuthMode.AuthType = "DeviceAndExtServer" Then
                    If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then
                        Return False
                    End If
                End If
            End If

            If Not Me.UserAndTrack.Equals(.UserAndTrack) Then
                Return False
            End If

            If Not Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) Then
                Return False
            End If

            ' Me.BoxOperation must not be Nothing here, or the call throws before the comparison.
            If Not Me.BoxOperation.Equals(.BoxOperation) Then
                Return False
            End If

            If Not Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) Then
                Return False
            End If

            If Not Me.AuthDataSearch.Equals(.AuthDataSearch) Then
                Return False
            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' Detailed code produced by AuthenticateMode. "DeviceAndServer" and "DeviceAndExtServer" both
    ''' map to the DeviceServer* members, and "With" marks track type "OnWithUserAuthentication".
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
    ''' Tracking-only view derived in SimpleTrackMode from EAuthModeSimple.
    ''' </summary>
    Public Enum ETrackModeSimple
        None
        Account
        Password
    End Enum

    ''' <summary>
    ''' Coarse code from SimpleAuthenticateMode. Device, Server and both DeviceAnd* types collapse
    ''' into UserAuth or UserAuthAndTrack.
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
    ''' Wider version of EAuthModeSimple that also tells the server variants apart; filled only by
    ''' SimpleAuthenticateMode_MideVan.
    ''' </summary>
    Public Enum EAuthModeSimple_MideVan
        None
        UserAuth
        UserAuthAndTrack
        TrackAccount
        TrackPasswordOnly
        MiddleServer

        ''' <summary>
        ''' Produced only for AuthType "Server" (Server, TrackAndServer) and "DeviceAndServer"
        ''' (UserAuthAndServer, UserAuthAndTrackAndServer).
        ''' </summary>
        Server
        TrackAndServer
        UserAuthAndServer
        UserAuthAndTrackAndServer

        ''' <summary>
        ''' Produced only for AuthType "DeviceAndExtServer", keeping it apart from
        ''' "DeviceAndServer".
        ''' </summary>
        UserAuthAndExtServer
        UserAuthAndTrackAndExtServer

        ErrorMode
    End Enum

    ''' <summary>
    ''' String-valued Boolean: the getter returns Boolean.TrueString or FalseString. Because it is
    ''' XmlIgnore, the value is always recomputed from TrackMode.TrackType. The getter gives False
    ''' whenever AuthType is "None", and True for "OnWithUserAuthentication" or "UserSelect". The
    ''' setter does nothing when AuthType is "None" or TrackType is "None" or "Password". Otherwise
    ''' it rewrites TrackType, so setting "False" on "UserSelect" turns it into "AccountPassword".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property TrackWithAuthentication() As String
        Get
            If AuthMode.AuthType.Equals("None") Then
                Return Boolean.FalseString
            End If
            If TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                TrackMode.TrackType.Equals("UserSelect") Then
                Return Boolean.TrueString
            End If
            Return Boolean.FalseString     '2019.04.01 TrakMode Up
        End Get
        Set(ByVal value As String)
            If AuthMode.AuthType.Equals("None") Then
                Exit Property
            End If
            If TrackMode.TrackType.Equals("None") OrElse TrackMode.TrackType.Equals("Password") Then
                Exit Property
            End If
            ' Convert.ToBoolean treats Nothing as False and throws FormatException for text that
            ' is not "True" or "False".
            If Convert.ToBoolean(value) Then
                TrackMode.TrackType = "OnWithUserAuthentication"
            Else
                TrackMode.TrackType = "AccountPassword"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parses the string getter above with CBool, so it never sees other text.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsTrackWithAuthentication() As Boolean
        Get
            Return CBool(TrackWithAuthentication)
        End Get
    End Property


    ''' <summary>
    ''' Detail-section edit flag. It is XmlIgnore, so it exists only in memory, and Copy carries it.
    ''' </summary>
    Private myServerDetailEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property ServerDetailEditFlag() As CEnumDefine.EEditFlag
        Get
            Return myServerDetailEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myServerDetailEditFlag = Value
        End Set
    End Property


    ''' <summary>
    ''' Server-down edit flag. It is in memory only, like the detail flag, and read by
    ''' IsServerDownError and IsServerDownEdited.
    ''' </summary>
    Private myServerDownEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property ServerDownEditFlag() As CEnumDefine.EEditFlag
        Get
            Return myServerDownEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myServerDownEditFlag = Value
        End Set
    End Property

#Region " 複合Property "

    ''' <summary>
    ''' Most detailed single code for the current combination. The outer Select picks by AuthType,
    ''' and the inner one by TrackType. Example: AuthType "Server" with TrackType
    ''' "OnWithUserAuthentication" gives ServerTrackWith. Any pairing not listed, such as "Device"
    ''' with "Password", gives ErrorMode.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property AuthenticateMode() As EAuthMode
        Get

            ' MiddleServerUse "On" overrides every AuthType and TrackType, so a "Device" setting
            ' with this flag still reports MiddleServer.
            If Me.AuthMode.MiddleServerUse.Equals("On") Then
                Return EAuthMode.MiddleServer
            End If

            Select Case Me.AuthMode.AuthType
                Case "None"

                    ' With no user authentication, "OnWithUserAuthentication" has no mapping and
                    ' falls to ErrorMode.
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthMode.None
                        Case "AccountPassword", "UserSelect"
                            Return EAuthMode.TrackAccount
                        Case "Password"
                            Return EAuthMode.TrackPasswordOnly
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select

                Case "Device"

                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthMode.Device
                        Case "AccountPassword", "UserSelect"
                            Return EAuthMode.DeviceTrack
                        Case "OnWithUserAuthentication"
                            Return EAuthMode.DeviceTrackWith
                            '2019.04.01 Silentauth Up Start
                        Case "UserSelect"
                            Return EAuthMode.DeviceTrackWith
                            '2019.04.01 Silentauth Up End
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select

                Case "Server"

                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthMode.Server
                        Case "AccountPassword", "UserSelect"
                            Return EAuthMode.ServerTrack
                        Case "OnWithUserAuthentication"
                            Return EAuthMode.ServerTrackWith
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select

                ' Both DeviceAnd* types give the same codes here. Only
                ' SimpleAuthenticateMode_MideVan separates them.
                Case "DeviceAndServer", "DeviceAndExtServer"

                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthMode.DeviceServer
                        Case "AccountPassword", "UserSelect"
                            Return EAuthMode.DeviceServerTrack
                        Case "OnWithUserAuthentication"
                            Return EAuthMode.DeviceServerTrackWith
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select

                Case "MiddleServer"
                    Return EAuthMode.MiddleServer

                Case Else
                    Return EAuthMode.ErrorMode
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Derived from SimpleAuthenticateMode rather than the raw strings. Example: "Device" with
    ''' "UserSelect" gives UserAuthAndTrack, which gives Account.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
        Get
            Dim TempAuthType As EAuthModeSimple = SimpleAuthenticateMode()

            Select Case TempAuthType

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
    ''' Coarse code used by IsSameAuthModeForDetailWrite and SimpleTrackMode. The MiddleServerUse
    ''' check runs first, as in AuthenticateMode.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
        Get
            If Me.AuthMode.MiddleServerUse.Equals("On") Then
                Return EAuthModeSimple.MiddleServer
            End If

            Select Case Me.AuthMode.AuthType
                ' Without user authentication, only "AccountPassword" and "Password" count as
                ' tracking. Any other TrackType gives ErrorMode.
                Case "None"
                    Select Case Me.TrackMode.TrackType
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
                    ' All three tracking types, including "UserSelect", collapse into
                    ' UserAuthAndTrack under every user-authenticating AuthType.
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple.UserAuth
                        Case "AccountPassword", _
                             "OnWithUserAuthentication", _
                             "UserSelect"
                            Return EAuthModeSimple.UserAuthAndTrack
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select

                Case "Server"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple.UserAuth
                        Case "AccountPassword", _
                             "OnWithUserAuthentication", _
                             "UserSelect"
                            Return EAuthModeSimple.UserAuthAndTrack
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select

                Case "DeviceAndServer"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple.UserAuth
                        Case "AccountPassword", _
                             "OnWithUserAuthentication", _
                             "UserSelect"
                            Return EAuthModeSimple.UserAuthAndTrack
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select

                Case "MiddleServer"
                    Return EAuthModeSimple.MiddleServer

                Case "DeviceAndExtServer"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple.UserAuth
                        Case "AccountPassword", _
                             "OnWithUserAuthentication", _
                             "UserSelect"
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
    ''' Same branching as SimpleAuthenticateMode, but each server-using AuthType gets its own
    ''' members. Example: "DeviceAndExtServer" with "AccountPassword" gives
    ''' UserAuthAndTrackAndExtServer, where the coarse property gives UserAuthAndTrack.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
        Get
            If Me.AuthMode.MiddleServerUse.Equals("On") Then
                Return EAuthModeSimple_MideVan.MiddleServer
            End If

            Select Case Me.AuthMode.AuthType
                Case "None"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple_MideVan.None
                        Case "AccountPassword"
                            Return EAuthModeSimple_MideVan.TrackAccount
                        Case "Password"
                            Return EAuthModeSimple_MideVan.TrackPasswordOnly
                        Case Else
                            Return EAuthModeSimple_MideVan.ErrorMode
                    End Select

                Case "Device"
                    Select Case Me.TrackMode.TrackType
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

                ' A server-only setting maps to Server or TrackAndServer, without the UserAuth
                ' prefix used by the device-based types.
                Case "Server"
                    Select Case Me.TrackMode.TrackType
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

                Case "DeviceAndServer"
                    Select Case Me.TrackMode.TrackType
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

                Case "DeviceAndExtServer"
                    Select Case Me.TrackMode.TrackType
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

                Case Else
                    Return EAuthModeSimple_MideVan.ErrorMode
            End Select
        End Get
    End Property

    ''' <summary>
    ''' True when AuthType, TrackType and MiddleServerUse are all equal as strings. Otherwise a
    ''' narrower rule applies, judged from this instance's AuthType and MiddleServerUse.
    ''' </summary>
    Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
        If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
        Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
        Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then

            Return True

        Else

            'デバイス認証無しは同じなら問題無いため
            If Not Me.AuthMode.AuthType.Equals("None") And Not Me.AuthMode.AuthType.Equals("MiddleServer") _
            And Not Me.AuthMode.MiddleServerUse.Equals("On") Then
                'アカウント追跡とアカウントのみ追跡は同じならMFP側で自動的に修正してくれる

                If (Me.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                    Me.TrackMode.TrackType.Equals("OnWithUserAuthentication")) AndAlso _
                    (Not target.AuthMode.AuthType.Equals("None")) AndAlso _
                    (target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                    target.TrackMode.TrackType.Equals("OnWithUserAuthentication")) Then
                    ' Example: this "Device"/"AccountPassword" against target
                    ' "Server"/"OnWithUserAuthentication" returns True, because this fallback
                    ' never compares the two AuthType values.
                    Return True
                End If
            End If
            ' Any remaining mismatch, including any difference while this side is "None",
            ' "MiddleServer" or MiddleServerUse "On", is reported as different.
            Return False
        End If

    End Function

    ''' <summary>
    ''' Compares the server-related AuthMode values and stops at the first difference. Equals is
    ''' called on the target's values, so none of those six target members may be Nothing.
    ''' </summary>
    Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

        If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(AuthMode.ServerSetting.FunctionLimit) Then
            Return False
        End If

        If Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(AuthMode.ServerSetting.ServerReconnectSetting) Then
            Return False
        End If

        If Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(AuthMode.ServerSetting.ActiveDirectoryTicket) Then
            Return False
        End If

        If Not target.AuthMode.OverWriteUserInfo.Equals(AuthMode.OverWriteUserInfo) Then
            Return False
        End If

        If Not target.AuthMode.AuthenticationCash.Equals(AuthMode.AuthenticationCash) Then
            Return False
        End If

        If Not target.AuthMode.EnableHomeAddress.Equals(AuthMode.EnableHomeAddress) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Only the coarse SimpleAuthenticateMode is compared. Example: "Device"/"None" and
    ''' "Server"/"None" both give UserAuth, so they count as the same.
    ''' </summary>
    Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
        '2016.09.01 Sort Up Repair Start
        If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
            Return True
        Else
            Return False
        End If
        '2016.09.01 Sort Up Repair End
    End Function

    ''' <summary>
    ''' OnError and OnErrorDuplicate both count as errors. Registered and Modified do not.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
            CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Only Modified counts. An error flag is not reported as edited.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Same rule as IsError, applied to the server flag.
    ''' </summary>
    Public Function IsServerError() As Boolean
        Select Case Me.myServerEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
            CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Same rule as IsEdited, applied to the server flag.
    ''' </summary>
    Public Function IsServerEdited() As Boolean
        Select Case Me.myServerEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Error test for the in-memory detail flag. OnError and OnErrorDuplicate count.
    ''' </summary>
    Public Function IsServerDetailError() As Boolean
        Select Case Me.myServerDetailEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
            CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Edited test for the detail flag. Only Modified counts.
    ''' </summary>
    Public Function IsServerDetailEdited() As Boolean
        Select Case Me.myServerDetailEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Error test for the server-down flag, using the same two error values.
    ''' </summary>
    Public Function IsServerDownError() As Boolean
        Select Case Me.myServerDownEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
            CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Edited test for the server-down flag. It is True only for Modified.
    ''' </summary>
    Public Function IsServerDownEdited() As Boolean
        Select Case Me.myServerDownEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return True
        End Select
        Return False
    End Function
#End Region

End Class
End Namespace

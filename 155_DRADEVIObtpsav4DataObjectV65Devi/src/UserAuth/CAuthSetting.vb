' Holds one device's user authentication and tracking settings as an XML-serializable object,
' grouping nested setting parts with seven UI edit flags. Copy builds a deep copy through each
' part's own Copy, and Equals compares the parts while ignoring every edit flag. Read-only
' properties reduce the AuthMode.AuthType, TrackMode.TrackType and AuthMode.MiddleServerUse
' strings to enum modes on each call, with nothing cached. The IsSame functions compare two
' instances either by those modes or by chosen server fields. Each IsError and IsEdited pair reads
' one edit flag, and the derived properties and five of the flags carry XmlIgnore, so they stay
' out of XML.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter

Namespace UserAuth
''' <summary>
''' 認証設定
''' </summary>
''' <remarks></remarks>
<XmlType(TypeName:="AuthSetting")> Public Class CAuthSetting

#Region "Enum"
    ''' <summary>
    ''' Full mode produced by AuthenticateMode from the auth type and track type pair. Members are
    ''' numbered from 0, so None is 0 and is the default, and ErrorMode is 13.
    ''' </summary>
    Public Enum EAuthMode As Integer
        None
        Device
        Server
        DeviceTrack
        ''' <summary>
        ''' The With members are chosen when the track type is OnWithUserAuthentication. The plain
        ''' Track members cover AccountPassword and UserSelect.
        ''' </summary>
        DeviceTrackWith
        ServerTrack
        ServerTrackWith
        TrackAccount
        TrackPasswordOnly
        ''' <summary>
        ''' Returned whenever MiddleServerUse is "On", whatever the auth type, and also for the auth
        ''' type "MiddleServer".
        ''' </summary>
        MiddleServer
        DeviceServer
        DeviceServerTrack
        DeviceServerTrackWith
        ''' <summary>
        ''' Covers any auth type and track type pair that the mapping does not list, for example a
        ''' Password track type together with Device authentication.
        ''' </summary>
        ErrorMode
    End Enum
    ''' <summary>
    ''' Reduced mode from SimpleAuthenticateMode, where every kind of user sign-in collapses into
    ''' UserAuth or UserAuthAndTrack. SimpleTrackMode and IsSameAuthModeForDetailWrite both read
    ''' this result.
    ''' </summary>
    Public Enum EAuthModeSimple As Integer
        None
        UserAuth
        UserAuthAndTrack
        TrackAccount
        TrackPasswordOnly
        MiddleServer
        ErrorMode
    End Enum
    ''' <summary>
    ''' Like EAuthModeSimple, but keeps whether a server or an extended server takes part, as
    ''' produced by SimpleAuthenticateMode_MideVan.
    ''' </summary>
    Public Enum EAuthModeSimple_MideVan As Integer
        None
        UserAuth
        UserAuthAndTrack
        TrackAccount
        TrackPasswordOnly
        MiddleServer
        ''' <summary>
        ''' Server and TrackAndServer come only from the auth type "Server", which this enum keeps
        ''' apart from Device sign-in.
        ''' </summary>
        Server
        TrackAndServer
        UserAuthAndServer
        UserAuthAndTrackAndServer
        ''' <summary>
        ''' The ExtServer members come only from the auth type "DeviceAndExtServer". DeviceAndServer
        ''' gives the plain Server members.
        ''' </summary>
        UserAuthAndExtServer
        UserAuthAndTrackAndExtServer
        ErrorMode
    End Enum
    ''' <summary>
    ''' Track kind derived by SimpleTrackMode. None is 0, so a branch that returns Nothing also
    ''' reads as None.
    ''' </summary>
    Public Enum ETrackModeSimple As Integer
        None
        Account
        Password
    End Enum
#End Region

#Region "Constのデータ"
    ''' <summary>
    ''' Default of BoxOperation on a new instance. Equals compares box operation strings ordinally
    ''' and case-sensitively, so only this exact spelling matches.
    ''' </summary>
    Public Const BoxOperation_Public As String = "Public"
    Public Const BoxOperation_Delete As String = "Delete"
#End Region

#Region "Private Member"
    ''' <summary>
    ''' 編集フラグ(UI用)
    ''' </summary>
    ''' <remarks></remarks>
    Private myEditFlag As EEditFlag = EEditFlag.Registered

    ''' <summary>
    ''' 共通項目
    ''' </summary>
    ''' <remarks></remarks>
    Private myCommonMode As New CCommonMode

    ''' <summary>
    ''' 認証モード
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthMode As New CAuthMode

    ''' <summary>
    ''' トラック モード
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackMode As New CTrackMode

    ''' <summary>
    ''' PublicUser設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myPublicUserSetting As New CAuthUserSetting

    ''' <summary>
    ''' ユーザとトラック
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserAndTrack As New CUserAndTrack

    ''' <summary>
    ''' 認証とプリント機能設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthAndPrintSetting As New CAuthAndPrintSetting

    ''' <summary>
    ''' ボックスオペレーション設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myBoxOperation As String = BoxOperation_Public

    ''' <summary>
    ''' プリントイージー認証
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrintEasyAuthentication As New CPrintEasyAuthentication

    ''' <summary>
    ''' ログデータ検索
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthDataSearch As New CAuthDataSearch

    ''' <summary>
    ''' 機器使用制限設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myStrengthenAuthSetting As New CStrengthenAuthSetting

    ''' <summary>
    ''' 編集フラグ(認証設定)
    ''' </summary>
    ''' <remarks></remarks>
    Private myServerEditFlag As EEditFlag = EEditFlag.Registered

    ''' <summary>
    ''' 編集フラグ(認証設定)
    ''' </summary>
    ''' <remarks></remarks>
    Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered
    ''' <summary>
    ''' 編集フラグ(認証設定)
    ''' </summary>
    ''' <remarks></remarks>
    Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered

    ''' <summary>
    ''' 編集フラグ(拡張サーバ設定)
    ''' </summary>
    ''' <remarks></remarks>
    Private myExtensionServerEditFlag As EEditFlag = EEditFlag.Registered

    ''' <summary>
    ''' 編集フラグ(ジョブ実行設定)
    ''' </summary>
    ''' <remarks></remarks>
    Private myJobExecutionEditFlag As EEditFlag = EEditFlag.Registered

    ''' <summary>
    ''' 編集フラグ(代行サーバ認証)
    ''' </summary>
    ''' <remarks></remarks>
    Private myAlternateServerEditFlag As EEditFlag = EEditFlag.Registered

#End Region

#Region "Property"
    ''' <summary>
    ''' 編集フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' EditFlag is the flag read by IsError and IsEdited. Copy carries it over, but Equals
            ' does not compare it.
            myEditFlag = value
        End Set
        Get
            Return myEditFlag
        End Get
    End Property

    ''' <summary>
    ''' 共通項目
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CommonMode() As CCommonMode
        Set(ByVal value As CCommonMode)
            myCommonMode = value
        End Set
        Get
            Return myCommonMode
        End Get
    End Property

    ''' <summary>
    ''' 認証モード
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthMode() As CAuthMode
        Set(ByVal value As CAuthMode)
            ' AuthenticateMode and the Simple properties read AuthType and MiddleServerUse from
            ' this object on each call, so replacing it changes every derived mode at once.
            myAuthMode = value
        End Set
        Get
            Return myAuthMode
        End Get
    End Property

    ''' <summary>
    ''' トラック モード
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackMode() As CTrackMode
        Set(ByVal value As CTrackMode)
            ' The derived properties read TrackType here on each call, and the
            ' TrackWithAuthentication setter writes it back into this same object.
            myTrackMode = value
        End Set
        Get
            Return myTrackMode
        End Get
    End Property

    ''' <summary>
    ''' PublicUser設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PublicUserSetting() As CAuthUserSetting
        Set(ByVal value As CAuthUserSetting)
            ' PublicUserSetting is compared in Equals only when this object is a public user and
            ' the other object's auth type is one of the device ones.
            myPublicUserSetting = value
        End Set
        Get
            Return myPublicUserSetting
        End Get
    End Property

    ''' <summary>
    ''' ユーザとトラック
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserAndTrack() As CUserAndTrack
        Set(ByVal value As CUserAndTrack)
            myUserAndTrack = value
        End Set
        Get
            Return myUserAndTrack
        End Get
    End Property

    ''' <summary>
    ''' 認証とプリント機能設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
        Set(ByVal value As CAuthAndPrintSetting)
            myAuthAndPrintSetting = value
        End Set
        Get
            Return myAuthAndPrintSetting
        End Get
    End Property

    ''' <summary>
    ''' ボックスオペレーション設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BoxOperation() As String
        Set(ByVal value As String)
            ' Stored as given, with no check against BoxOperation_Public or BoxOperation_Delete.
            myBoxOperation = value
        End Set
        Get
            Return myBoxOperation
        End Get
    End Property

    ''' <summary>
    ''' プリントイージー認証
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
        Set(ByVal value As CPrintEasyAuthentication)
            myPrintEasyAuthentication = value
        End Set
        Get
            Return myPrintEasyAuthentication
        End Get
    End Property

    ''' <summary>
    ''' ログデータ検索
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AuthDataSearch() As CAuthDataSearch
        Set(ByVal value As CAuthDataSearch)
            myAuthDataSearch = value
        End Set
        Get
            Return myAuthDataSearch
        End Get
    End Property

    ''' <summary>
    ''' 機器使用制限設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property StrengthenAuthSetting() As CStrengthenAuthSetting
        Set(ByVal value As CStrengthenAuthSetting)
            myStrengthenAuthSetting = value
        End Set
        Get
            Return myStrengthenAuthSetting
        End Get
    End Property

    ''' <summary>
    ''' 編集フラグ(認証設定)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ServerEditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' ServerEditFlag is read by IsServerError and IsServerEdited. Unlike the other server
            ' flags, it has no XmlIgnore.
            myServerEditFlag = value
        End Set
        Get
            Return myServerEditFlag
        End Get
    End Property
#End Region

#Region "NewClone"
    ''' <summary>
    ''' Field initializers run before this body. A new instance therefore has fresh nested parts,
    ''' every edit flag set to Registered, and BoxOperation set to "Public".
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each nested part is duplicated through its own Copy, so editing the copy leaves this object
    ''' unchanged. Every nested part must be set, because its Copy is called directly.
    ''' </summary>
    Public Function Copy() As CAuthSetting
        Dim obj As New CAuthSetting
        With obj
            .EditFlag = Me.EditFlag
            .CommonMode = Me.CommonMode.Copy
            .AuthMode = Me.AuthMode.Copy
            .TrackMode = Me.TrackMode.Copy
            .PublicUserSetting = Me.PublicUserSetting.Copy
            .UserAndTrack = Me.UserAndTrack.Copy
            .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
            ' A String is immutable, so sharing the reference has the same effect as copying it.
            .BoxOperation = Me.BoxOperation
            .PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
            .AuthDataSearch = Me.AuthDataSearch.Copy
            .StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy
            ' All seven edit flags are carried over, so a copy keeps the UI edit state that Equals
            ' ignores.
            .ServerEditFlag = Me.ServerEditFlag
            .ServerDetailEditFlag = Me.ServerDetailEditFlag
            .ServerDownEditFlag = Me.ServerDownEditFlag
            .ExtensionServerEditFlag = Me.ExtensionServerEditFlag
            .JobExecutionEditFlag = Me.JobExecutionEditFlag
            .AlternateServerEditFlag = Me.AlternateServerEditFlag
        End With
        Return (obj)
    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean

        ' Checks stop at the first part that differs and return False. No edit flag is compared,
        ' so two instances that differ only in edit state are equal. The argument must not be
        ' Nothing, because its members are read directly.
        With objInfo

            '機能許可
            If Me.CommonMode.Equals(.CommonMode) = False Then
                Return (False)
            End If

            '認証モード
            If Me.AuthMode.Equals(.AuthMode) = False Then
                Return (False)
            End If

            ' The track mode is compared as a whole part, before the public user check that
            ' depends on it.
            If Me.TrackMode.Equals(.TrackMode) = False Then
                Return (False)
            End If

            ' The public user state is read from this object, but the auth type from the argument.
            ' With Server authentication on the argument, differing public user settings still
            ' compare equal.
            If Me.AuthMode.IsPublicUser Then
                If .AuthMode.AuthType = "Device" _
                OrElse .AuthMode.AuthType = "DeviceAndServer" _
                OrElse .AuthMode.AuthType = "DeviceAndExtServer" Then
                    '個人設定
                    If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                        Return (False)
                    End If
                End If
            End If

            'ユーザとトラック
            If Me.UserAndTrack.Equals(.UserAndTrack) = False Then
                Return (False)
            End If

            '認証とプリント機能設定
            If Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                Return (False)
            End If

            'BOX操作設定
            If Me.BoxOperation.Equals(.BoxOperation) = False Then
                Return (False)
            End If

            If Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
                Return (False)
            End If

            'ログデータ検索
            If Me.AuthDataSearch.Equals(.AuthDataSearch) = False Then
                Return (False)
            End If

            '機器使用制限設定
            If Me.StrengthenAuthSetting.Equals(.StrengthenAuthSetting) = False Then
                Return (False)
            End If

        End With
        ' Reached only when every compared part matched.
        Return (True)
    End Function

#End Region

#Region "左からの瀬戸際作業で追加した。"
    ''' <summary>
    ''' トラックするユーザー認証判別用
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <XmlIgnore()> Public Property TrackWithAuthentication() As String
        Get
            ' Without user authentication, tracking cannot go with it, so "False" is returned
            ' whatever the track type.
            If Me.AuthMode.AuthType.Equals("None") Then Return (Boolean.FalseString)
            ' The result is a string, either Boolean.TrueString ("True") or Boolean.FalseString
            ' ("False"). IsTrackWithAuthentication reads it back by conversion.
            If Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
            Me.TrackMode.TrackType.Equals("UserSelect") Then
                Return (Boolean.TrueString)
            Else
                Return (Boolean.FalseString)
            End If
        End Get
        Set(ByVal value As String)
            ' The setter changes nothing when there is no user authentication, or when tracking is
            ' off or password only. In each of those cases the getter also returns "False".
            If Me.AuthMode.AuthType.Equals("None") Then Exit Property
            If Me.TrackMode.TrackType.Equals("None") Then Exit Property
            If Me.TrackMode.TrackType.Equals("Password") Then Exit Property
            ' Convert.ToBoolean accepts "True" or "False" in any letter case and throws
            ' FormatException for other text. For example, with track type UserSelect, the value
            ' "False" writes AccountPassword and the getter then returns "False". The value "True"
            ' writes OnWithUserAuthentication.
            If System.Convert.ToBoolean(value) Then
                Me.TrackMode.TrackType = "OnWithUserAuthentication"
            Else
                Me.TrackMode.TrackType = "AccountPassword"
            End If
        End Set
    End Property

    <XmlIgnore()> Public ReadOnly Property IsTrackWithAuthentication() As Boolean
        Get
            ' The string from TrackWithAuthentication is converted implicitly to Boolean, so
            ' "True" gives True and "False" gives False.
            Return (Me.TrackWithAuthentication)
        End Get
    End Property


#End Region

    '「サーバー設定」詳細「エラー管理」（「編集状態」「無制限のジョブは保留する」「同一ジョブの...」「エラージョブは残す」「アカウント関連のエラー...」「サーバー接続後...」）
    '「サーバー設定」詳細「ジョブ実行予約」（「編集状態」「検索にAD...」「AD・LDAP...」「JOBEXCUTION_TICKET」のドロップダウン）
    '「サーバー設定」ダウンロード設定（「編集状態」「サーバーからユー...」「ユーザー情報取得」のドロップダウン）
#Region "会社変更によりNewCloneのタイミングなので追加"

    ''' <summary>
    ''' 編集フラグ(認証設定)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public Property ServerDetailEditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' Read by IsServerDetailError and IsServerDetailEdited. XmlIgnore keeps this flag,
            ' like the next three, out of the XML, so it lives only in memory and passes between
            ' objects only through Copy.
            myServerDetailEditFlag = value
        End Set
        Get
            Return myServerDetailEditFlag
        End Get
    End Property

    ''' <summary>
    ''' 編集フラグ(認証設定)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public Property ServerDownEditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' Read by IsServerDownError and IsServerDownEdited.
            myServerDownEditFlag = value
        End Set
        Get
            Return myServerDownEditFlag
        End Get
    End Property

    ''' <summary>
    ''' 編集フラグ(拡張サーバ設定)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public Property ExtensionServerEditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' Read by IsExtensionServerError and IsExtensionServerEdited.
            myExtensionServerEditFlag = value
        End Set
        Get
            Return myExtensionServerEditFlag
        End Get
    End Property

    ''' <summary>
    ''' 編集フラグ(ジョブ実行設定)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public Property JobExecutionEditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' Read by IsJobExecutionError and IsJobExecutionEdited.
            myJobExecutionEditFlag = value
        End Set
        Get
            Return myJobExecutionEditFlag
        End Get
    End Property

    ''' <summary>
    ''' 編集フラグ(代行サーバ認証)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public Property AlternateServerEditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' Read by IsAlternateServerError and IsAlternateServerEdited.
            myAlternateServerEditFlag = value
        End Set
        Get
            Return myAlternateServerEditFlag
        End Get
    End Property

#End Region

#Region "サーバー設定書き込み順番決定用"
    ''' <summary>
    ''' どのモードかを判別するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property AuthenticateMode() As EAuthMode
        Get
            ' MiddleServerUse is checked before the auth type, so "On" always wins. For example,
            ' "On" with auth type "Device" and track "AccountPassword" still gives MiddleServer.
            ' The comparison is ordinal, so only the exact text "On" counts.
            If Me.AuthMode.MiddleServerUse.Equals("On") Then Return (EAuthMode.MiddleServer)

            ' Each auth type branch then selects by track type. Any pair not listed falls to
            ' ErrorMode.
            Select Case Me.AuthMode.AuthType

                'Trackと併用必須
                Case "None"
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthMode.None)
                        ' With no user authentication, "UserSelect" is treated like
                        ' "AccountPassword" here. SimpleAuthenticateMode and
                        ' SimpleAuthenticateMode_MideVan map the same pair to ErrorMode, so these
                        ' properties can disagree about one setting.
                        Case "AccountPassword", "UserSelect" : Return (EAuthMode.TrackAccount)
                        Case "Password" : Return (EAuthMode.TrackPasswordOnly)
                        ' "OnWithUserAuthentication" needs user authentication, so with auth type
                        ' "None" it lands here.
                        Case Else : Return (EAuthMode.ErrorMode)
                    End Select

                'Trackと併用必須
                Case "Device"
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthMode.Device)
                        ' UserSelect is grouped with AccountPassword on this line, so Device plus
                        ' UserSelect gives DeviceTrack.
                        Case "AccountPassword", "UserSelect" : Return (EAuthMode.DeviceTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthMode.DeviceTrackWith)
                        Case "UserSelect" : Return (EAuthMode.DeviceTrackWith)
                        Case Else : Return (EAuthMode.ErrorMode)
                    End Select

                'Trackと併用必須
                Case "Server"
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthMode.Server)
                        ' Server authentication, like Device, treats UserSelect as plain account
                        ' tracking. A Password track type falls to ErrorMode.
                        Case "AccountPassword", "UserSelect" : Return (EAuthMode.ServerTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthMode.ServerTrackWith)
                        Case Else : Return (EAuthMode.ErrorMode)
                    End Select

                'Trackと併用必須
                Case "DeviceAndServer", "DeviceAndExtServer"
                    ' Both device-plus-server auth types share one result family, so
                    ' AuthenticateMode does not tell DeviceAndServer from DeviceAndExtServer.
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthMode.DeviceServer)
                        Case "AccountPassword", "UserSelect" : Return (EAuthMode.DeviceServerTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthMode.DeviceServerTrackWith)
                        Case Else : Return (EAuthMode.ErrorMode)
                    End Select

                Case "MiddleServer"
                    ' Reached only when MiddleServerUse is not "On"; the result is the same either
                    ' way.
                    Return (EAuthMode.MiddleServer)

                Case Else
                    Return (EAuthMode.ErrorMode)
            End Select

        End Get
    End Property

    ''' <summary>
    ''' 簡易認証用の認証モードがどれかを判別する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
        Get
            ' Built on SimpleAuthenticateMode, so it follows that mapping. Any sign-in with a
            ' listed track type gives Account, and any sign-in without tracking gives None.
            Select Case Me.SimpleAuthenticateMode
                Case EAuthModeSimple.ErrorMode : Return (ETrackModeSimple.None)
                Case EAuthModeSimple.None : Return (ETrackModeSimple.None)
                Case EAuthModeSimple.TrackAccount : Return (ETrackModeSimple.Account)
                Case EAuthModeSimple.TrackPasswordOnly : Return (ETrackModeSimple.Password)
                Case EAuthModeSimple.UserAuth : Return (ETrackModeSimple.None)
                ' Tracking combined with sign-in always reports Account, even when the track type
                ' was OnWithUserAuthentication or UserSelect.
                Case EAuthModeSimple.UserAuthAndTrack
                    'SimpleTrackModeのCaseがUserAuthAndTrackの時にDefault扱いだったのでReturnを書き加えた
                    Return (ETrackModeSimple.Account)
                ' MiddleServer is not listed and reaches this branch. Nothing for an enum is its
                ' zero value, so the result is ETrackModeSimple.None.
                Case Else : Return (Nothing)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' 簡易認証用の認証モードがどれかを判別する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
        Get
            ' As in AuthenticateMode, MiddleServerUse "On" is checked first and overrides the auth
            ' type.
            If Me.AuthMode.MiddleServerUse.Equals("On") Then Return (EAuthModeSimple.MiddleServer)

            ' Device, Server, DeviceAndServer and DeviceAndExtServer are not told apart in this
            ' reduced mode; only whether users sign in and whether jobs are tracked survive.
            ' SimpleAuthenticateMode_MideVan keeps the server kind.
            Select Case Me.AuthMode.AuthType

                'Trackと併用必須
                Case "None"
                    ' With no sign-in, only AccountPassword and Password tracking are accepted.
                    ' OnWithUserAuthentication and UserSelect give ErrorMode.
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthModeSimple.None)
                        Case "AccountPassword" : Return (EAuthModeSimple.TrackAccount)
                        Case "Password" : Return (EAuthModeSimple.TrackPasswordOnly)
                        Case Else : Return (EAuthModeSimple.ErrorMode)
                    End Select

                'Trackと併用必須
                Case "Device"
                    Select Case Me.TrackMode.TrackType
                        ' For example, auth type "Device" with track "None" gives UserAuth, and
                        ' with "UserSelect" gives UserAuthAndTrack. A Password track gives
                        ' ErrorMode.
                        Case "None" : Return (EAuthModeSimple.UserAuth)
                        Case "AccountPassword" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "UserSelect" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case Else : Return (EAuthModeSimple.ErrorMode)
                    End Select

                'Trackと併用必須
                Case "Server"
                    ' This branch has the same result table as the Device branch, so Server and
                    ' Device settings cannot be told apart here.
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthModeSimple.UserAuth)
                        Case "AccountPassword" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "UserSelect" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case Else : Return (EAuthModeSimple.ErrorMode)
                    End Select

                'Trackと併用必須
                Case "DeviceAndServer"
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthModeSimple.UserAuth)
                        Case "AccountPassword" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "UserSelect" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case Else : Return (EAuthModeSimple.ErrorMode)
                    End Select

                Case "MiddleServer"
                    Return (EAuthModeSimple.MiddleServer)

                ' This branch sits after MiddleServer but yields the same results as
                ' DeviceAndServer.
                Case "DeviceAndExtServer"
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthModeSimple.UserAuth)
                        Case "AccountPassword" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case "UserSelect" : Return (EAuthModeSimple.UserAuthAndTrack)
                        Case Else : Return (EAuthModeSimple.ErrorMode)
                    End Select

                ' Any auth type string not listed gives ErrorMode.
                Case Else
                    Return (EAuthModeSimple.ErrorMode)
            End Select

        End Get
    End Property
    ''' <summary>
    ''' 簡易認証用の認証モードがどれかを判別する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
        Get
            ' The checks run in the same order as in SimpleAuthenticateMode, but the result keeps
            ' whether a server or an extended server takes part.
            If Me.AuthMode.MiddleServerUse.Equals("On") Then Return (EAuthModeSimple_MideVan.MiddleServer)

            Select Case Me.AuthMode.AuthType
                    'Trackと併用必須
                Case "None"
                    ' The no-sign-in branch gives the same results as in SimpleAuthenticateMode.
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthModeSimple_MideVan.None)
                        Case "AccountPassword" : Return (EAuthModeSimple_MideVan.TrackAccount)
                        Case "Password" : Return (EAuthModeSimple_MideVan.TrackPasswordOnly)
                        Case Else : Return EAuthModeSimple_MideVan.ErrorMode
                    End Select
                Case "Device"
                    Select Case Me.TrackMode.TrackType
                        Case "None" : Return (EAuthModeSimple_MideVan.UserAuth)
                        Case "AccountPassword" : Return (EAuthModeSimple_MideVan.UserAuthAndTrack)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple_MideVan.UserAuthAndTrack)
                        Case "UserSelect" : Return (EAuthModeSimple_MideVan.UserAuthAndTrack)
                        Case Else : Return EAuthModeSimple_MideVan.ErrorMode
                    End Select
                Case "Server"
                    Select Case Me.TrackMode.TrackType
                        ' For example, auth type "Server" with track "None" gives Server, and with
                        ' any listed track type gives TrackAndServer, never a UserAuth member.
                        Case "None" : Return (EAuthModeSimple_MideVan.Server)
                        Case "AccountPassword" : Return (EAuthModeSimple_MideVan.TrackAndServer)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple_MideVan.TrackAndServer)
                        Case "UserSelect" : Return (EAuthModeSimple_MideVan.TrackAndServer)
                        Case Else : Return EAuthModeSimple_MideVan.ErrorMode
                    End Select
                Case "DeviceAndServer"
                    Select Case Me.TrackMode.TrackType
                        ' For example, "DeviceAndServer" with track "OnWithUserAuthentication"
                        ' gives UserAuthAndTrackAndServer.
                        Case "None" : Return (EAuthModeSimple_MideVan.UserAuthAndServer)
                        Case "AccountPassword" : Return (EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)
                        Case "UserSelect" : Return (EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)
                        Case Else : Return EAuthModeSimple_MideVan.ErrorMode
                    End Select
                Case "MiddleServer"
                    Return (EAuthModeSimple_MideVan.MiddleServer)
                Case "DeviceAndExtServer"
                    Select Case Me.TrackMode.TrackType
                        ' With a Password track, this branch still falls to ErrorMode, like every
                        ' other sign-in branch.
                        Case "None" : Return (EAuthModeSimple_MideVan.UserAuthAndExtServer)
                        Case "AccountPassword" : Return (EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)
                        Case "OnWithUserAuthentication" : Return (EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)
                        Case "UserSelect" : Return (EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)
                        Case Else : Return (EAuthModeSimple_MideVan.ErrorMode)
                    End Select
                Case Else
                    Return EAuthModeSimple_MideVan.ErrorMode
            End Select

        End Get
    End Property

    ''' <summary>
    '''「指定サーバー認証」と「終了パスワード」と「再設定」と「認証キャッシュ無効時間」の４つを見るプロパティ
    ''' </summary>
    ''' <param name="target">チェック対象</param>
    ''' <returns>等しいのか否か</returns>
    ''' <remarks></remarks>
    Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

        '認証モードチェック（TrackMode,AuthMode,MiddleServerUseが全て一緒か）
        If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) _
        AndAlso Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) _
        AndAlso Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then Return (True)

        '完全一致で無かった場合でも個別設定以外の共通項目を比べる
        '仕様：最優先・詳細・詳細下は「指定サーバー認証」と「認証キャッシュ無効時間」の２つだったハズ
        'Ｓ-255初版実装：しかし終了パスワード・再設定・ユーザーが押せてしまう問題が有りそれも対処した
        '品質管理 様追加要求にて、プライマリデバイス設定（以降、「PDS」）より
        '「MiddleServerを利用するにチェックされている際」の条件を追加
        If Not Me.AuthMode.AuthType.Equals("None") _
        And Not Me.AuthMode.AuthType.Equals("MiddleServer") _
        And Not Me.AuthMode.MiddleServerUse.Equals("On") _
        AndAlso (Me.TrackMode.TrackType.Equals("AccountPassword") _
        OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication")) _
        AndAlso Not target.AuthMode.AuthType.Equals("None") _
        AndAlso (target.TrackMode.TrackType.Equals("AccountPassword") _
        OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication")) Then
            ' And and AndAlso share one precedence level, so the whole condition is a single
            ' conjunction read left to right. For example, this object with "Device" and
            ' "AccountPassword" against a target with "Server" and "OnWithUserAuthentication"
            ' returns True. A target with "UserSelect" or "Password" tracking returns False.
            ' MiddleServerUse and the MiddleServer auth type are checked on this object only,
            ' while the target only has auth type "None" excluded.
            Return (True)
        End If
        ' Reached when neither the exact match nor the shared tracking condition holds, for
        ' example when the modes differ and one side has track type None.
        Return (False)
    End Function
#End Region

#Region "詳細は全てのプロパティを作る"
    ''' <summary>
    '''「サーバー設定」画面上「サーバー設定」（全て）の内容を「等しいのか否か」をチェックする
    ''' </summary>
    ''' <param name="target">チェック対象</param>
    ''' <returns>等しいのか否か</returns>
    ''' <remarks></remarks>
    Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

        '機能許可チェック
        If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) Then Return (False)

        'サーバー再接続チェック
        If Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) Then Return (False)

        '認証キャッシュ無効時間チェック
        If Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) Then Return (False)

        'ユーザー情報上書き
        If Not target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) Then Return (False)

        '認証キャッシュ
        If Not target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) Then Return (False)

        'ホームアドレス有効
        If Not target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) Then Return (False)

        ' Returned only when all six server fields match. Auth type and track type are not
        ' examined, so settings with different modes can still report the same server setting.
        Return (True)

    End Function

    ''' <summary>
    '''「サーバー設定」（ジョブ実行設定）にある
    ''' </summary>
    ''' <param name="target">チェック対象</param>
    ''' <returns>等しいのか否か</returns>
    ''' <remarks></remarks>
    Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean

        '残高なしジョブ実行
        If Not target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) Then Return (False)
        ' Only NoBalanceJobExecution decides the result; other AuthMode fields are ignored.
        Return (True)
    End Function
#End Region

    '「指定サーバー認証」のモードが何種類あるか？
    '認識結果：　以下の種類しか無い
    '１．中継サーバーを利用する
    '２．なし
    '３．本機で認証
    '４．サーバーで認証
    '５．本機＋サーバー（本機がプライマリ）
    '６．本機＋サーバー（サーバーがプライマリ）
    'そしてそれぞれの下にTrackWithAuthenticationとかが付く
    ''' <summary>
    '''「モード比較対象」が「自分自身」と等しいのか否かチェックする
    ''' </summary>
    ''' <param name="target">チェック対象</param>
    ''' <returns>等しいのかいないのか</returns>
    ''' <remarks></remarks>
    Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
        '結局SimpleModeで事足りる事になった
        Dim bForSaveResult As Boolean
        ' The reduced modes are compared, so settings that differ only in server kind match. For
        ' example, "Device" with "None" and "Server" with "None" both give UserAuth and return
        ' True. Two settings that each map to ErrorMode also return True.
        If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
            bForSaveResult = True
        Else
            bForSaveResult = False
        End If
        Return (bForSaveResult)
    End Function

#Region "共通項目"
#Region "認証モード"
    ''' <summary>
    ''' エラーが存在するか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' Only OnError and OnErrorDuplicate count as an error. Registered, the starting value, and
        ' Modified both give False.
        Select Case Me.myEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されているか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Only Modified counts as edited, so a flag in an error state reports as not edited.
        Select Case Me.myEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

#Region "認証設定"
    ''' <summary>
    ''' エラーが存在するか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsServerError() As Boolean
        ' The same rule as IsError, applied to the flag set through ServerEditFlag.
        Select Case Me.myServerEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されているか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsServerEdited() As Boolean
        ' This reads ServerEditFlag, which is independent of EditFlag, so the main and server
        ' parts can be in different edit states.
        Select Case Me.myServerEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region
#Region "遵守項目"
    ''' <summary>
    ''' エラーが存在するか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsServerDetailError() As Boolean
        ' This reads ServerDetailEditFlag, which XmlIgnore keeps in memory only.
        Select Case Me.myServerDetailEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されているか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsServerDetailEdited() As Boolean
        ' Modified is the only edited state for the server detail flag, as for the others.
        Select Case Me.myServerDetailEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

#Region "遵守項目の下に書いてあるもの"
    ''' <summary>
    ''' エラーが存在するか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsServerDownError() As Boolean
        ' Error check on ServerDownEditFlag, using OnError and OnErrorDuplicate like the other
        ' flags.
        Select Case Me.myServerDownEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されているか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsServerDownEdited() As Boolean
        ' Only a Modified ServerDownEditFlag reports as edited.
        Select Case Me.myServerDownEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

#Region "ジョブ実行設定"
    ''' <summary>
    ''' エラーが存在するか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsJobExecutionError() As Boolean
        ' Error check on JobExecutionEditFlag.
        Select Case Me.myJobExecutionEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されているか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsJobExecutionEdited() As Boolean
        ' Only a Modified JobExecutionEditFlag reports as edited.
        Select Case Me.myJobExecutionEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region
#Region "拡張サーバー設定"

    ''' <summary>
    ''' エラーが存在するか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsExtensionServerError() As Boolean
        ' Error check on ExtensionServerEditFlag.
        Select Case Me.myExtensionServerEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されているか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsExtensionServerEdited() As Boolean
        ' Only a Modified ExtensionServerEditFlag reports as edited.
        Select Case Me.myExtensionServerEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

    ''' <summary>
    ''' エラーが存在するか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsAlternateServerError() As Boolean
        ' Error check on AlternateServerEditFlag, the last of the seven flags.
        Select Case Me.myAlternateServerEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されているか。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsAlternateServerEdited() As Boolean
        ' Only a Modified AlternateServerEditFlag reports as edited; Registered and both error
        ' states give False.
        Select Case Me.myAlternateServerEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region


End Class
End Namespace

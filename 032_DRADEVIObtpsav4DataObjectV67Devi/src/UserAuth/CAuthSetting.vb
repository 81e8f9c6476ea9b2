' Holds a device's user-authentication and tracking configuration as one XML-serializable object
' made of child setting objects, each created up front. Copy and Equals walk those children in a
' fixed order and call each child's own Copy and Equals. Several read-only properties turn the
' string pair AuthMode.AuthType and TrackMode.TrackType, overridden by AuthMode.MiddleServerUse,
' into enum modes through nested Select Case tables. The IsSame functions compare chosen parts of
' two instances. Seven edit flags, each with an IsError/IsEdited-style function pair, record
' whether an area is registered, modified or in error.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' 認証設定を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting

        ''' <summary>
        ''' Overall edit state. It starts as Registered, so a new instance reports neither IsError
        ''' nor IsEdited until a caller sets another value.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' Every child setting object is created here, so the getters return a usable object after
        ''' construction unless a caller assigns Nothing. Copy, Equals and the mode properties call
        ''' members on the children without null checks and rely on this.
        ''' </summary>
        Private myCommonMode As CCommonMode = New CCommonMode()
        Private myAuthMode As CAuthMode = New CAuthMode()
        Private myTrackMode As CTrackMode = New CTrackMode()
        Private myPublicUserSetting As CAuthUserSetting = New CAuthUserSetting()
        Private myUserAndTrack As CUserAndTrack = New CUserAndTrack()
        Private myAuthAndPrintSetting As CAuthAndPrintSetting = New CAuthAndPrintSetting()
        ''' <summary>
        ''' Starts as the BoxOperation_Public constant. The setter accepts any string, not only the
        ''' two constants declared with the BoxOperation property.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public
        Private myPrintEasyAuthentication As CPrintEasyAuthentication = New CPrintEasyAuthentication()
        Private myAuthDataSearch As CAuthDataSearch = New CAuthDataSearch()
        Private myStrengthenAuthSetting As CStrengthenAuthSetting = New CStrengthenAuthSetting()
        ''' <summary>
        ''' Separate edit flags for the server, server detail, server down, extension server, job
        ''' execution and alternate server areas. Each has its own Error and Edited function further
        ''' down, and all start as Registered.
        ''' </summary>
        Private myServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myServerDetailEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myServerDownEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myExtensionServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myJobExecutionEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myAlternateServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' Read by IsError and IsEdited. Copy carries it over, but Equals ignores it, so two
        ''' settings with different edit states can still compare equal.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 一般設定
        ''' </summary>
        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal value As CCommonMode)
                myCommonMode = value
            End Set
        End Property

        ''' <summary>
        ''' 認証方式
        ''' </summary>
        Public Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal value As CAuthMode)
                myAuthMode = value
            End Set
        End Property

        ''' <summary>
        ''' トラック方式
        ''' </summary>
        Public Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal value As CTrackMode)
                myTrackMode = value
            End Set
        End Property

        ''' <summary>
        ''' あらかじめ登録されているユーザー認証項目の設定
        ''' </summary>
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーとトラックの関連設定
        ''' </summary>
        Public Property UserAndTrack() As CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal value As CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        ''' <summary>
        ''' 認証とプリントの関連設定
        ''' </summary>
        Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal value As CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 各ボックス操作
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        ''' <summary>
        ''' Only these two values are declared for BoxOperation. Equals compares the string with
        ''' String.Equals, which is ordinal and case-sensitive, so "public" and "Public" count as
        ''' different.
        ''' </summary>
        Public Const BoxOperation_Delete As String = "Delete"
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
        End Property


        ''' <summary>
        ''' かんたんログイン機能
        ''' </summary>
        Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(ByVal value As CPrintEasyAuthentication)
                myPrintEasyAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' 認証データ検索文字列
        ''' </summary>
        Public Property AuthDataSearch() As CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal value As CAuthDataSearch)
                myAuthDataSearch = value
            End Set
        End Property

        ''' <summary>
        ''' 強化されたユーザー認証の設定
        ''' </summary>
        Public Property StrengthenAuthSetting() As CStrengthenAuthSetting
            Get
                Return myStrengthenAuthSetting
            End Get
            Set(ByVal value As CStrengthenAuthSetting)
                myStrengthenAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' This flag has no XmlIgnore, so it is written to XML together with EditFlag. The other
        ''' five area flags are not.
        ''' </summary>
        Public Property ServerEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create instances. All
        ''' initial state comes from the field initializers above.
        ''' </summary>
        Public Sub New()
            ' デフォルトコンストラクタ
            ' 処理なし
        End Sub

        ''' <summary>
        ''' Builds a new instance and fills it member by member. Enum flags and the BoxOperation
        ''' string are assigned directly. Each child setting is replaced by the result of its own
        ''' Copy call instead of being given this instance's reference.
        ''' </summary>
        Public Function Copy() As CAuthSetting

            ' Every field default of the new object is overwritten below. A member added to the
            ' class must also be added to this list, or the copy keeps that member's default.
            Dim wkObj As New CAuthSetting

            With wkObj
                ' All seven edit flags are copied, so a copy keeps the source's error and modified
                ' state, including the flags that XML serialization drops.
                .EditFlag = Me.EditFlag
                .CommonMode = Me.CommonMode.Copy()
                .AuthMode = Me.AuthMode.Copy()
                .TrackMode = Me.TrackMode.Copy()
                .PublicUserSetting = Me.PublicUserSetting.Copy()
                .UserAndTrack = Me.UserAndTrack.Copy()
                .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy()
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

            Return wkObj

        End Function

        ''' <summary>
        ''' 認証設定の比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Compares setting content only, in the order listed, and returns at the first
            ' difference. None of the seven edit flags take part. objInfo must not be Nothing,
            ' because its members are read without a check.
            Dim targetAuthSetting As CAuthSetting = objInfo

            ' 一般
            If Not CommonMode.Equals(targetAuthSetting.CommonMode) Then
                Return False
            End If

            ' 認証方法
            If Not AuthMode.Equals(targetAuthSetting.AuthMode) Then
                Return False
            End If

            ' トラックモード
            If Not TrackMode.Equals(targetAuthSetting.TrackMode) Then
                Return False
            End If

            ' あらかじめ登録されているユーザー認証項目の設定
            If AuthMode.IsPublicUser Then
                ' The preregistered user settings count only when this instance's AuthMode reports
                ' IsPublicUser and the target uses Device, DeviceAndServer or DeviceAndExtServer.
                ' The test is one-sided: for example, if the target's AuthType is "Server", a
                ' differing PublicUserSetting is ignored whatever this side holds.
                If targetAuthSetting.AuthMode.AuthType = "Device" OrElse _
                        targetAuthSetting.AuthMode.AuthType = "DeviceAndServer" OrElse _
                        targetAuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                    If Not PublicUserSetting.Equals(targetAuthSetting.PublicUserSetting) Then
                        Return False
                    End If
                End If
            End If

            ' ユーザーとトラックの関連設定
            If Not UserAndTrack.Equals(targetAuthSetting.UserAndTrack) Then
                Return False
            End If

            ' 認証とプリントの関連設定
            If Not AuthAndPrintSetting.Equals(targetAuthSetting.AuthAndPrintSetting) Then
                Return False
            End If

            ' 各ボックス操作
            If Not BoxOperation.Equals(targetAuthSetting.BoxOperation) Then
                Return False
            End If

            ' 簡単ログイン機能
            If Not PrintEasyAuthentication.Equals(targetAuthSetting.PrintEasyAuthentication) Then
                Return False
            End If

            ' 認証データ検索文字列
            If Not AuthDataSearch.Equals(targetAuthSetting.AuthDataSearch) Then
                Return False
            End If

            ' 強化されたユーザー認証の設定
            If Not StrengthenAuthSetting.Equals(targetAuthSetting.StrengthenAuthSetting) Then
                Return False
            End If

            ' Reached only when every compared part matched.
            Return True

        End Function

        ''' <summary>
        ''' トラック簡単設定
        ''' </summary>
        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Gives TrackMode as a simple on/off switch, returned as the "True" or "False"
                ' strings from Boolean. With AuthType "None" it is "False" whatever TrackType
                ' holds.
                If AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                End If

                ' OnWithUserAuthentication and UserSelect both read as "True". AccountPassword,
                ' Password, None and any other value fall through to "False".
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    Return Boolean.TrueString
                End If

                If TrackMode.TrackType.Equals("UserSelect") Then
                    Return Boolean.TrueString
                End If

                Return Boolean.FalseString
            End Get
            Set(ByVal value As String)
                ' The setter changes TrackMode only when a login AuthType is in use and tracking
                ' is already an account-style mode. With AuthType "None", or TrackType "None" or
                ' "Password", the assignment is ignored without any error.
                If AuthMode.AuthType.Equals("None") Then
                    Exit Property
                End If

                If TrackMode.TrackType.Equals("None") Then
                    Exit Property
                End If

                If TrackMode.TrackType.Equals("Password") Then
                    Exit Property
                End If

                ' Convert.ToBoolean accepts "True" or "False" in any letter case and surrounding
                ' spaces, returns False for Nothing, and throws FormatException for other text.
                ' Example: with "Device" and "AccountPassword", value "True" sets
                ' OnWithUserAuthentication. From UserSelect, value "False" sets AccountPassword,
                ' so UserSelect cannot be set through this property.
                If Convert.ToBoolean(value) = True Then
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    TrackMode.TrackType = "AccountPassword"
                End If

            End Set
        End Property

        ''' <summary>
        ''' トラック簡単設定
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool parses the "True" or "False" string from TrackWithAuthentication, so this
                ' follows exactly the same rules as that getter.
                Return CBool(TrackWithAuthentication)
            End Get
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag, and the four flags after it, out of XML. After
        ''' deserialization they hold their Registered default, and their Error and Edited functions
        ''' return False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ServerDetailEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myServerDetailEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myServerDetailEditFlag = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ServerDownEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myServerDownEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myServerDownEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 拡張認証サーバ
        ''' </summary>
        <XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myExtensionServerEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myExtensionServerEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' ジョブ実行
        ''' </summary>
        <XmlIgnore()> _
        Public Property JobExecutionEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myJobExecutionEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myJobExecutionEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' 代替認証先サーバ
        ''' </summary>
        <XmlIgnore()> _
        Public Property AlternateServerEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myAlternateServerEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myAlternateServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 認証モード判定用ENUM
        ''' </summary>
        Public Enum EAuthMode
            ''' <summary>
            ''' Values produced by AuthenticateMode. Names ending in Track come from TrackType
            ''' AccountPassword or UserSelect, and names ending in TrackWith come from
            ''' OnWithUserAuthentication. ErrorMode covers every combination the table does not
            ''' list.
            ''' </summary>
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
        ''' 認証モード判定用プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse "On" wins over every AuthType and TrackType. The table below is
                ' consulted only when it holds any other value.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return (EAuthMode.MiddleServer)
                End If

                ' Two-level lookup, first AuthType and then TrackType, using exact case-sensitive
                ' string matches. Example: "Server" with "OnWithUserAuthentication" gives
                ' ServerTrackWith, while "None" with the same TrackType gives ErrorMode.
                Select Case AuthMode.AuthType
                    Case "None"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            ' Here UserSelect is grouped with AccountPassword and gives
                            ' TrackAccount. SimpleAuthenticateMode returns ErrorMode for the same
                            ' combination.
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.TrackAccount
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                ' 無し
                                Return EAuthMode.ErrorMode
                        End Select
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
                                ' 無し
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                ' 無し
                                Return EAuthMode.ErrorMode
                        End Select
                    ' DeviceAndExtServer shares this row with DeviceAndServer, so this property
                    ' cannot tell them apart. SimpleAuthenticateMode_MideVan keeps them separate.
                    Case "DeviceAndServer", "DeviceAndExtServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.DeviceServer
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.DeviceServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceServerTrackWith
                            Case Else
                                ' 無し
                                Return EAuthMode.ErrorMode
                        End Select
                    ' Reached when AuthType itself is "MiddleServer" while MiddleServerUse is not
                    ' "On". Both routes give the same result.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    ' Any AuthType not listed above gives ErrorMode.
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select

            End Get
        End Property


        ''' <summary>
        ''' トラックモード簡易設定用ENUM
        ''' </summary>
        Public Enum ETrackModeSimple
            ''' <summary>
            ''' Tracking part of the simplified mode. It is derived from SimpleAuthenticateMode
            ''' rather than read from TrackMode directly.
            ''' </summary>
            None
            Account
            Password
        End Enum

        ''' <summary>
        ''' トラックモード簡易プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Example: "Server" with "UserSelect" gives UserAuthAndTrack and therefore
                ' Account. There is no Case for MiddleServer, so that mode leaves the getter
                ' without a Return and yields the enum default, None.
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
        ''' 認証モード簡易設定用ENUM
        ''' </summary>
        Public Enum EAuthModeSimple
            ''' <summary>
            ''' Collapsed mode set. Every AuthType that involves a login, whether device, server or
            ''' both, becomes UserAuth or UserAuthAndTrack, so only whether login and tracking are
            ''' present is kept.
            ''' </summary>
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum
        ''' <summary>
        ''' 認証モード簡易設定用ENUM 前回PSAにて対応済判断できない為作成
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan
            ''' <summary>
            ''' Like EAuthModeSimple, but the server-based modes keep their own values. None through
            ''' MiddleServer have the same names and numbers (0 to 5) in both enums. ErrorMode is 6
            ''' in EAuthModeSimple but 12 here, so converting between the two by number only holds
            ''' for those first six values.
            ''' </summary>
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
        ''' 認証モード簡易プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get

                ' Same MiddleServerUse override as AuthenticateMode, checked before AuthType.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return (EAuthModeSimple.MiddleServer)
                End If

                ' UserSelect and OnWithUserAuthentication are accepted only together with a login
                ' AuthType; "None" with either gives ErrorMode. Example: "DeviceAndServer" with
                ' "OnWithUserAuthentication" gives UserAuthAndTrack, the same as "Device" with
                ' "AccountPassword".
                Select Case AuthMode.AuthType
                    Case "None"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.None
                            Case "AccountPassword"
                                Return EAuthModeSimple.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                ' 無し
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "Device"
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
                                ' 無し
                                Return EAuthModeSimple.ErrorMode
                        End Select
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
                                ' 無し
                                Return EAuthModeSimple.ErrorMode
                        End Select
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
                                ' 無し
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    Case "DeviceAndExtServer"
                        ' 拡張認証サーバー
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
                                ' 無し
                                Return EAuthModeSimple.ErrorMode
                        End Select
                End Select

                ' Reached only when AuthType matches none of the strings listed in the Select
                ' Case.
                Return EAuthModeSimple.ErrorMode


            End Get
        End Property
        ''' <summary>
        ''' 認証モード簡易プロパティ ZUSコンポーネント未対応の為
        ''' Trackと黙示関係有が規制がある 簡易モードとZUSコンポーネントの設定を合わせたい為 
        ''' ※反映時ENUMをEAuthModeSimple(Track未対応ENUM)に変換する
        ''' 又 Compo対応 (0913Ver1非対応)
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get

                ' Same override as the other mode properties, so the tracking part of a
                ' middle-server setting is not reported.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return (EAuthModeSimple_MideVan.MiddleServer)
                End If

                ' The None, Device and MiddleServer rows give the same names as
                ' SimpleAuthenticateMode, while the server rows give their own values. Example:
                ' "Server" with "None" gives Server here but UserAuth there, and
                ' "DeviceAndExtServer" with "UserSelect" gives UserAuthAndTrackAndExtServer.
                Select Case AuthMode.AuthType
                    Case "None"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.None
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple_MideVan.TrackPasswordOnly
                            Case Else
                                ' 無し
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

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
                                ' 無し
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select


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
                                ' 無し
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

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
                                ' 無し
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "MiddleServer"
                        Return EAuthModeSimple_MideVan.MiddleServer

                    Case "DeviceAndExtServer"
                        ' 拡張認証サーバー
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
                                ' 無し
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                End Select

                ' その他の場合エラー
                Return EAuthModeSimple_MideVan.ErrorMode

            End Get
        End Property

        ''' <summary>
        ''' 比較対象の認証設定オブジェクトと自分の認証設定が同じモードかを返します。
        ''' このメソッドが返す同じモードというのは、
        ''' AuthType、TrackType、代替認証先サーバの使用かどうかが同じであることです。
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

            ' Exact match first: the same AuthType, TrackType and MiddleServerUse strings mean the
            ' same mode.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) _
                AndAlso Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) _
                AndAlso Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then

                Return True

                'ザウルス用にカスタマイズ
            ElseIf Not Me.AuthMode.AuthType.Equals("None") And Not Me.AuthMode.AuthType.Equals("MiddleServer") And Not Me.AuthMode.MiddleServerUse.Equals("On") Then

                ' Otherwise the two still match when this side uses a login AuthType other than
                ' MiddleServer with MiddleServerUse not "On", both sides track with
                ' AccountPassword or OnWithUserAuthentication, and the target's AuthType is not
                ' "None". Example: this "Device"/"AccountPassword" against target
                ' "Server"/"OnWithUserAuthentication" returns True. The target's MiddleServerUse
                ' is not looked at on this path.
                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then

                    If Not target.AuthMode.AuthType.Equals("None") Then

                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If

                    End If

                End If

            End If

            ' If either side uses UserSelect, Password or None tracking, the result is False
            ' unless the exact match above applied.
            Return False

        End Function

        ''' <summary>
        ''' サーバー認証設定の比較
        ''' </summary>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            ' Compares only these AuthMode values in a fixed order, stopping at the first
            ' difference: ServerSetting.FunctionLimit, ServerReconnectSetting and
            ' ActiveDirectoryTicket, then OverWriteUserInfo, AuthenticationCash and
            ' EnableHomeAddress. Each Equals is called on the target's value, so those target
            ' members must not be Nothing. AuthType and TrackType are not compared here.
            If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) Then
                Return False
            ElseIf Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) Then
                Return False
            ElseIf Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
                Return False
            ElseIf Not target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) Then
                Return False
            ElseIf Not target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) Then
                Return False
            Else
                '追加 2014.06.30
                If (Not target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress)) Then
                    Return False
                End If
            End If

            Return True
        End Function
        ''' <summary>
        ''' ジョブ実行設定の比較
        ''' </summary>
        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            ' Only NoBalanceJobExecution decides the result; no other AuthMode value is looked at.
            If Not target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' SimpleAuthModeの比較
        ''' </summary>
        ''' <remarks>Detail画面のサーバー情報更新確認に使用</remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean

            ' Compares the collapsed modes, so settings that differ only in which side
            ' authenticates still match. Example: "Device"/"None" and "Server"/"None" both give
            ' UserAuth, so this returns True, while IsSameAuthMode returns False for the same
            ' pair.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Modelエラーフィールド
        ''' </summary>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as an error. Modified and Registered do not.
            If myEditFlag = CEnumDefine.EEditFlag.OnError OrElse _
                myEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Model変更フィールド
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited. An area whose flag is OnError reports False here, so
            ' the error state and the edited state never hold together for one flag.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Modelエラーフィールド
        ''' </summary>
        Public Function IsServerError() As Boolean
            ' Same error rule as IsError, applied to ServerEditFlag. That flag is serialized, so
            ' its error state survives an XML round trip.
            If myServerEditFlag = CEnumDefine.EEditFlag.OnError OrElse _
                myServerEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Model変更フィールド
        ''' </summary>
        Public Function IsServerEdited() As Boolean
            Select Case myServerEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Modelエラーフィールド
        ''' </summary>
        Public Function IsServerDetailError() As Boolean
            ' ServerDetailEditFlag carries XmlIgnore, so after deserialization this returns False
            ' until a caller sets the flag again.
            If myServerDetailEditFlag = CEnumDefine.EEditFlag.OnError OrElse _
                myServerDetailEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Model変更フィールド
        ''' </summary>
        Public Function IsServerDetailEdited() As Boolean
            Select Case myServerDetailEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Modelエラーフィールド
        ''' </summary>
        Public Function IsServerDownError() As Boolean
            ' Same error rule for ServerDownEditFlag, which also starts as Registered.
            If myServerDownEditFlag = CEnumDefine.EEditFlag.OnError OrElse _
                myServerDownEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Model変更フィールド
        ''' </summary>
        Public Function IsServerDownEdited() As Boolean
            Select Case myServerDownEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Modelエラーフィールド
        ''' </summary>
        Public Function IsJobExecutionError() As Boolean
            ' Same error rule for JobExecutionEditFlag.
            If myJobExecutionEditFlag = CEnumDefine.EEditFlag.OnError OrElse _
                myJobExecutionEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Model変更フィールド
        ''' </summary>
        Public Function IsJobExecutionEdited() As Boolean
            Select Case myJobExecutionEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Modelエラーフィールド
        ''' </summary>
        Public Function IsExtensionServerError() As Boolean
            ' Same error rule for ExtensionServerEditFlag.
            If myExtensionServerEditFlag = CEnumDefine.EEditFlag.OnError OrElse _
                myExtensionServerEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Model変更フィールド
        ''' </summary>
        Public Function IsExtensionServerEdited() As Boolean
            Select Case myExtensionServerEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Modelエラーフィールド
        ''' </summary>
        Public Function IsAlternateServerError() As Boolean
            ' Each of the seven edit flags has one Error and one Edited function. This pair covers
            ' AlternateServerEditFlag.
            If myAlternateServerEditFlag = CEnumDefine.EEditFlag.OnError OrElse _
                myAlternateServerEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Model変更フィールド
        ''' </summary>
        Public Function IsAlternateServerEdited() As Boolean
            Select Case myAlternateServerEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class
End Namespace

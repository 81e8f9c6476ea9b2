' Aggregates a device's user-authentication settings: sub-objects for common, auth and track
' modes, the public user, print limits, easy authentication, icon search and strengthened
' authentication, plus a box operation string and seven edit-state flags. EditFlag and
' ServerEditFlag are serialized, while the other five flags are XmlIgnore and carry over only
' through Copy. The computed properties read AuthMode.AuthType, AuthMode.MiddleServerUse and
' TrackMode.TrackType and map those string pairs onto EAuthMode, EAuthModeSimple or
' EAuthModeSimple_MideVan. The IsSame functions use those values and chosen sub-settings to decide
' whether two settings count as alike for a particular write. Every sub-object starts non-Nothing,
' which Copy, Equals and the mode properties depend on.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' TypeName makes XmlSerializer name the XML type AuthSetting instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthSetting")>
    Public Class CAuthSetting


#Region "--- パブリックユーザーBOX設定本体 --------------------------------------------------------"


#Region "------ タグ定義 -------------------------------------------------------------"
#End Region

#Region "------ メンバー変数定義　-----------------------------------------------------"


        ''' <summary>
        ''' 編集状況
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

        '共通設定
        ''' <summary>
        ''' 共通設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myCommonMode As CCommonMode = New CCommonMode

        '認証設定
        ''' <summary>
        ''' 認証設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthMode As CAuthMode = New CAuthMode

        'トラック設定
        ''' <summary>
        ''' トラック設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackMode As CTrackMode = New CTrackMode

        '特殊な時で追加?
        'パブリックユーザー設定
        ''' <summary>
        ''' パブリックユーザー設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myPublicUserSetting As CAuthUserSetting = New CAuthUserSetting

        '追加　ユーザー情報設定+トラック情報設定
        ''' <summary>
        ''' ユーザー情報設定+トラック情報設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserAndTrack As CUserAndTrack = New CUserAndTrack

        '追加　認証動作時の印刷制限設定
        ''' <summary>
        ''' 認証動作時の印刷制限設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthAndPrintSetting As CAuthAndPrintSetting = New CAuthAndPrintSetting


        ''' <summary>
        ''' Boxオペレーション
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxOperation As String = BoxOperation_Public

#Region "---ジョブ設定取得用タグ定義 -------------------------------------------------------------"
        ''' <summary>
        ''' BoxOperation starts with this value; its setter takes any string, and Equals compares it
        ''' case-sensitively, so "public" differs from BoxOperation_Public.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"
#End Region

#Region "---認証画面アイコン設定 -----------------------------------------------------"

        ''' <summary>
        ''' 簡易認証
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintEasyAuthentication As CPrintEasyAuthentication = New CPrintEasyAuthentication

        ''' <summary>
        ''' 認証画面アイコン設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthDataSearch As CAuthDataSearch = New CAuthDataSearch

#End Region

#Region "---SC-3100 (SP1)関連機能追加設定 -------------------------------------------------------------"

        ''' <summary>
        ''' 認証強化設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myStrengthenAuthSetting As CStrengthenAuthSetting = New CStrengthenAuthSetting

#End Region

        ''' <summary>
        ''' サーバー編集状態
        ''' </summary>
        ''' <remarks>全サーバーリスト（プライマリ、検索バックアップ、追加履歴、追加名刺、追加プロフィール)の中にエラーがあればエラー</remarks>
        Private myServerEditFlag As EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered


#End Region

#Region "------ コンストラクタ　-------------------------------------------------------"
        ''' <summary>
        ''' Empty because every field is set by its initializer: each sub-object gets a new
        ''' instance, all seven edit flags start Registered, and BoxOperation starts as Public.
        ''' </summary>
        Sub New()

        End Sub
#End Region

#Region "------ プロパティ定義　-------------------------------------------------------"

        ''' <summary>
        ''' 編集状況
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EditFlag As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(value As EEditFlag)
                ' IsError and IsEdited read this flag; Copy carries it but Equals ignores it, so
                ' two settings differing only in edit state compare equal.
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 共通設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CommonMode As CCommonMode
            Get
                Return Me.myCommonMode
            End Get
            Set(value As CCommonMode)
                ' The setters here store the reference as given; putting Nothing into any
                ' sub-object property makes Copy, Equals or the mode properties throw when they
                ' reach it.
                Me.myCommonMode = value
            End Set
        End Property

        ''' <summary>
        ''' 認証設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthMode As CAuthMode
            Get
                Return Me.myAuthMode
            End Get
            Set(value As CAuthMode)
                ' AuthMode supplies AuthType and MiddleServerUse to every computed mode property,
                ' and its ServerSetting and other values to IsSameServerSetting and
                ' IsSameJobExecutionSetting.
                Me.myAuthMode = value
            End Set
        End Property

        ''' <summary>
        ''' トラック設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TrackMode As CTrackMode
            Get
                Return Me.myTrackMode
            End Get
            Set(value As CTrackMode)
                ' TrackType here is the second key of every mode mapping and the only value the
                ' TrackWithAuthentication setter changes.
                Me.myTrackMode = value
            End Set
        End Property

        ''' <summary>
        ''' パブリックユーザー設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PublicUserSetting As CAuthUserSetting
            Get
                Return Me.myPublicUserSetting
            End Get
            Set(value As CAuthUserSetting)
                ' Always copied, but compared in Equals only under the public-user condition
                ' there.
                Me.myPublicUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報設定+トラック情報設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserAndTrack As CUserAndTrack
            Get
                Return Me.myUserAndTrack
            End Get
            Set(value As CUserAndTrack)
                Me.myUserAndTrack = value
            End Set
        End Property

        ''' <summary>
        ''' 認証動作時の印刷制限設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthAndPrintSetting As CAuthAndPrintSetting
            Get
                Return Me.myAuthAndPrintSetting
            End Get
            Set(value As CAuthAndPrintSetting)
                Me.myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Boxオペレーション
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BoxOperation As String
            Get
                Return Me.myBoxOperation
            End Get
            Set(value As String)
                Me.myBoxOperation = value
            End Set
        End Property

        ''' <summary>
        ''' 簡易認証
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintEasyAuthentication As CPrintEasyAuthentication
            Get
                Return Me.myPrintEasyAuthentication
            End Get
            Set(value As CPrintEasyAuthentication)
                Me.myPrintEasyAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' 認証画面アイコン設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthDataSearch As CAuthDataSearch
            Get
                Return Me.myAuthDataSearch
            End Get
            Set(value As CAuthDataSearch)
                Me.myAuthDataSearch = value
            End Set
        End Property

        ''' <summary>
        ''' 認証強化設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property StrengthenAuthSetting As CStrengthenAuthSetting
            Get
                Return Me.myStrengthenAuthSetting
            End Get
            Set(value As CStrengthenAuthSetting)
                Me.myStrengthenAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー編集状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerEditFlag As EEditFlag
            Get
                Return Me.myServerEditFlag
            End Get
            Set(value As EEditFlag)
                ' Serialized, unlike the five flags declared further down; read by IsServerError
                ' and IsServerEdited.
                Me.myServerEditFlag = value
            End Set
        End Property

#End Region

#Region "------ コピー処理　-----------------------------------------------------------"
        ''' <summary>
        ''' Deep-copies each sub-object through its own Copy and copies all seven edit flags,
        ''' including the five XmlIgnore ones that a serialize and deserialize round trip would
        ''' reset to Registered.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            Dim objInfo As CAuthSetting = New CAuthSetting
            With objInfo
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
                .StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy
                .ServerEditFlag = Me.ServerEditFlag
                .ServerDetailEditFlag = Me.ServerDetailEditFlag
                .ServerDownEditFlag = Me.ServerDownEditFlag

                '復元のためコピーのみ
                .ExtensionServerEditFlag = Me.ExtensionServerEditFlag
                .JobExecutionEditFlag = Me.JobExecutionEditFlag
                .AlternateServerEditFlag = Me.AlternateServerEditFlag

            End With
            Return objInfo
        End Function
#End Region

#Region "--- 設定内容のパラメータ比較処理　---------------------------------------------"
        ''' <summary>
        ''' 設定値の完全一致チェック
        ''' </summary>
        ''' <param name="objInfo">TRUE:一致/FALSE:不一致</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean

            ' objInfo must be non-Nothing. Only settings content is compared: EditFlag and every
            ' server edit flag are ignored, and the first differing part returns False.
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

                '認証を使わないとき(Noneタイプ)、またはパブリックユーザーが"オフ"の時は
                '  パブリックユーザーの設定を無視する。
                If Me.AuthMode.IsPublicUser = True AndAlso _
                    (.AuthMode.AuthType = "Device" OrElse _
                     .AuthMode.AuthType = "DeviceAndServer" OrElse _
                     .AuthMode.AuthType = "DeviceAndExtServer") Then

                    ' The guard takes IsPublicUser from this instance but AuthType from objInfo;
                    ' for example, with this IsPublicUser True and objInfo's AuthType "Server",
                    ' public-user differences are skipped and the result rests on the other parts.
                    If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                        Return False
                    End If
                End If
                If Me.UserAndTrack.Equals(.UserAndTrack) = False Then
                    Return False
                End If

                If Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                    Return False
                End If

                ' Compared as a case-sensitive string, so only identical text counts as the same
                ' box operation.
                If Me.BoxOperation.Equals(.BoxOperation) = False Then
                    Return False
                End If

                If Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
                    Return False
                End If

                If Me.AuthDataSearch.Equals(.AuthDataSearch) = False Then
                    Return False
                End If

                ' The last check; reaching the Return below means every compared part matched.
                If Me.StrengthenAuthSetting.Equals(.StrengthenAuthSetting) = False Then
                    Return False
                End If


            End With
            Return True
        End Function

#Region "--- SC-3100関連機能追加設定　-------------------------------------------------"


        ''' <summary>
        ''' トラックベース認証（パスワード認証時）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>「オン時のユーザー認証有り」を取得・設定</remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property TrackWithAuthentication As String
            Get
                ' AuthType "None" reads "False" whatever the track type; otherwise "True" comes
                ' only from OnWithUserAuthentication or UserSelect. The values are
                ' Boolean.TrueString and FalseString, "True" and "False", which
                ' IsTrackWithAuthentication converts back.
                If Me.AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                Else
                    If (Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                        Me.TrackMode.TrackType.Equals("UserSelect")) Then
                        Return Boolean.TrueString
                    Else
                        Return Boolean.FalseString
                    End If
                End If
            End Get
            Set(value As String)
                ' The setter changes TrackType only when AuthType isn't "None" and TrackType is
                ' neither "None" nor "Password", so AccountPassword, OnWithUserAuthentication,
                ' UserSelect or any other string can be rewritten.
                If Me.AuthMode.AuthType.Equals("None") Then
                    Exit Property
                End If

                If Me.TrackMode.TrackType.Equals("None") Then

                    Exit Property

                End If
                If Me.TrackMode.TrackType.Equals("Password") Then
                    Exit Property
                End If

                ' Convert.ToBoolean accepts "True" or "False" in any case, treats Nothing as False
                ' and throws FormatException for text such as "yes". Example: Device with
                ' UserSelect reads "True"; writing "True" back stores OnWithUserAuthentication,
                ' and writing "False" stores AccountPassword, so after any write UserSelect is
                ' gone.
                If Convert.ToBoolean(value) = True Then
                    Me.TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    Me.TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        ''' <summary>
        ''' トラックベース認証（パスワード認証時）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>「オン時のユーザー認証有り」を取得のみ</remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsTrackWithAuthentication As Boolean
            Get
                ' The getter returns only "True" or "False", so this CBool conversion itself
                ' cannot fail.
                Return CBool(Me.TrackWithAuthentication)
            End Get
        End Property

#End Region

#End Region

#Region "---EditFlagとは別に相互関係を取らない編集状況のフラグ -------------------------------------------------------------"

        ''' <summary>
        ''' サーバー詳細設定編集状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDetailEditFlag As EEditFlag
            Get
                Return Me.myServerDetailEditFlag
            End Get
            Set(value As EEditFlag)
                ' Like the four flags below, this one stays out of the XML, is written only
                ' through its setter (Copy included), is read by its own IsServerDetailError and
                ' IsServerDetailEdited, and plays no part in Equals.
                Me.myServerDetailEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー詳細設定編集状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerDetailEditFlag As EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' サーバーダウン設定編集状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDownEditFlag As EEditFlag
            Get
                Return Me.myServerDownEditFlag
            End Get
            Set(value As EEditFlag)
                ' Read only by IsServerDownError and IsServerDownEdited; not serialized and not
                ' compared by Equals.
                Me.myServerDownEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' サーバーダウン設定編集状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerDownEditFlag As EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' 外部サーバー編集状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ExtensionServerEditFlag As EEditFlag
            Get
                Return Me.myExtensionServerEditFlag
            End Get
            Set(value As EEditFlag)
                ' Read only by IsExtensionServerError and IsExtensionServerEdited; it keeps its
                ' value only through Copy.
                Me.myExtensionServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 外部サーバー編集状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myExtensionServerEditFlag As EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' バランシングなしジョブ実行編集状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property JobExecutionEditFlag As EEditFlag
            Get
                Return Me.myJobExecutionEditFlag
            End Get
            Set(value As EEditFlag)
                ' Read only by IsJobExecutionError and IsJobExecutionEdited;
                ' IsSameJobExecutionSetting compares the setting itself, not this flag.
                Me.myJobExecutionEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' バランシングなしジョブ実行編集状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myJobExecutionEditFlag As EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' 代替サーバー編集状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property AlternateServerEditFlag As EEditFlag
            Get
                Return Me.myAlternateServerEditFlag
            End Get
            Set(value As EEditFlag)
                ' Read only by IsAlternateServerError and IsAlternateServerEdited; not serialized.
                Me.myAlternateServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 代替サーバー編集状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myAlternateServerEditFlag As EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

#End Region

#End Region

#Region "--- 認証モード　-----------------------------------------------------------"
        'ユーザー認証設定にて取得できた情報を認証タイプ(EAuthMode)で意味付けする
        'MiddleServerの時に、トラックベースでのタイプが含まれないように編集すること
        ''' <summary>
        ''' 認証モード
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthMode
            ''' <summary>
            ''' Members take implicit values 0 to 13 in declaration order, so None is 0 and
            ''' inserting a member shifts every later value.
            ''' </summary>
            None
            Device
            Server
            ''' <summary>
            ''' The Track members come from AccountPassword or UserSelect and the TrackWith members
            ''' from OnWithUserAuthentication, as AuthenticateMode maps them.
            ''' </summary>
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
            ''' <summary>
            ''' Returned for any AuthType and TrackType pair AuthenticateMode has no case for, for
            ''' example Device with Password.
            ''' </summary>
            ErrorMode
        End Enum

        ''' <summary>
        ''' 認証モード（シンプル用）暫定
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthModeSimple
            ''' <summary>
            ''' Folds Device, Server, DeviceAndServer and DeviceAndExtServer into UserAuth or
            ''' UserAuthAndTrack; SimpleTrackMode and IsSameAuthModeForDetailWrite build on it.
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
        ''' 認証モード（シンプル用）暫定
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthModeSimple_MideVan
            ''' <summary>
            ''' Keeps the server kind EAuthModeSimple drops: Server gives Server or TrackAndServer,
            ''' DeviceAndServer gives the AndServer members, DeviceAndExtServer the AndExtServer
            ''' members.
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

#End Region

        ''' <summary>
        ''' None is the zero value, which is also what SimpleTrackMode yields when it returns
        ''' Nothing or matches no case.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

        ''' <summary>
        ''' 認証モード（拡張）※追加用
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                'ミドルサーバーとしても利用する(ミドルサーバーは必ず利用する)場合（各認証解除時も認証途中、ジョブ実行時は認証を行う）は、
                'ミドルサーバーのモードとする。
                If Me.AuthMode.MiddleServerUse.Equals("On") = True Then
                    ' MiddleServerUse "On" wins over every AuthType and TrackType pair, so Device
                    ' with Password still gives MiddleServer here rather than ErrorMode.
                    Return EAuthMode.MiddleServer
                End If

                ' Outer Select on AuthType, inner on TrackType; both match exact, case-sensitive
                ' strings, and any value not listed falls to ErrorMode.
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            Case "AccountPassword", "UserSelect"    'ユーザー選択
                                '２つ以上の選択肢がでる 
                                Return EAuthMode.TrackAccount
                            ' Password track is mapped only under AuthType None; every other
                            ' AuthType sends Password to ErrorMode.
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "Device"
                        ' Example: Device with UserSelect gives DeviceTrack, grouped with
                        ' AccountPassword, while OnWithUserAuthentication gives DeviceTrackWith.
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Device
                            Case "AccountPassword", "UserSelect"    'ユーザー選択
                                Return EAuthMode.DeviceTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceTrackWith
                            Case "UserSelect"
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword", "UserSelect"    'ユーザー選択
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' Both combined server types yield the same three results, so AuthenticateMode
                    ' cannot tell DeviceAndServer from DeviceAndExtServer.
                    Case "DeviceAndServer", "DeviceAndExtServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.DeviceServer
                            Case "AccountPassword", "UserSelect"    'ユーザー選択
                                Return EAuthMode.DeviceServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' Reached only when MiddleServerUse isn't "On"; AuthType MiddleServer by
                    ' itself still gives MiddleServer.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property


        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode As ETrackModeSimple
            Get
                ' Maps through SimpleAuthenticateMode. ErrorMode returns Nothing, which for an
                ' enum is its zero value ETrackModeSimple.None, and MiddleServer has no Case, so
                ' the getter ends and likewise yields None.
                Select Case Me.SimpleAuthenticateMode
                    Case EAuthModeSimple.ErrorMode
                        Return Nothing
                    Case EAuthModeSimple.None
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.TrackAccount
                        Return ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly
                        Return ETrackModeSimple.Password
                    Case EAuthModeSimple.UserAuth
                        ' OnWithUserAuthentication and UserSelect both become UserAuthAndTrack
                        ' upstream, so they report Account here as AccountPassword does.
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select
            End Get
        End Property
        ''' <summary>
        ''' 認証モード（シンプル拡張）※追加用
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
       Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                'ミドルサーバーとしても利用する(ミドルサーバーは必ず利用する)場合（各認証解除時も認証途中、ジョブ実行時は認証を行う）は、
                'ミドルサーバーのモードとする。
                If Me.AuthMode.MiddleServerUse.Equals("On") = True Then
                    ' Same MiddleServerUse override as AuthenticateMode, checked before AuthType
                    ' is read.
                    Return EAuthModeSimple.MiddleServer
                End If

                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.None
                            ' Only AccountPassword is listed here, so None with UserSelect gives
                            ' ErrorMode, whereas AuthenticateMode maps that pair to TrackAccount.
                            Case "AccountPassword"    'ユーザー選択
                                '２つ以上の選択肢がでる 
                                Return EAuthModeSimple.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' These four AuthTypes collapse into one result, so the server kind is lost.
                    ' Device/None and DeviceAndExtServer/None both give UserAuth. Use
                    ' SimpleAuthenticateMode_MideVan when that difference matters.
                    Case "Device", _
                         "Server", _
                         "DeviceAndServer", _
                         "DeviceAndExtServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' Example: DeviceAndServer with None gives UserAuth, the same as
                                ' Device with None.
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"    'ユーザー選択
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"   'ユーザー認証有り
                                ' SC-3100(SP1)より 
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                ' Password, or any unlisted track type, under these four AuthTypes
                                ' gives ErrorMode.
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                'ミドルサーバーとしても利用する(ミドルサーバーは必ず利用する)場合（各認証解除時も認証途中、ジョブ実行時は認証を行う）は、
                'ミドルサーバーのモードとする。
                If Me.AuthMode.MiddleServerUse.Equals("On") = True Then
                    Return EAuthModeSimple_MideVan.MiddleServer
                End If

                ' Unlike SimpleAuthenticateMode, each server AuthType has its own branch, so the
                ' result records which server kind is in use.
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.None
                            Case "AccountPassword"    'ユーザー選択
                                '２つ以上の選択肢がでる 
                                Return EAuthModeSimple_MideVan.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple_MideVan.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case "Device"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' Device keeps the plain UserAuth members, matching
                                ' SimpleAuthenticateMode for this AuthType.
                                Return EAuthModeSimple_MideVan.UserAuth
                            Case "AccountPassword"    'ユーザー選択
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "OnWithUserAuthentication"   'ユーザー認証有り
                                ' SC-3100(SP1)より 
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' AuthType Server never yields a UserAuth member: None gives
                                ' Server, and AccountPassword, OnWithUserAuthentication or
                                ' UserSelect give TrackAndServer.
                                Return EAuthModeSimple_MideVan.Server
                            Case "AccountPassword"    'ユーザー選択
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case "OnWithUserAuthentication"   'ユーザー認証有り
                                ' SC-3100(SP1)より 
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "DeviceAndServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' Example: DeviceAndServer with None gives UserAuthAndServer; any
                                ' of the three track types gives UserAuthAndTrackAndServer.
                                Return EAuthModeSimple_MideVan.UserAuthAndServer
                            Case "AccountPassword"    'ユーザー選択
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case "OnWithUserAuthentication"   'ユーザー認証有り
                                ' SC-3100(SP1)より 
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
                                ' Example: DeviceAndExtServer with None gives
                                ' UserAuthAndExtServer, and with a track type
                                ' UserAuthAndTrackAndExtServer.
                                Return EAuthModeSimple_MideVan.UserAuthAndExtServer
                            Case "AccountPassword"    'ユーザー選択
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case "OnWithUserAuthentication"   'ユーザー認証有り
                                ' SC-3100(SP1)より 
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    Case Else
                        ' An AuthType outside the six handled strings, including Nothing-free
                        ' typos or different casing, gives ErrorMode.
                        Return EAuthModeSimple_MideVan.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' 一致する認証モードか判定
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

            'OK　同じ認証方式、同じトラックモードであれば取得する
            '追加 SC-3100   認証方式が"None"以外、かつトラックモードが"AccountPassword、OnWithUserAuthentication"のどちらかの場合
            'OK　IC-2000　中間サーバーが有効となっている時　取得する。
            If (Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) = True AndAlso _
               Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) = True AndAlso
                 Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) = True) Then
                ' Exact match on all three strings, e.g. Device, AccountPassword and Off on both
                ' sides; target must be non-Nothing.
                Return True
            Else

                ' SC-3100(SP1)より　認証モード変更時のダイアログ表示仕様（本体情報を保持しない）
                '設定画面表示時にトラックモード表示が自動切替されるケースに該当し、ユーザー様に
                '表示された内容で間違えたデータを書込まれないよう、下記の条件はデータ書込み無しと
                '判定する
                '※トラックモードが"AccountPassword、OnWidthUser"のどれかの認証方式を変えても同じと判定される

                '認証方式
                '　　機能       ：同じ認証方式が選択されている場合、書込み無し

                'トラックモード
                '　　機能       ：認証方式で"None"を選択していない場合、上記トラックモードのどれが選択されても、
                '                 現在の設定値と同じとみなす

                If Not (Me.AuthMode.AuthType.Equals("None") = True) And _
                    Not Me.AuthMode.AuthType.Equals("MiddleServer") And _
                    Not Me.AuthMode.MiddleServerUse.Equals("On") Then 'AuthModeの値が"None"でない 
                    ' Reached only when the exact test failed and this setting has an AuthType
                    ' other than None or MiddleServer with MiddleServerUse not "On"; the three
                    ' tests are joined with And, so all are evaluated.
                    If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                        Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then 'TrackModeの値が"ユーザー選択"か"オン時のユーザー認証"
                        ' Only "None" is excluded on the target side.
                        If Not (target.AuthMode.AuthType.Equals("None")) Then 'AuthModeの値が"None"でない

                            If target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                               target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then 'TrackModeの値が"ユーザー選択"か"オン時のユーザー認証"
                                ' Example: this Device with AccountPassword against a target
                                ' Server with OnWithUserAuthentication gives True although both
                                ' strings differ. UserSelect is not in the pair, so Device with
                                ' UserSelect against Device with AccountPassword gives False.
                                Return True
                            End If
                        End If

                    End If
                End If

            End If

            'それ以外は取得しない
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定が一致するか判定
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

            ' Compares three ServerSetting values and three AuthMode values, calling Equals on
            ' target's value with this instance's as argument; AuthType, TrackType and the rest of
            ' AuthMode are not considered.
            If target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) = False Then
                Return False
            End If
            If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) = False Then
                Return False
            End If
            If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then
                Return False
            End If

            ' These last three checks read AuthMode directly rather than its ServerSetting.
            If target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) = False Then
                Return False
            End If
            If target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) = False Then
                Return False
            End If
            If target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) = False Then
                Return False
            End If

            ' Reached only when all six values matched.
            Return True
        End Function

        ''' <summary>
        ''' バランシングなしジョブ実行設定が一致するか判定
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean

            ' Only NoBalanceJobExecution decides the result; every other setting is ignored.
            If target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' 認証モードが一致するか判定
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean

            '認証モードを簡易化してから比較する
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                ' Compares the folded EAuthModeSimple values, so Device with None and
                ' DeviceAndExtServer with None match as UserAuth, and any two settings that both
                ' map to ErrorMode, e.g. Device with Password and None with UserSelect, also
                ' match.
                Return True
            Else
                Return False
            End If

        End Function
        
#Region "--- 状況判定処理のラッパ -------------------------------------------------"
        '親EditFlag

        ''' <summary>
        ''' 指定オブジェクトがエラー状態であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Reads only myEditFlag: OnError and OnErrorDuplicate count as error, while Registered
            ' and every other value don't.
            Select Case myEditFlag
                Case EEditFlag.OnError, _
                        EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定が修正されている状況であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts, so the default Registered gives False; since IsError tests
            ' other values, the two never both return True for the same flag.
            Dim result As Boolean = False
            Select Case myEditFlag
                Case EEditFlag.Modified
                    result = True
                Case Else
                    result = False
            End Select

            Return result
        End Function

        'サーバー全体

        ''' <summary>
        ''' 指定オブジェクトがエラー状態であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerError() As Boolean
            ' Tests myServerEditFlag alone; the detail, down, extension, job and alternate flags
            ' have their own functions and are not folded in here.
            Select Case myServerEditFlag
                Case EEditFlag.OnError, _
                        EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定が修正されている状況であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerEdited() As Boolean
            ' Only Modified on myServerEditFlag gives True; errors on the server flag report False
            ' here.
            Dim result As Boolean = False
            Select Case myServerEditFlag
                Case EEditFlag.Modified
                    result = True
                Case Else
                    result = False
            End Select

            Return result
        End Function

        'サーバー詳細設定

        ''' <summary>
        ''' 指定オブジェクトがエラー状態であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDetailError() As Boolean
            ' Same error test as IsError, applied to myServerDetailEditFlag only.
            Select Case myServerDetailEditFlag
                Case EEditFlag.OnError, _
                        EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定が修正されている状況であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDetailEdited() As Boolean
            ' True only when myServerDetailEditFlag is Modified.
            Dim result As Boolean = False
            Select Case myServerDetailEditFlag
                Case EEditFlag.Modified
                    result = True
                Case Else
                    result = False
            End Select

            Return result
        End Function

        'サーバーダウン設定

        ''' <summary>
        ''' 指定オブジェクトがエラー状態であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDownError() As Boolean
            ' Same error test applied to myServerDownEditFlag only.
            Select Case myServerDownEditFlag
                Case EEditFlag.OnError, _
                        EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定が修正されている状況であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDownEdited() As Boolean
            ' True only when myServerDownEditFlag is Modified.
            Dim result As Boolean = False
            Select Case myServerDownEditFlag
                Case EEditFlag.Modified
                    result = True
                Case Else
                    result = False
            End Select

            Return result
        End Function

        'バランシングなしジョブ実行設定

        ''' <summary>
        ''' 指定オブジェクトがエラー状態であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsJobExecutionError() As Boolean
            ' Same error test applied to myJobExecutionEditFlag only.
            Select Case myJobExecutionEditFlag
                Case EEditFlag.OnError, _
                        EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定が修正されている状況であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsJobExecutionEdited() As Boolean
            ' True only when myJobExecutionEditFlag is Modified.
            Dim result As Boolean = False
            Select Case myJobExecutionEditFlag
                Case EEditFlag.Modified
                    result = True
                Case Else
                    result = False
            End Select

            Return result
        End Function

        '外部サーバー

        ''' <summary>
        ''' 指定オブジェクトがエラー状態であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExtensionServerError() As Boolean
            ' Same error test applied to myExtensionServerEditFlag only.
            Select Case myExtensionServerEditFlag
                Case EEditFlag.OnError, _
                        EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定が修正されている状況であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExtensionServerEdited() As Boolean
            ' True only when myExtensionServerEditFlag is Modified.
            Dim result As Boolean = False
            Select Case myExtensionServerEditFlag
                Case EEditFlag.Modified
                    result = True
                Case Else
                    result = False
            End Select

            Return result
        End Function

        '代替サーバー

        ''' <summary>
        ''' 指定オブジェクトがエラー状態であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAlternateServerError() As Boolean
            ' Same error test applied to myAlternateServerEditFlag only.
            Select Case myAlternateServerEditFlag
                Case EEditFlag.OnError, _
                        EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定が修正されている状況であればTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAlternateServerEdited() As Boolean
            ' True only when myAlternateServerEditFlag is Modified; a fresh instance starts
            ' Registered, so this gives False until the setter or Copy changes it.
            Dim result As Boolean = False
            Select Case myAlternateServerEditFlag
                Case EEditFlag.Modified
                    result = True
                Case Else
                    result = False
            End Select

            Return result
        End Function


#End Region


    End Class
End Namespace

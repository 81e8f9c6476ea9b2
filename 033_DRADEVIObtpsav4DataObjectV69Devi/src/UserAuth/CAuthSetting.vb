' Holds a device's user authentication and account tracking settings as one XML-serializable
' object, made of sub-setting objects created at construction plus several edit-state flags. The
' read-only mode properties read AuthMode.AuthType, AuthMode.MiddleServerUse and
' TrackMode.TrackType and reduce each combination of these strings to an enum value, in a detailed
' form and two simple forms, so callers can compare modes instead of raw strings.
' TrackWithAuthentication reads and rewrites TrackMode.TrackType through the string form of a
' Boolean. Copy builds a new instance from each sub-setting's own Copy, and Equals and the IsSame
' functions compare two instances over chosen subsets of the settings. The Is...Error and
' Is...Edited function pairs report the state held in each edit flag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' The XmlType name fixes the type name the serializer writes and expects for this class, so
    ''' renaming the class leaves the XML unchanged while changing TypeName changes it.
    ''' </summary>
    <XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting

#Region "XML保存対象プロパティ"

        ''' <summary>
        ''' Every edit flag starts as Registered, so a newly built instance reports neither an error
        ''' nor an edit until a caller sets a flag.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        ''' <summary>
        ''' Each sub-setting is created here, so the getters return a usable object before any
        ''' setter or deserialization runs; the derived mode properties, Copy and Equals all read
        ''' these objects without checking for Nothing.
        ''' </summary>
        Private myCommonMode As UserAuth.Parameter.CCommonMode = New UserAuth.Parameter.CCommonMode
        Private myAuthMode As UserAuth.Parameter.CAuthMode = New UserAuth.Parameter.CAuthMode
        Private myTrackMode As UserAuth.Parameter.CTrackMode = New UserAuth.Parameter.CTrackMode
        Private myPublicUserSetting As UserAuth.Parameter.CAuthUserSetting = New UserAuth.Parameter.CAuthUserSetting
        Private myUserAndTrack As UserAuth.Parameter.CUserAndTrack = New UserAuth.Parameter.CUserAndTrack
        Private myAuthAndPrintSetting As UserAuth.Parameter.CAuthAndPrintSetting = New UserAuth.Parameter.CAuthAndPrintSetting
        ''' <summary>
        ''' BoxOperation is a plain string, and nothing in this class checks an assigned value
        ''' against the two constants declared further down.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public    '240でBoxOperation_Deleteは使用しない
        Private myPrintEasyAuthentication As UserAuth.Parameter.CPrintEasyAuthentication = New UserAuth.Parameter.CPrintEasyAuthentication
        Private myAuthDataSearch As UserAuth.Parameter.CAuthDataSearch = New UserAuth.Parameter.CAuthDataSearch
        Private myStrengthenAuthSetting As UserAuth.Parameter.CStrengthenAuthSetting = New UserAuth.Parameter.CStrengthenAuthSetting
        ''' <summary>
        ''' Of the server-related flags only ServerEditFlag has a serialized property; the detail,
        ''' down, extension server and job execution flags are marked XmlIgnore, so after a save and
        ''' reload they are back at Registered.
        ''' </summary>
        Private myServerEditFlag As EEditFlag = EEditFlag.Registered
        Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered
        Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered
        Private myExtensionServerEditFlag As EEditFlag = EEditFlag.Registered
        Private myJobExecutionEditFlag As EEditFlag = EEditFlag.Registered
        Private myServerGroupSetting As UserAuth.Parameter.CServerGroupSetting = New UserAuth.Parameter.CServerGroupSetting

        ''' <summary>編集フラグ</summary>
        ''' <remarks>[UserAuth]アプリ用の編集フラグ</remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>全体設定</summary>
        Public Property CommonMode() As UserAuth.Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(value As UserAuth.Parameter.CCommonMode)
                myCommonMode = value
            End Set
        End Property

        ''' <summary>認証方式</summary>
        Public Property AuthMode() As UserAuth.Parameter.CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(value As UserAuth.Parameter.CAuthMode)
                myAuthMode = value
            End Set
        End Property

        'Messageの出力には使用しない
        ''' <summary>認証方式</summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse is checked before AuthType, so any AuthType with MiddleServerUse
                ' "On" yields MiddleServer; the instance Equals call throws if MiddleServerUse is
                ' Nothing.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthMode.MiddleServer
                End If

                ' The outer Select picks the authentication source and the inner Select the
                ' tracking variant, for example AuthType "Server" gives Server with TrackType
                ' "None", ServerTrack with "AccountPassword" or "UserSelect", and ServerTrackWith
                ' with "OnWithUserAuthentication".
                Select Case AuthMode.AuthType

                    Case "None"
                        ' With no authentication only tracking decides the mode, so the result is
                        ' None, TrackAccount or TrackPasswordOnly.
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthMode.None

                            Case "AccountPassword", "UserSelect"     'デバイス名/パスワード入力と詳細設定の表示が同じになるため
                                Return EAuthMode.TrackAccount

                            ' "Password" tracking is mapped only under AuthType "None"; under the
                            ' other authentication types a "Password" TrackType falls to Case Else
                            ' and gives ErrorMode.
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly

                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' Device authentication maps to the Device group: Device alone, DeviceTrack
                    ' with account tracking, DeviceTrackWith with tracking tied to authentication.
                    Case "Device"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthMode.Device

                            Case "AccountPassword", "UserSelect"     'デバイス名/パスワード入力と詳細設定の表示が同じになるため
                                Return EAuthMode.DeviceTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceTrackWith

                            Case "UserSelect"
                                Return EAuthMode.DeviceTrackWith

                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case "Server"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthMode.Server

                            Case "AccountPassword", "UserSelect"     'デバイス名/パスワード入力と詳細設定の表示が同じになるため
                                Return EAuthMode.ServerTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith

                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' DeviceAndServer maps to the DeviceServer group of values, which sit after
                    ' MiddleServer in the enum.
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthMode.DeviceServer

                            Case "AccountPassword", "UserSelect"     'デバイス名/パスワード入力と詳細設定の表示が同じになるため
                                Return EAuthMode.DeviceServerTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceServerTrackWith

                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' AuthType "MiddleServer" returns MiddleServer whatever TrackType holds, the
                    ' same result as MiddleServerUse "On".
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer

                    Case "DeviceAndExtServer"
                        Return EAuthMode.None

                End Select

                ' Reached when AuthType matches no Case, for example an empty or unknown string,
                ' so such input reports ErrorMode.
                Return EAuthMode.ErrorMode
            End Get
        End Property

        ''' <summary>
        ''' トラッキングモード（詳細設定）
        ''' </summary>
        ''' <remarks>シンプル設定のあった，旧ZusBKにあわせたトラッキングモードの設定項目（なし／アカウント認証／パスワード認証）</remarks>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' The value is derived from SimpleAuthenticateMode, so it follows that property's
                ' mapping: AuthType "Device" with TrackType "UserSelect" gives UserAuthAndTrack
                ' there and Account here, while AuthType "Device" with TrackType "None" gives
                ' UserAuth there and None here.
                Select Case SimpleAuthenticateMode
                    Case EAuthModeSimple.ErrorMode
                        'Errorはなし
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.None
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.TrackAccount
                        Return ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly
                        Return ETrackModeSimple.Password
                    ' Authentication without tracking gives no tracking mode, and authentication
                    ' with any tracking type is shown as account tracking.
                    Case EAuthModeSimple.UserAuth
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select
            End Get
        End Property

        ''' <summary>認証モード（シンプル設定）</summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' MiddleServerUse "On" takes precedence here as in AuthenticateMode, and the same
                ' instance Equals call on MiddleServerUse requires it to be non-Nothing.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple.MiddleServer
                End If

                Select Case AuthMode.AuthType

                    ' Unlike AuthenticateMode, TrackType "UserSelect" is not accepted under
                    ' AuthType "None" here and gives ErrorMode.
                    Case "None"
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


                    ' Device, Server, DeviceAndServer and DeviceAndExtServer share one mapping in
                    ' this property: TrackType "None" gives UserAuth and "AccountPassword",
                    ' "OnWithUserAuthentication" or "UserSelect" give UserAuthAndTrack, so the
                    ' simple view does not tell the authentication sources apart.
                    Case "Device"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple.UserAuth     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack

                            ' "UserSelect" is grouped with the other tracking types, so it cannot
                            ' be told apart from "AccountPassword" in this view.
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case "Server"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple.UserAuth     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple.UserAuth     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer


                    ' DeviceAndExtServer is resolved by TrackType here, with the same four-way
                    ' mapping as the other device and server types.
                    Case "DeviceAndExtServer"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple.UserAuth     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack

                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                End Select

                ' Reached only when AuthType matches no Case; every inner Select already returns
                ' on every branch.
                Return EAuthModeSimple.ErrorMode
            End Get
        End Property

        ''' <summary>認証モード（シンプル設定）BK</summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' This variant keeps apart the server sources that SimpleAuthenticateMode merges:
                ' AuthType "DeviceAndServer" with TrackType "AccountPassword" gives
                ' UserAuthAndTrackAndServer here but UserAuthAndTrack there.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple_MideVan.MiddleServer
                End If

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
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select


                    ' Device alone maps as in SimpleAuthenticateMode, to UserAuth without tracking
                    ' and UserAuthAndTrack with any of the three tracking types.
                    Case "Device"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuth     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack

                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack

                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack

                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    ' Server alone gives Server without tracking and TrackAndServer with any of
                    ' the three tracking types, with no UserAuth value used.
                    Case "Server"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple_MideVan.Server     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.TrackAndServer

                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.TrackAndServer

                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.TrackAndServer

                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    ' DeviceAndServer combines both forms, giving UserAuthAndServer or
                    ' UserAuthAndTrackAndServer.
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndServer     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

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


                    ' DeviceAndExtServer gives the ExtServer values, for example TrackType "None"
                    ' gives UserAuthAndExtServer and "UserSelect" gives
                    ' UserAuthAndTrackAndExtServer.
                    Case "DeviceAndExtServer"
                        Select Case TrackMode.TrackType

                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndExtServer     'デバイス名/パスワード入力と詳細設定の表示が同じになるため

                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                End Select

                ' Reached only when AuthType matches no Case, for example an unknown string.
                Return EAuthModeSimple_MideVan.ErrorMode
            End Get
        End Property

        ''' <summary>トラック(認証をかけたトラック)（モデル依存）</summary>
        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' The String property carries Boolean.TrueString or Boolean.FalseString ("True" or
                ' "False"); without authentication it is False whatever the tracking, otherwise
                ' True only for TrackType "OnWithUserAuthentication" or "UserSelect".
                If AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                Else
                    If TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                        TrackMode.TrackType.Equals("UserSelect") Then
                        Return Boolean.TrueString
                    Else
                        Return Boolean.FalseString
                    End If
                End If
            End Get
            Set(value As String)
                ' The setter leaves TrackType unchanged when authentication is off, tracking is
                ' off or tracking is "Password", so those three states survive any value written
                ' here.
                If AuthMode.AuthType.Equals("None") Then
                    Exit Property
                End If
                If TrackMode.TrackType.Equals("None") Then
                    Exit Property
                End If
                '元々なしは動かさない
                If TrackMode.TrackType.Equals("Password") Then
                    Exit Property
                End If
                'モデルなしデフォルトなし(μPC)には遷移先が戻ってくる可能性があるため，動作を追加
                If Convert.ToBoolean(value) Then
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        ''' <summary>トラック(認証をかけたトラック)（モデル依存）</summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool converts the string from TrackWithAuthentication, whose getter only
                ' returns "True" or "False".
                Return CBool(TrackWithAuthentication)
            End Get
        End Property


        ''' <summary>サーバー設定一括編集フラグ</summary>
        Public Property ServerEditFlag() As EEditFlag
            Get
                ' ServerEditFlag is serialized, unlike the other server flags below; IsServerError
                ' and IsServerEdited read its field.
                Return myServerEditFlag
            End Get
            Set(value As EEditFlag)
                myServerEditFlag = value
            End Set
        End Property

        ''' <summary>サーバー設定編集フラグ</summary>
        <XmlIgnore()> _
        Public Property ServerDetailEditFlag() As EEditFlag
            Get
                ' Read by IsServerDetailError and IsServerDetailEdited; because of XmlIgnore the
                ' value lives only in memory, and Copy carries it over.
                Return myServerDetailEditFlag
            End Get
            Set(value As EEditFlag)
                myServerDetailEditFlag = value
            End Set
        End Property

        ''' <summary>サーバ切断時設定編集フラグ</summary>
        <XmlIgnore()> _
        Public Property ServerDownEditFlag() As EEditFlag
            Get
                ' Read by IsServerDownError and IsServerDownEdited; held only in memory because of
                ' XmlIgnore.
                Return myServerDownEditFlag
            End Get
            Set(value As EEditFlag)
                myServerDownEditFlag = value
            End Set
        End Property

        ''' <summary>外部サーバー設定編集フラグ</summary>
        <XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As EEditFlag
            Get
                ' Read by IsExtensionServerError and IsExtensionServerEdited; held only in memory
                ' because of XmlIgnore.
                Return myExtensionServerEditFlag
            End Get
            Set(value As EEditFlag)
                myExtensionServerEditFlag = value
            End Set
        End Property

        ''' <summary>ジョブ実行設定編集フラグ</summary>
        <XmlIgnore()> _
        Public Property JobExecutionEditFlag() As EEditFlag
            Get
                ' Read by IsJobExecutionError and IsJobExecutionEdited; held only in memory
                ' because of XmlIgnore.
                Return myJobExecutionEditFlag
            End Get
            Set(value As EEditFlag)
                myJobExecutionEditFlag = value
            End Set
        End Property

        ''' <summary>トラックモード</summary>
        Public Property TrackMode() As UserAuth.Parameter.CTrackMode
            Get
                ' The derived mode properties and TrackWithAuthentication go through this
                ' property, so replacing the TrackMode object changes what they all return.
                Return myTrackMode
            End Get
            Set(value As UserAuth.Parameter.CTrackMode)
                myTrackMode = value
            End Set
        End Property

        ''' <summary>ユーザー認証設定</summary>
        Public Property PublicUserSetting() As UserAuth.Parameter.CAuthUserSetting
            Get
                ' Equals compares this setting only in some authentication modes, so a difference
                ' here can go unreported.
                Return myPublicUserSetting
            End Get
            Set(value As UserAuth.Parameter.CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        ''' <summary>認証アカウントとトラック情報との関連付け</summary>
        Public Property UserAndTrack() As UserAuth.Parameter.CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(value As UserAuth.Parameter.CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        ''' <summary>認証ジョブ設定</summary>
        Public Property AuthAndPrintSetting() As UserAuth.Parameter.CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(value As UserAuth.Parameter.CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>ボックス操作設定</summary>
        Public Property BoxOperation() As String
            Get
                ' Equals calls String.Equals on this value, so it must not be Nothing when two
                ' instances are compared.
                Return myBoxOperation
            End Get
            Set(value As String)
                myBoxOperation = value
            End Set
        End Property
        ''' <summary>
        ''' Public constants are not serialized; they give callers named values for the BoxOperation
        ''' string.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"         '現状使用しない

        ''' <summary>
        ''' Serialized like the other sub-settings, and included in Copy and Equals.
        ''' </summary>
        Public Property PrintEasyAuthentication() As UserAuth.Parameter.CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(value As UserAuth.Parameter.CPrintEasyAuthentication)
                myPrintEasyAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized like the other sub-settings, and included in Copy and Equals.
        ''' </summary>
        Public Property AuthDataSearch() As UserAuth.Parameter.CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(value As UserAuth.Parameter.CAuthDataSearch)
                myAuthDataSearch = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized like the other sub-settings, and included in Copy and Equals.
        ''' </summary>
        Public Property StrengthenAuthSetting() As UserAuth.Parameter.CStrengthenAuthSetting
            Get
                Return myStrengthenAuthSetting
            End Get
            Set(value As UserAuth.Parameter.CStrengthenAuthSetting)
                myStrengthenAuthSetting = value
            End Set
        End Property


        ''' <summary>
        ''' 編集エラー状態かどうかを返します。
        ''' </summary>
        ''' <returns>True：編集エラー状態；False：編集エラー状態ではない。</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both give True; Registered, Modified and any other
            ' value give False.
            Dim result As Boolean = False

            Select Case myEditFlag

                '編集エラー状態の場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集されているかを返します。
        ''' </summary>
        ''' <returns>True：編集されている場合；False：編集されていない場合。</returns>
        ''' <remarks>[表示]・[新規]・[グループ内一括編集][一括編集]のいずれかの場合、編集されていないと判断します。</remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified gives True, so an error flag is not counted as edited; a caller
            ' needing both states checks IsError and IsEdited separately.
            Dim result As Boolean = False

            Select Case myEditFlag

                Case EEditFlag.Modified
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集エラー状態かどうかを返します。
        ''' </summary>
        ''' <returns>True：編集エラー状態；False：編集エラー状態ではない。</returns>
        Public Function IsServerError() As Boolean
            ' Same test as IsError but on ServerEditFlag, so the general and server edit states
            ' are judged independently.
            Dim result As Boolean = False

            Select Case myServerEditFlag

                '編集エラー状態の場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集されているかを返します。
        ''' </summary>
        ''' <returns>True：編集されている場合；False：編集されていない場合。</returns>
        ''' <remarks>[表示]・[新規]・[グループ内一括編集][一括編集]のいずれかの場合、編集されていないと判断します。</remarks>
        Public Function IsServerEdited() As Boolean
            ' Same test as IsEdited but on ServerEditFlag: only Modified gives True.
            Dim result As Boolean = False

            Select Case myServerEditFlag

                Case EEditFlag.Modified
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集エラー状態かどうかを返します。
        ''' </summary>
        ''' <returns>True：編集エラー状態；False：編集エラー状態ではない。</returns>
        Public Function IsServerDetailError() As Boolean
            ' Same error test on ServerDetailEditFlag, which resets to Registered after a reload
            ' because it is not serialized.
            Dim result As Boolean = False

            Select Case myServerDetailEditFlag

                '編集エラー状態の場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集されているかを返します。
        ''' </summary>
        ''' <returns>True：編集されている場合；False：編集されていない場合。</returns>
        ''' <remarks>[表示]・[新規]・[グループ内一括編集][一括編集]のいずれかの場合、編集されていないと判断します。</remarks>
        Public Function IsServerDetailEdited() As Boolean
            ' Same edited test on ServerDetailEditFlag: only Modified gives True.
            Dim result As Boolean = False

            Select Case myServerDetailEditFlag

                Case EEditFlag.Modified
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>サーバーグループ設定</summary>
        Public Property ServerGroupSetting() As UserAuth.Parameter.CServerGroupSetting
            Get
                ' Serialized, copied and compared like the other sub-settings; IsSameServerSetting
                ' does not look at it.
                Return myServerGroupSetting
            End Get
            Set(value As UserAuth.Parameter.CServerGroupSetting)
                myServerGroupSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 編集エラー状態かどうかを返します。
        ''' </summary>
        ''' <returns>True：編集エラー状態；False：編集エラー状態ではない。</returns>
        Public Function IsServerDownError() As Boolean
            ' Same error test on ServerDownEditFlag.
            Dim result As Boolean = False

            Select Case myServerDownEditFlag

                '編集エラー状態の場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集されているかを返します。
        ''' </summary>
        ''' <returns>True：編集されている場合；False：編集されていない場合。</returns>
        ''' <remarks>[表示]・[新規]・[グループ内一括編集][一括編集]のいずれかの場合、編集されていないと判断します。</remarks>
        Public Function IsServerDownEdited() As Boolean
            ' Same edited test on ServerDownEditFlag: only Modified gives True.
            Dim result As Boolean = False

            Select Case myServerDownEditFlag

                Case EEditFlag.Modified
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集エラー状態かどうかを返します。
        ''' </summary>
        ''' <returns>True：編集エラー状態；False：編集エラー状態ではない。</returns>
        Public Function IsJobExecutionError() As Boolean
            ' Same error test on JobExecutionEditFlag, which pairs with the comparison made by
            ' IsSameJobExecutionSetting.
            Dim result As Boolean = False

            Select Case myJobExecutionEditFlag

                '編集エラー状態の場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集されているかを返します。
        ''' </summary>
        ''' <returns>True：編集されている場合；False：編集されていない場合。</returns>
        ''' <remarks>[表示]・[新規]・[グループ内一括編集][一括編集]のいずれかの場合、編集されていないと判断します。</remarks>
        Public Function IsJobExecutionEdited() As Boolean
            ' Same edited test on JobExecutionEditFlag: only Modified gives True.
            Dim result As Boolean = False

            Select Case myJobExecutionEditFlag

                Case EEditFlag.Modified
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集エラー状態かどうかを返します。
        ''' </summary>
        ''' <returns>True：編集エラー状態；False：編集エラー状態ではない。</returns>
        Public Function IsExtensionServerError() As Boolean
            ' Same error test on ExtensionServerEditFlag.
            Dim result As Boolean = False

            Select Case myExtensionServerEditFlag

                '編集エラー状態の場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

        ''' <summary>
        ''' 編集されているかを返します。
        ''' </summary>
        ''' <returns>True：編集されている場合；False：編集されていない場合。</returns>
        ''' <remarks>[表示]・[新規]・[グループ内一括編集][一括編集]のいずれかの場合、編集されていないと判断します。</remarks>
        Public Function IsExtensionServerEdited() As Boolean
            ' Same edited test on ExtensionServerEditFlag: only Modified gives True.
            Dim result As Boolean = False

            Select Case myExtensionServerEditFlag

                Case EEditFlag.Modified
                    result = True

                Case Else
                    result = False

            End Select

            Return result
        End Function

#End Region

#Region "コピー"
        ''' <summary>
        ''' インスタンスのコピーを返します。
        ''' </summary>
        Public Function Copy() As CAuthSetting
            ' The new instance starts with its own defaults, and the assignments below overwrite
            ' every stored field, so none of those defaults remain in the result.
            Dim bufObj As New CAuthSetting

            With bufObj
                .EditFlag = EditFlag
                ' Each sub-setting goes through its own Copy method rather than a reference
                ' assignment; a sub-setting set to Nothing throws here.
                .CommonMode = Me.CommonMode.Copy
                .AuthMode = Me.AuthMode.Copy
                .TrackMode = Me.TrackMode.Copy
                .PublicUserSetting = Me.PublicUserSetting.Copy
                .UserAndTrack = Me.UserAndTrack.Copy
                .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
                ' BoxOperation and the flags are assigned directly, since strings and enum values
                ' need no copy step.
                .BoxOperation = Me.BoxOperation
                .PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
                .AuthDataSearch = Me.AuthDataSearch.Copy
                .StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy
                ' The XmlIgnore flags are copied too, so a copy keeps in-memory edit state that a
                ' save and reload would reset.
                .ServerEditFlag = Me.ServerEditFlag
                .ServerDetailEditFlag = Me.ServerDetailEditFlag
                .ServerDownEditFlag = Me.ServerDownEditFlag
                .ExtensionServerEditFlag = Me.ExtensionServerEditFlag
                .JobExecutionEditFlag = Me.JobExecutionEditFlag
                .ServerGroupSetting = Me.ServerGroupSetting.Copy
            End With

            Return bufObj
        End Function
#End Region 'コピー


#Region "比較"

        ''' <summary>
        ''' 指定インスタンスに設定されている値と、自インスタンスに設定されている値が一致しているかを返します。
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>True：一致している場合；False：一致していない場合</returns>
        ''' <remarks>
        ''' <para>[設定削除(指定が要りません)]</para> 
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' A Nothing objInfo throws on the first member read. No edit flag is compared, so two
            ' instances that differ only in edit state count as equal.
            With objInfo

                ' Comparisons run in a fixed order and return False at the first mismatch, so
                ' later members are not evaluated once one differs.
                If Not Me.CommonMode.Equals(.CommonMode) Then Return False

                If Not Me.AuthMode.Equals(.AuthMode) Then Return False

                If Not Me.TrackMode.Equals(.TrackMode) Then Return False

                ' PublicUserSetting counts only when this instance's AuthMode.IsPublicUser holds
                ' and the other instance's AuthType is Device, DeviceAndServer or
                ' DeviceAndExtServer; with target AuthType "Server", differing public user
                ' settings still give True.
                If Me.AuthMode.IsPublicUser Then
                    If .AuthMode.AuthType = "Device" OrElse _
                        .AuthMode.AuthType = "DeviceAndServer" OrElse _
                        .AuthMode.AuthType = "DeviceAndExtServer" Then
                        If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then Return False
                    End If
                End If

                If Not Me.UserAndTrack.Equals(.UserAndTrack) Then Return False

                If Not Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) Then Return False

                ' String.Equals compares the exact characters, so "public" and "Public" differ.
                If Not Me.BoxOperation.Equals(.BoxOperation) Then Return False

                If Not Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) Then Return False
                If Not Me.AuthDataSearch.Equals(.AuthDataSearch) Then Return False

                If Not Me.StrengthenAuthSetting.Equals(.StrengthenAuthSetting) Then Return False

                If Not Me.ServerGroupSetting.Equals(.ServerGroupSetting) Then Return False

            End With

            Return True
        End Function

#End Region

#Region "製造NO並び順変換"
        ''' <summary>認証モード（内部使用）</summary>
        Public Enum EAuthMode As Integer

            ''' <summary>認証なしモード</summary>
            None

            ''' <summary>本体認証モード</summary>
            Device

            ''' <summary>本体サーバー認証あモード</summary>
            Server

            ''' <summary>本体認証+アカウント認証あモード</summary>
            DeviceTrack

            ''' <summary>本体認証+アカウント認証+認証をかける情報あモード</summary>
            DeviceTrackWith

            ''' <summary>サーバー認証+アカウント認証あモード</summary>
            ServerTrack

            ''' <summary>サーバー認証+アカウント認証+認証をかける情報あモード</summary>
            ServerTrackWith

            ''' <summary>アカウント認証モード</summary>
            TrackAccount

            ''' <summary>パスワード認証のみモード</summary>
            TrackPasswordOnly

            ''' <summary>中間サーバー使用あり</summary>
            MiddleServer

            'HAかつPS認証制御の追加対象モード
            DeviceServer
            DeviceServerTrack
            DeviceServerTrackWith

            ''' <summary>
            ''' Members number from 0 in declaration order, so ErrorMode is 13 and the DeviceServer
            ''' group is 10 to 12.
            ''' </summary>
            ErrorMode
        End Enum

        ''' <summary>認証モード2（シンプル設定）</summary>
        Public Enum EAuthModeSimple As Integer
            'シンプル設定用
            None
            ''' <summary>
            ''' Members number from 0, None through ErrorMode as 0 to 6; UserAuth and
            ''' UserAuthAndTrack cover every authentication source other than the middle server, as
            ''' SimpleAuthenticateMode shows.
            ''' </summary>
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

        ''' <summary>認証モード（シンプル設定）　旧BK</summary>
        Public Enum EAuthModeSimple_MideVan As Integer
            ''' <summary>
            ''' Adds separate values for Server, DeviceAndServer and DeviceAndExtServer so
            ''' SimpleAuthenticateMode_MideVan can keep these sources apart; numbering runs from
            ''' None at 0 to ErrorMode at 12.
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
        ''' Three-way tracking view returned by SimpleTrackMode; None is 0, the default value of the
        ''' enum.
        ''' </summary>
        Public Enum ETrackModeSimple As Integer
            None
            Account
            Password
        End Enum


        ''' <summary>
        ''' 認証モード比較関数
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

            '現在と比較対象："認証設定","アカウント認証設定","サーバー認証設定"が同一である場合
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                 Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
                 Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                ' First case: identical AuthType, TrackType and MiddleServerUse strings count as
                ' the same mode, including when both sides are unknown or invalid combinations.
                Return True
            End If

            '現在の設定 認証設定:設定なし・中間サーバー以外,中間サーバー:未使用
            If Not Me.AuthMode.AuthType.Equals("None") And
                Not Me.AuthMode.AuthType.Equals("MiddleServer") And
                Not Me.AuthMode.MiddleServerUse.Equals("On") Then

                '現在の設定 アカウント認証:アカウント/パスワード,認証連動
                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse
                    Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then

                    '比較対象 認証設定:設定なし以外
                    If Not target.AuthMode.AuthType.Equals("None") Then

                        '比較対象 アカウント認証:アカウント/パスワード,認証連動
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse
                                target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If

                    End If

                End If
            End If

            ' Any other pair gives False, for example this Device/UserSelect against target
            ' Device/AccountPassword, because "UserSelect" is not one of the tracking types the
            ' second case accepts.
            Return False
        End Function


        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

            ' Only these six values make up the server settings, and the check returns False at
            ' the first difference; Equals is called on the target's members, so those must be
            ' non-Nothing.
            If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) Then Return False

            If Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) Then Return False
            If Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) Then Return False
            If Not target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) Then Return False
            If Not target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) Then Return False
            If Not target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) Then Return False

            Return True
        End Function

        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean

            ' Job execution sameness depends on NoBalanceJobExecution alone, and the target's
            ' value must be non-Nothing since Equals is called on it.
            If Not target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) Then Return False

            Return True
        End Function


        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Compares through SimpleAuthenticateMode, so settings that differ only in
            ' authentication source match: Device/AccountPassword and
            ' Server/OnWithUserAuthentication both give UserAuthAndTrack and return True; two
            ' ErrorMode results also count as the same.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then Return True

            Return False
        End Function
#End Region

    End Class
End Namespace

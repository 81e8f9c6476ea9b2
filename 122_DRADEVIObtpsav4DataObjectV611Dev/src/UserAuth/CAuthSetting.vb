' Holds a device's user-authentication settings as one XML-serializable object. It groups child
' setting objects, among them common, auth and track modes, public users, printing, box limits and
' server groups, and adds a string box-operation value and six edit flags. The parameterless
' constructor fills every field, Copy rebuilds an instance by calling each child's Copy, and
' Equals compares the children one by one. Read-only properties turn the AuthType, TrackType and
' MiddleServerUse strings into enum modes at different levels of detail, and the IsSame functions
' compare two instances for one purpose each. The Is...Error and Is...Edited pairs only read the
' edit flags.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace UserAuth

    ''' <summary>
    ''' XmlSerializer writes this class under the type name AuthSetting and serializes its public
    ''' read/write properties that lack XmlIgnore, so EditFlag and ServerEditFlag travel with the
    ''' data while the other four edit flags and all derived modes do not.
    ''' </summary>
    <XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting

        '------------------------------------------------------------------------------------
        ' 変数
        '------------------------------------------------------------------------
        Private myEditFlag As EEditFlag '登録状態
        ''' <summary>
        ''' Copy calls Copy on each child object held in these fields, and the mode properties read
        ''' AuthMode and TrackMode directly, so none of them is checked for Nothing before use.
        ''' </summary>
        Private myCommonMode As CCommonMode '共通設定
        Private myAuthMode As CAuthMode 'Authモード設定
        Private myTrackMode As CTrackMode 'Trackモード設定
        Private myPublicUserSetting As CAuthUserSetting '公開ユーザ設定
        Private myUserAndTrack As CUserAndTrack 'ユーザー管理機能単独利用時設定
        Private myAuthAndPrintSetting As CAuthAndPrintSetting '認証時印刷設定
        ''' <summary>
        ''' Free string that starts as BoxOperation_Public; the setter accepts any text, and Equals
        ''' calls String.Equals on it, so a Nothing value here makes Equals throw.
        ''' </summary>
        Private myBoxOperation As String '管理外ボックス操作制限
        Private myPrintEasyAuthentication As CPrintEasyAuthentication '印刷かんたん認証
        Private myAuthDataSearch As CAuthDataSearch '認証データ検索
        Private myStrengthenAuthSetting As CStrengthenAuthSetting '認証強化設定
        ''' <summary>
        ''' ServerEditFlag is serialized, while the detail, down, extension-server and job-execution
        ''' flags that follow are exposed only through XmlIgnore properties.
        ''' </summary>
        Private myServerEditFlag As EEditFlag 'サーバー登録状態
        Private myServerDetailEditFlag As EEditFlag 'サーバー登録状態

        Private myServerDownEditFlag As EEditFlag 'サーバー登録状態
        Private myExtensionServerEditFlag As EEditFlag '拡張サーバー登録状態
        Private myJobExecutionEditFlag As EEditFlag '残量無し時ジョブ実行登録状態
        Private myServerGroupSetting As CServerGroupSetting 'サーバーグループ設定

        'Boxラベル
        Public Const BoxOperation_Public As String = "Public"
        ''' <summary>
        ''' These are the two labels this class names for BoxOperation; only Public is used as the
        ''' default.
        ''' </summary>
        Public Const BoxOperation_Delete As String = "Delete"

        '------------------------------------------------------------------------
        ' プロパティ
        '------------------------------------------------------------------------
        Public Property EditFlag() As EEditFlag '登録状態整合性データ
            Set(ByVal strEditFlag As EEditFlag)
                Me.myEditFlag = strEditFlag
            End Set
            Get
                Return Me.myEditFlag
            End Get
        End Property

        Public Property CommonMode() As CCommonMode
            Set(ByVal strCommonMode As CCommonMode)
                Me.myCommonMode = strCommonMode
            End Set
            Get
                Return Me.myCommonMode
            End Get
        End Property

        Public Property AuthMode() As CAuthMode
            Set(ByVal strAuthMode As CAuthMode)
                Me.myAuthMode = strAuthMode
            End Set
            Get
                Return Me.myAuthMode
            End Get
        End Property

        Public Property TrackMode() As CTrackMode
            Set(ByVal strTrackMode As CTrackMode)
                Me.myTrackMode = strTrackMode
            End Set
            Get
                Return Me.myTrackMode
            End Get
        End Property

        Public Property PublicUserSetting() As CAuthUserSetting
            Set(ByVal strvalue As CAuthUserSetting)
                Me.myPublicUserSetting = strvalue
            End Set
            Get
                Return Me.myPublicUserSetting
            End Get
        End Property

        Public Property UserAndTrack() As CUserAndTrack
            Set(ByVal strvalue As CUserAndTrack)
                Me.myUserAndTrack = strvalue
            End Set
            Get
                Return Me.myUserAndTrack
            End Get
        End Property


        Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Set(ByVal strvalue As CAuthAndPrintSetting)
                Me.myAuthAndPrintSetting = strvalue
            End Set
            Get
                Return Me.myAuthAndPrintSetting
            End Get
        End Property

        Public Property BoxOperation() As String
            Set(ByVal strvalue As String)
                Me.myBoxOperation = strvalue
            End Set
            Get
                Return Me.myBoxOperation
            End Get
        End Property

        Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
            Set(ByVal strvalue As CPrintEasyAuthentication)
                Me.myPrintEasyAuthentication = strvalue
            End Set
            Get
                Return Me.myPrintEasyAuthentication
            End Get
        End Property

        Public Property AuthDataSearch() As CAuthDataSearch
            Set(ByVal strvalue As CAuthDataSearch)
                Me.myAuthDataSearch = strvalue
            End Set
            Get
                Return Me.myAuthDataSearch
            End Get
        End Property

        Public Property StrengthenAuthSetting() As CStrengthenAuthSetting
            Set(ByVal strvalue As CStrengthenAuthSetting)
                Me.myStrengthenAuthSetting = strvalue
            End Set
            Get
                Return Me.myStrengthenAuthSetting
            End Get
        End Property

        Public Property ServerEditFlag() As EEditFlag
            Set(ByVal strvalue As EEditFlag)
                Me.myServerEditFlag = strvalue
            End Set
            Get
                Return Me.myServerEditFlag
            End Get
        End Property

        Public Property ServerGroupSetting() As CServerGroupSetting
            Set(ByVal strvalue As CServerGroupSetting)
                Me.myServerGroupSetting = strvalue
            End Set
            Get
                Return Me.myServerGroupSetting
            End Get
        End Property
        ' ''' <summary>
        ' ''' コンストラクタ。
        ' '''  冗長部さん(要素全ての初期化は保留分)に依存する箇所の性質上、
        ' '''  各オブジェクトで何を持っているのかはっきりさせた方がいいと思える
        ' ''' </summary>
        Public Sub New()
            ' Every flag starts as Registered, so each Is...Error and Is...Edited function returns
            ' False on a new instance.
            Me.myEditFlag = EEditFlag.Registered
            ' Every child is created here because Copy, Equals and the mode properties dereference
            ' them without Nothing checks; XmlSerializer also builds instances through this
            ' constructor, so elements missing from the XML keep these defaults.
            Me.myCommonMode = New CCommonMode
            Me.myAuthMode = New CAuthMode
            Me.myTrackMode = New CTrackMode
            Me.myPublicUserSetting = New CAuthUserSetting
            Me.myUserAndTrack = New CUserAndTrack
            Me.myAuthAndPrintSetting = New CAuthAndPrintSetting
            Me.myBoxOperation = CAuthSetting.BoxOperation_Public
            Me.myPrintEasyAuthentication = New CPrintEasyAuthentication
            Me.myAuthDataSearch = New CAuthDataSearch
            Me.myStrengthenAuthSetting = New CStrengthenAuthSetting
            Me.myServerEditFlag = EEditFlag.Registered
            Me.myServerDetailEditFlag = EEditFlag.Registered
            Me.myServerDownEditFlag = EEditFlag.Registered
            Me.myExtensionServerEditFlag = EEditFlag.Registered
            Me.myJobExecutionEditFlag = EEditFlag.Registered
            Me.myServerGroupSetting = New CServerGroupSetting
        End Sub

        ''' <summary>
        ''' Starts from a fresh instance and overwrites every field: the enum flags and the string
        ''' are assigned directly, and each child object is replaced by whatever that child's own
        ''' Copy returns.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            ' The defaults this constructor creates are all overwritten below; the call is there
            ' only to get an instance.
            Dim args As New CAuthSetting
            With args
                .EditFlag = Me.EditFlag
                ' Each Copy call needs the child on this instance to be non-Nothing, so a child
                ' set to Nothing through its property makes Copy throw NullReferenceException.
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
                ' The XmlIgnore flags are copied too, so a copy keeps edit state that a serialize
                ' and deserialize round trip would reset to Registered.
                .ServerDetailEditFlag = Me.ServerDetailEditFlag
                .ServerDownEditFlag = Me.ServerDownEditFlag
                .ExtensionServerEditFlag = Me.ExtensionServerEditFlag
                .JobExecutionEditFlag = Me.JobExecutionEditFlag
                .ServerGroupSetting = Me.ServerGroupSetting.Copy
            End With
            Return args
        End Function

        ''' <summary>
        ''' Compares settings only and checks none of the six edit flags, so two instances that
        ''' differ only in Modified versus Registered are equal. Checks run in field order and the
        ''' first mismatch returns False; a Nothing argument throws NullReferenceException at the
        ''' first member access in the With block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            With objInfo
                If CommonMode.Equals(.CommonMode) = False Then
                    Return False
                End If

                If AuthMode.Equals(.AuthMode) = False Then
                    Return False
                End If

                If TrackMode.Equals(.TrackMode) = False Then
                    Return False
                End If

                ' PublicUserSetting counts only when this instance's AuthMode reports IsPublicUser
                ' and the other instance's AuthType is one of the three device-based types. For
                ' example, when the other side is on Server, differing public user settings are
                ' ignored.
                If (AuthMode.IsPublicUser) Then
                    If (.AuthMode.AuthType = "Device" OrElse _
                        .AuthMode.AuthType = "DeviceAndServer" OrElse _
                        .AuthMode.AuthType = "DeviceAndExtServer") Then

                        If PublicUserSetting.Equals(.PublicUserSetting) = False Then
                            Return False
                        End If
                    End If
                End If

                If UserAndTrack.Equals(.UserAndTrack) = False Then
                    Return False
                End If

                If AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                    Return False
                End If

                ' String.Equals is ordinal and case-sensitive, so Public and public count as
                ' different.
                If BoxOperation.Equals(.BoxOperation) = False Then
                    Return False
                End If

                If PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
                    Return False
                End If

                If AuthDataSearch.Equals(.AuthDataSearch) = False Then
                    Return False
                End If
                If StrengthenAuthSetting.Equals(.StrengthenAuthSetting) = False Then
                    Return False
                End If

                If ServerGroupSetting.Equals(.ServerGroupSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Trackと認証のうち、MiddleServerモードを除いた状態を設定、取得します。
        ''' TRACKの有無を操作する場合、認証モードはMiddleServerモードではないことを前提としています。
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Returns a Boolean string rather than a Boolean, and with AuthType None the
                ' answer is FalseString whatever the track type.
                If (AuthMode.AuthType.Equals("None")) Then
                    Return System.Boolean.FalseString
                End If
                ' UserSelect counts as linked to authentication here, and AccountPassword or any
                ' other value gives FalseString.
                If (TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                    TrackMode.TrackType.Equals("UserSelect")) Then
                    Return System.Boolean.TrueString
                Else
                    Return System.Boolean.FalseString
                End If
            End Get
            Set(ByVal i_str As String)
                ' The setter does nothing in three cases: no authentication, no tracking, or
                ' password-only tracking. Only other track types are rewritten.
                If (AuthMode.AuthType.Equals("None")) Then
                    Return
                End If
                If (TrackMode.TrackType.Equals("None")) Then
                    Return
                End If
                If (TrackMode.TrackType.Equals("Password")) Then
                    Return
                End If
                ' Convert.ToBoolean accepts True or False in any letter case, returns False for
                ' Nothing and throws FormatException for other text. A read and write back is not
                ' neutral: UserSelect reads as TrueString, and writing that back stores
                ' OnWithUserAuthentication.
                If (System.Convert.ToBoolean(i_str)) Then
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool parses the TrueString or FalseString that the getter produces.
                Return CBool(TrackWithAuthentication)
            End Get
        End Property

        '------------------------------------------------------------------------
        ' プロパティ
        '------------------------------------------------------------------------
        <XmlIgnore()> _
        Public Property ServerDetailEditFlag() As EEditFlag 'サーバー詳細設定登録状態
            Set(ByVal strvalue As EEditFlag)
                Me.myServerDetailEditFlag = strvalue
            End Set
            Get
                Return Me.myServerDetailEditFlag
            End Get
        End Property

        ''' <summary>
        ''' XmlIgnore on this flag and the three that follow keeps them out of the XML, so they live
        ''' only on the in-memory instance.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ServerDownEditFlag() As EEditFlag 'サーバーダウン時設定登録状態
            Set(ByVal strvalue As EEditFlag)
                Me.myServerDownEditFlag = strvalue
            End Set
            Get
                Return Me.myServerDownEditFlag
            End Get
        End Property

        <XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As EEditFlag '拡張サーバー登録状態
            Set(ByVal strvalue As EEditFlag)
                Me.myExtensionServerEditFlag = strvalue
            End Set
            Get
                Return Me.myExtensionServerEditFlag
            End Get
        End Property

        <XmlIgnore()> _
        Public Property JobExecutionEditFlag() As EEditFlag '残量無し時ジョブ実行登録状態
            Set(ByVal strvalue As EEditFlag)
                Me.myJobExecutionEditFlag = strvalue
            End Set
            Get
                Return Me.myJobExecutionEditFlag
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                Dim ret As EAuthMode
                ' A MiddleServerUse value of On wins over every AuthType and TrackType
                ' combination.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthMode.MiddleServer
                End If

                ' Maps the pair of strings to one EAuthMode, and any value not listed gives
                ' ErrorMode. Example: AuthType Server with TrackType UserSelect gives ServerTrack,
                ' while Server with Password gives ErrorMode.
                Select Case AuthMode.AuthType
                    Case "None"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            ' With no authentication, UserSelect is treated like account tracking.
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.TrackAccount
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Device
                            ' UserSelect matches this case first, so Device with UserSelect yields
                            ' DeviceTrack.
                            Case "AccountPassword", "UserSelect"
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
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' Both device-and-server variants share one set of results; only
                    ' SimpleAuthenticateMode_MideVan keeps the external-server distinction.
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
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
                Return ret
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Derived from SimpleAuthenticateMode: account tracking, with or without user
                ' authentication, gives Account, password-only tracking gives Password, and the
                ' other listed cases give None. MiddleServer matches no case, so the getter ends
                ' without a Return and yields the enum default 0, ETrackModeSimple.None.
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
        ''' ユーザー選択時のTrackも含め認証モードを取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Follows AuthenticateMode but folds every user-authentication type into UserAuth
                ' or UserAuthAndTrack.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple.MiddleServer
                End If


                Select Case AuthMode.AuthType

                    ' Unlike AuthenticateMode, UserSelect gives ErrorMode here, because only
                    ' AccountPassword and Password are accepted without authentication.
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

                    ' Any track type except None and Password counts as tracking, and Password
                    ' with an authentication type is ErrorMode. Example: Server with
                    ' OnWithUserAuthentication gives UserAuthAndTrack, the same as Device with
                    ' AccountPassword.
                    Case "Device"
                        Select Case TrackMode.TrackType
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
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword", _
                                "OnWithUserAuthentication", _
                                "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' DeviceAndServer and the later DeviceAndExtServer branch give identical
                    ' results, so IsSameAuthModeForDetailWrite treats them as the same mode.
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType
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
                        Select Case TrackMode.TrackType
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
        ''' ZusBK用の認証方法
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' Has the same outer structure as SimpleAuthenticateMode but keeps which server is
                ' used: Device stays UserAuth or UserAuthAndTrack, while Server, DeviceAndServer
                ' and DeviceAndExtServer each get their own pair of values.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple_MideVan.MiddleServer
                End If


                Select Case AuthMode.AuthType

                    ' The no-authentication branch matches SimpleAuthenticateMode, with UserSelect
                    ' again giving ErrorMode.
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

                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuth
                            Case "AccountPassword", _
                                "OnWithUserAuthentication", _
                                "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select
                    ' Server alone maps to Server or TrackAndServer, and all three tracking types
                    ' collapse to TrackAndServer.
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
                    ' Example: DeviceAndExtServer with UserSelect gives
                    ' UserAuthAndTrackAndExtServer, and with Password gives ErrorMode.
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
                    Case Else
                        Return EAuthModeSimple_MideVan.ErrorMode
                End Select
            End Get
        End Property


        ''' <summary>
        ''' 基本となる追加動作モードが同じか比較する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

            ' The first way to match is an exact match of all three mode strings; the comparison
            ' is ordinal, so letter-case differences count.
            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
               TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
               AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                Return True
            End If

            ' The second way to match: this side uses user authentication (not None, not the
            ' MiddleServer type, MiddleServerUse not On) with AccountPassword or
            ' OnWithUserAuthentication, and the target has any AuthType but None with either of
            ' those two track types. Example: Device with AccountPassword against Server with
            ' OnWithUserAuthentication returns True. MiddleServerUse is tested only on this side,
            ' so swapping caller and target can change the result.
            If Not AuthMode.AuthType.Equals("None") And _
               Not AuthMode.AuthType.Equals("MiddleServer") And _
               Not AuthMode.MiddleServerUse.Equals("On") Then
                If TrackMode.TrackType.Equals("AccountPassword") OrElse _
                   TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If target.AuthMode.AuthType.Equals("None") = False Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                           target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function
        ''' <summary>先書設定で共通のサーバー設定が同じか確認する</summary>
        ''' <returns>True：同じ　False:更新する</returns>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            ' Compares six server-related values from AuthMode and its ServerSetting and returns
            ' False at the first difference. Each test calls Equals on the target's value, so a
            ' Nothing there throws.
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
        ''' 残量無し時ジョブ実行先書きに変更があるか？
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            ' Only NoBalanceJobExecution is compared; every other setting is ignored.
            If Not target.AuthMode.NoBalanceJobExecution.Equals(AuthMode.NoBalanceJobExecution) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Track Mode Simple で比較する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Compares the folded modes, so Device without tracking and DeviceAndServer without
            ' tracking are the same (both UserAuth), and two ErrorMode results are also equal.
            If SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function

        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate count as errors, while Modified and Registered do not.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function


        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited, so an instance in an error state reports False here.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' The server, server-detail, server-down, job-execution and extension-server pairs below
        ''' apply the same two tests, each to its own flag.
        ''' </summary>
        Public Function IsServerError() As Boolean
            Select Case Me.myServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function


        Public Function IsServerEdited() As Boolean
            Select Case Me.myServerEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function


        Public Function IsServerDetailError() As Boolean

            Select Case Me.myServerDetailEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function


        Public Function IsServerDetailEdited() As Boolean
            Select Case Me.myServerDetailEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerDownError() As Boolean

            Select Case Me.myServerDownEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function


        Public Function IsServerDownEdited() As Boolean
            Select Case Me.myServerDownEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        Public Function IsJobExecutionError() As Boolean

            Select Case Me.myJobExecutionEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function


        Public Function IsJobExecutionEdited() As Boolean
            Select Case Me.myJobExecutionEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Reads a flag that XmlIgnore keeps out of serialization, so after deserialization it
        ''' holds the constructor's Registered and this returns False.
        ''' </summary>
        Public Function IsExtensionServerError() As Boolean

            Select Case Me.myExtensionServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function


        Public Function IsExtensionServerEdited() As Boolean
            Select Case Me.myExtensionServerEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Values are implicit sequential integers from 0, ending with ErrorMode at 13, so
        ''' inserting a member renumbers the ones after it.
        ''' </summary>
        Public Enum EAuthMode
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
            DeviceServerTrack
            DeviceServerTrackWith
            ErrorMode
        End Enum

        ''' <summary>
        ''' This is the folded mode set returned by SimpleAuthenticateMode; ErrorMode is 6.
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
        ''' <summary>ZusBK用の認証方法</summary>
        Public Enum EAuthModeSimple_MideVan
            ''' <summary>
            ''' Extends the simple set with server-specific values for
            ''' SimpleAuthenticateMode_MideVan. The first six members keep the same names and
            ''' numbers as EAuthModeSimple, but ErrorMode is 12 here.
            ''' </summary>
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
        ''' None, the value 0, is also what SimpleTrackMode returns when no case matches.
        ''' </summary>
        Public Enum ETrackModeSimple
            None = 0
            Account
            Password
        End Enum

    End Class

End Namespace

' Holds one device's user-authentication settings as a set of sub-setting objects plus several
' edit-state flags, serialized to XML under the type name AuthSetting. The chosen method is stored
' as strings: AuthMode carries AuthType and MiddleServerUse, and TrackMode carries TrackType. The
' read-only mode properties turn those strings into the EAuthMode, EAuthModeSimple and
' EAuthModeSimple_MideVan values, and each of them tests MiddleServerUse before AuthType.
' Comparisons work at several levels: Equals walks the sub-objects, IsSameAuthMode and
' IsSameAuthModeForDetailWrite look only at the method, and IsSameServerSetting and
' IsSameJobExecutionSetting look at selected AuthMode values. Each edit flag has its own pair of
' error and edited checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace UserAuth
    ''' <summary>
    ''' XmlSerializer writes this class under the type name AuthSetting and writes each public
    ''' read/write property that is not marked XmlIgnore.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthSetting")> Public Class CAuthSetting

        ''' <summary>
        ''' AuthenticateMode returns these values and nothing stores them. There is one value per
        ''' AuthType and TrackType pair, and ErrorMode covers any combination the getter does not
        ''' list.
        ''' </summary>
        Public Enum EAuthMode
            None = 0                        '機器ユーザー情報だけ登録された状態
            Device = 1                      '機器ユーザー認証のみ
            Server = 2                      'サーバー認証のみ
            DeviceTrack = 3                 '機器ユーザー認証とアカウントトラック
            DeviceTrackWith = 4             '機器ユーザー認証とアカウントトラック連動
            ServerTrack = 5                 'サーバー認証とアカウントトラック
            ServerTrackWith = 6             'サーバー認証とアカウントトラック連動
            TrackAccount = 7                'パスワードトラック(アカウント)
            TrackPasswordOnly = 8           'パスワードトラック(パスワードのみ)
            MiddleServer = 9                'ミドルサーバー認証
            DeviceServer = 10               '機器ユーザー認証とサーバー認証
            DeviceServerTrack = 11          '機器ユーザー認証とサーバー認証とアカウントトラック
            DeviceServerTrackWith = 12      '機器ユーザー認証とサーバー認証とアカウントトラック連動
            ErrorMode = 13                  '通常取得なし
        End Enum

        ''' <summary>
        ''' SimpleAuthenticateMode returns these values and folds every user-authentication AuthType
        ''' into UserAuth or UserAuthAndTrack. SimpleTrackMode and IsSameAuthModeForDetailWrite both
        ''' build on this coarser value.
        ''' </summary>
        Public Enum EAuthModeSimple
            None = 0                        '機器ユーザー情報だけ登録された状態
            UserAuth = 1                    '機器ユーザー認証のみ
            UserAuthAndTrack = 2            '機器ユーザー認証とアカウントトラック
            TrackAccount = 3                'パスワードトラック(アカウント)
            TrackPasswordOnly = 4           'パスワードトラック(パスワードのみ)
            MiddleServer = 5                'ミドルサーバー認証
            ErrorMode = 6                   '通常取得なし
        End Enum

        ''' <summary>
        ''' Unlike EAuthModeSimple, this keeps server authentication and extension-server
        ''' authentication as separate values. It is filled only by SimpleAuthenticateMode_MideVan.
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan
            None = 0                        '機器ユーザー情報だけ登録された状態
            UserAuth = 1                    '機器ユーザー認証のみ
            UserAuthAndTrack = 2            '機器ユーザー認証とアカウントトラック
            TrackAccount = 3                'パスワードトラック(アカウント)
            TrackPasswordOnly = 4           'パスワードトラック(パスワードのみ)
            MiddleServer = 5                'ミドルサーバー認証
            Server = 6                      'サーバー認証のみ
            TrackAndServer = 7              'サーバー認証とアカウントトラック
            UserAuthAndServer = 8           '機器ユーザー認証とサーバー認証
            UserAuthAndTrackAndServer = 9   '機器ユーザー認証とサーバー認証とアカウントトラック
            UserAuthAndExtServer = 10       '機器ユーザー認証とサーバー認証(拡張認証Ver.2.0)
            UserAuthAndTrackAndExtServer = 11     '機器ユーザー認証とサーバー認証とアカウントトラック(拡張認証Ver.2.0)
            ErrorMode = 12                  '通常取得なし
        End Enum

        ''' <summary>
        ''' SimpleTrackMode derives this value from EAuthModeSimple, and no field stores it.
        ''' </summary>
        Public Enum ETrackModeSimple
            None = 0
            Account = 1
            Password = 2
        End Enum

        ''' <summary>
        ''' The edit state of the setting as a whole. It starts as Registered, and IsError and
        ''' IsEdited read this field directly.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        ''' <summary>
        ''' Every sub-object is created up front, so a new instance has no Nothing parts. Copy,
        ''' Equals and the mode properties dereference them without checks, and assigning Nothing
        ''' through a setter makes those members throw.
        ''' </summary>
        Private myCommonMode As CCommonMode = New CCommonMode
        Private myAuthMode As CAuthMode = New CAuthMode
        Private myTrackMode As CTrackMode = New CTrackMode
        Private myPublicUserSetting As New CAuthUserSetting
        Private myUserAndTrack As CUserAndTrack = New CUserAndTrack
        Private myAuthAndPrintSetting As CAuthAndPrintSetting = New CAuthAndPrintSetting
        ''' <summary>
        ''' Defaults to BoxOperation_Public. The setter accepts any string, not only the two
        ''' constants declared below.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public
        Private myPrintEasyAuthentication As New CPrintEasyAuthentication
        Private myAuthDataSearch As New CAuthDataSearch
        Private myStrengthenAuthSetting As New CStrengthenAuthSetting
        ''' <summary>
        ''' Each of these five flags tracks one area separately from myEditFlag and has its own
        ''' error and edited check. Among them, only ServerEditFlag is serialized; the other four
        ''' are XmlIgnore and come back as Registered after deserialization.
        ''' </summary>
        Private myServerEditFlag As EEditFlag = EEditFlag.Registered
        Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered
        Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered
        Private myExtensionServerEditFlag As EEditFlag = EEditFlag.Registered
        Private myJobExecutionEditFlag As EEditFlag = EEditFlag.Registered
        Private myServerGroupSetting As New CServerGroupSetting

        'Box操作関連　定数
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"

        ''' <summary>
        ''' Copy carries this flag over, but Equals does not compare it, so two settings in
        ''' different edit states can still compare equal.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal value As CCommonMode)
                myCommonMode = value
            End Set
        End Property

        ''' <summary>
        ''' Holds AuthType, MiddleServerUse and the server and job values that the mode properties
        ''' and the IsSame methods read.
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
        ''' The TrackWithAuthentication setter also rewrites TrackType on this object, so a setting
        ''' can change through that property.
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
        ''' Equals compares this only when public-user authentication is on and the other object
        ''' uses a device-based AuthType.
        ''' </summary>
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        Public Property UserAndTrack() As CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal value As CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal value As CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Equals calls String.Equals on this value, so Nothing here makes Equals throw.
        ''' </summary>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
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

        Public Property StrengthenAuthSetting As CStrengthenAuthSetting
            Get
                Return myStrengthenAuthSetting
            End Get
            Set(ByVal value As CStrengthenAuthSetting)
                myStrengthenAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Sub-objects are duplicated through their own Copy methods, and the BoxOperation string
        ''' is assigned as is. Any sub-object left as Nothing throws here.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            ' The defaults built by the constructor are replaced at once by the copies below, so
            ' the new object shares no sub-object with this one.
            Dim NewCopy As New CAuthSetting
            With NewCopy
                ' Flag values are copied as they are, so the copy reports the same IsError and
                ' IsEdited results as the source.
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
                .ServerDetailEditFlag = ServerDetailEditFlag
                .ServerDownEditFlag = ServerDownEditFlag
                .ExtensionServerEditFlag = ExtensionServerEditFlag
                .JobExecutionEditFlag = JobExecutionEditFlag
                ' Server group monitoring is duplicated through its own Copy as well, so editing
                ' the copy's group settings leaves this instance unchanged.
                .ServerGroupSetting = ServerGroupSetting.Copy()
            End With
            Return NewCopy
        End Function

        ''' <summary>
        ''' Returns False at the first sub-object that differs, checking in the order below, and
        ''' returns True only when every check passes. None of the six edit flags is compared.
        ''' Passing Nothing throws as soon as the With block reads .CommonMode.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            With objInfo
                '共通設定の比較
                If Me.CommonMode.Equals(.CommonMode) = False Then
                    Return False
                End If
                '認証設定の比較
                If Me.AuthMode.Equals(.AuthMode) = False Then
                    Return False
                End If
                'トラック設定の比較
                If Me.TrackMode.Equals(.TrackMode) = False Then
                    Return False
                End If
                '認証設定が公共ユーザー認証があるかをチェック
                If Me.AuthMode.IsPublicUser Then
                    '公共ユーザー認証の比較
                    Select Case .AuthMode.AuthType
                        ' The Select switches on the other object's AuthType. For Device,
                        ' DeviceAndServer or DeviceAndExtServer the public user data must match.
                        ' For any other type, such as Server or None, PublicUserSetting is
                        ' skipped, so two such settings that differ only there compare equal.
                        Case "Device"
                            If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                                Return False
                            End If
                        Case "DeviceAndServer"
                            If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                                Return False
                            End If
                        Case "DeviceAndExtServer"
                            If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                                Return False
                            End If
                    End Select
                End If
                'ユーザー制御とアカウントトラック連携設定の比較
                If Me.UserAndTrack.Equals(.UserAndTrack) = False Then
                    Return False
                End If
                '認証と印刷設定の比較
                If Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                    Return False
                End If
                'Box操作設定の比較
                If Me.BoxOperation.Equals(.BoxOperation) = False Then
                    Return False
                End If
                '簡易認証設定の比較
                If Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
                    Return False
                End If
                'ユーザー情報の検索条件の比較
                If Me.AuthDataSearch.Equals(.AuthDataSearch) = False Then
                    Return False
                End If
                '認証強化設定の比較
                If Me.StrengthenAuthSetting.Equals(.StrengthenAuthSetting) = False Then
                    Return False
                End If
                'サーバグループ監視設定の比較
                If Me.ServerGroupSetting.Equals(.ServerGroupSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        'WebAPI用　アカウントトラック連動
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication As String
            Get
                ' Returns Boolean.TrueString or Boolean.FalseString as text for the WebAPI. With
                ' AuthType None the answer is False whatever TrackType holds.
                If AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                End If

                ' UserSelect counts as linked tracking in this getter, the same as
                ' OnWithUserAuthentication. For example, Device with UserSelect reads as True.
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse TrackMode.TrackType.Equals("UserSelect") Then
                    Return Boolean.TrueString
                End If

                Return Boolean.FalseString
            End Get
            Set(ByVal value As String)
                ' The setter ignores the value in three cases: no authentication, no tracking, or
                ' password-only tracking. In those cases TrackType stays as it was.
                If AuthMode.AuthType.Equals("None") Then
                    Exit Property
                End If

                If TrackMode.TrackType.Equals("None") Then
                    Exit Property
                End If

                If TrackMode.TrackType.Equals("Password") Then
                    Exit Property
                End If

                ' Convert.ToBoolean accepts True or False in any letter case, returns False for
                ' Nothing, and throws FormatException for any other text.
                If System.Convert.ToBoolean(value) Then
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    ' Writing False always stores AccountPassword. For example, Device with
                    ' UserSelect becomes AccountPassword, and the getter then returns False.
                    TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        'アカウントトラック連動
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication As Boolean
            Get
                ' CBool parses the TrueString or FalseString text that the getter returns, so the
                ' result matches TrackWithAuthentication exactly.
                Return CBool(TrackWithAuthentication)
            End Get
        End Property

        'サーバー監視情報のデータ変更状態(ダウンロードで取得のセットアップ情報)
        Public Property ServerEditFlag() As EEditFlag
            Get
                ' This is the only one of the five area flags without XmlIgnore, so it survives an
                ' XML round trip. IsServerError and IsServerEdited read it.
                Return myServerEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myServerEditFlag = value
            End Set
        End Property

        'サーバー監視情報のデータ変更状態（Detailに渡す用）
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDetailEditFlag() As EEditFlag
            Get
                ' XmlIgnore keeps this flag out of the XML, so a deserialized instance holds the
                ' Registered default until code sets it.
                Return myServerDetailEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myServerDetailEditFlag = value
            End Set
        End Property

        'サーバー監視情報のデータ変更状態（ダウンロードに渡す用）
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDownEditFlag() As EEditFlag
            Get
                ' Also excluded from the XML; IsServerDownError and IsServerDownEdited read its
                ' field.
                Return myServerDownEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myServerDownEditFlag = value
            End Set
        End Property

        'サーバー監視情報のデータ変更状態
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As EEditFlag
            Get
                ' Read by IsExtensionServerError and IsExtensionServerEdited; like the other
                ' ignored flags, it resets to Registered on deserialization.
                Return myExtensionServerEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myExtensionServerEditFlag = value
            End Set
        End Property

        'ジョブ実行制御設定のデータ変更状態
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property JobExecutionEditFlag() As EEditFlag
            Get
                ' Read by IsJobExecutionError and IsJobExecutionEdited, and copied by Copy.
                Return myJobExecutionEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myJobExecutionEditFlag = value
            End Set
        End Property

        'サーバグループ監視設定
        Public Property ServerGroupSetting() As CServerGroupSetting
            Get
                ' Equals compares this last, and Copy duplicates it through its own Copy method.
                Return myServerGroupSetting
            End Get
            Set(ByVal value As CServerGroupSetting)
                myServerGroupSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 認証方法を自動判別する関数
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get

                ' MiddleServerUse set to On wins over every AuthType. For example, Device with
                ' AccountPassword and MiddleServerUse On returns MiddleServer, not DeviceTrack.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    'ミドルサーバー認証
                    Return EAuthMode.MiddleServer
                End If

                ' Each AuthType branch switches on TrackType, and any text not listed falls to
                ' ErrorMode. UserSelect groups with AccountPassword in every branch, and Password
                ' is accepted only when AuthType is None.
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            ' With no user authentication there is no linked-tracking value, so
                            ' OnWithUserAuthentication lands in ErrorMode here.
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
                            Case "UserSelect"
                                Return EAuthMode.DeviceTrackWith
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
                    ' Both server-assisted device types map to the same DeviceServer values. Only
                    ' SimpleAuthenticateMode_MideVan tells them apart.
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
                    ' An AuthType of MiddleServer gives MiddleServer even when MiddleServerUse is
                    ' not On.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select

            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' The track kind is derived from SimpleAuthenticateMode, so every combination that
                ' gives ErrorMode there gives None here.
                Dim TargetMode As EAuthModeSimple = Me.SimpleAuthenticateMode
                Select Case TargetMode
                    Case EAuthModeSimple.ErrorMode
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.None
                        Return ETrackModeSimple.None
                    ' This Case has no body, so control leaves the Select without a Return and the
                    ' getter returns the enum default, None (0).
                    Case EAuthModeSimple.MiddleServer
                    Case EAuthModeSimple.TrackAccount
                        Return ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly
                        Return ETrackModeSimple.Password
                    ' All seven EAuthModeSimple values are handled. UserAuthAndTrack reports
                    ' Account even when TrackType is OnWithUserAuthentication or UserSelect.
                    Case EAuthModeSimple.UserAuth
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get

                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    'ミドルサーバー認証
                    Return EAuthModeSimple.MiddleServer
                End If

                ' Device, Server, DeviceAndServer and DeviceAndExtServer fold together here. For
                ' example, Server with None and Device with None both return UserAuth (1).
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.None
                            ' Under AuthType None only AccountPassword counts as account tracking.
                            ' None with UserSelect returns ErrorMode here, while AuthenticateMode
                            ' returns TrackAccount for it.
                            Case "AccountPassword"
                                Return EAuthModeSimple.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "Device"
                        Select Case Me.TrackMode.TrackType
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
                    Case "Server"
                        Select Case Me.TrackMode.TrackType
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
                    Case "DeviceAndServer"
                        Select Case Me.TrackMode.TrackType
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
                    ' As in AuthenticateMode, this AuthType gives MiddleServer whatever TrackType
                    ' holds.
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    Case "DeviceAndExtServer"
                        Select Case Me.TrackMode.TrackType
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
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select

            End Get
        End Property

        ''' <summary>
        ''' 以前の認証モードを返却する。
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' This check comes first in each of the three mode properties, so a
                ' MiddleServerUse of On always gives the MiddleServer value.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    'ミドルサーバー認証
                    Return EAuthModeSimple_MideVan.MiddleServer
                End If

                Select Case Me.AuthMode.AuthType
                    ' The AuthType None branch matches SimpleAuthenticateMode value for value,
                    ' including ErrorMode for UserSelect.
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
                    ' Server-only authentication gets its own values here. For example, Server
                    ' with AccountPassword returns TrackAndServer (7), where
                    ' SimpleAuthenticateMode returns UserAuthAndTrack (2).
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
                    ' For example, DeviceAndExtServer with None returns UserAuthAndExtServer (10),
                    ' and any of the three tracking types returns UserAuthAndTrackAndExtServer
                    ' (11).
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
        ''' Three equal strings give True first. The fallback below then treats account tracking and
        ''' linked tracking as one method across the user-authentication types.
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            'AuthMode,TrackMode,MiddleUseが同じ場合は同じ認証方式
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso
                Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                Return True
            End If

            '↓以下　ミドルサーバー認証、認証なし、機器認証、サーバー認証ならば認証モードが異なる。            
            '                    　機器認証がNONE以外である。
            '                    　MiddleUseがOnではない。
            If Me.AuthMode.AuthType.Equals("None") = False And Me.AuthMode.AuthType.Equals("MiddleServer") = False _
                And Me.AuthMode.MiddleServerUse.Equals("On") = False Then
                '現判断方法はトラック認証がアカウントか連動のみ同一とする。
                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    '比較判断はターゲットの認証モードがNONEでないこと、トラック認証がアカウントTかつ連動の場合は同一とする。
                    If target.AuthMode.AuthType.Equals("None") = False Then
                        '比較判断はトラック認証がアカウントTかつ連動の場合は同一とする。
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            ' This is reached when this object uses user authentication with
                            ' MiddleServerUse not On, and both objects track by AccountPassword or
                            ' OnWithUserAuthentication. For example, Device with AccountPassword
                            ' against Server with OnWithUserAuthentication gives True. The
                            ' target's MiddleServerUse is not checked here.
                            Return True
                        End If
                    End If
                End If
            End If

            ' Any other difference gives False. For example, Device with UserSelect against Device
            ' with AccountPassword is treated as a different method.
            Return False
        End Function

        ''' <summary>
        ''' Compares six server-related AuthMode values and ignores AuthType and TrackType. Each
        ''' check calls Equals on the target's value, so the target's AuthMode and ServerSetting
        ''' must be set.
        ''' </summary>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

            '切替条件は同じか？
            If target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) = False Then
                Return False
            End If

            '再接続設定は同じか？
            If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) = False Then
                Return False
            End If

            '参加制限設定は同じか？
            If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then
                Return False
            End If

            '機器ユーザー情報上書き設定
            If target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) = False Then
                Return False
            End If

            '認証結果更新設定は同じか？
            If target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) = False Then
                Return False
            End If

            'ホームアドレス設定は同じか？
            If target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) = False Then
                Return False
            End If

            ' All six values matched.
            Return True
        End Function

        ''' <summary>
        ''' ジョブ実行制御設定は同一か判定する
        ''' </summary>
        ''' <param name="target">比較対象の設定内容</param>
        ''' <returns>True:切替条件が同じ。False:切替条件が違う。</returns>
        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean

            '切替条件は同じか？
            If target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) = False Then
                Return False
            End If

            Return True
        End Function

        '詳細設定をWriteする時用、Writeの写し間違いを防ぐ為、UserAuthのEnum値があうか更にチェック入れます。
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' This check is coarser than IsSameAuthMode. Device with None and DeviceAndServer with
            ' None both give UserAuth, so this returns True, and any two settings that give
            ' ErrorMode also match.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' エラー状態かを返す
        ''' </summary>
        ''' <returns>True:エラー Fales:正常</returns>
        Public Function IsError() As Boolean

            ' Both error kinds count. Registered, Modified and every other flag value return
            ' False.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データ変更状態かを返す
        ''' </summary>
        ''' <returns>True:変更あり False:変更なし</returns>
        Public Function IsEdited() As Boolean

            ' Only Modified counts, so a setting flagged OnError is not reported as edited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバー監視情報のエラー状態かを返す
        ''' </summary>
        ''' <returns>True:エラー Fales:正常</returns>
        Public Function IsServerError() As Boolean
            ' Same test as IsError, but it reads ServerEditFlag, which is also the flag that is
            ' kept in the XML.
            Select Case Me.myServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' サーバー監視情報のデータ変更状態かを返す
        ''' </summary>
        ''' <returns>True:変更あり False:変更なし</returns>
        Public Function IsServerEdited() As Boolean
            ' Only Modified on the server flag counts; the error flags return False here.
            Select Case Me.myServerEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' サーバー監視情報のエラー状態かを返す
        ''' </summary>
        ''' <returns>True:エラー Fales:正常</returns>
        Public Function IsServerDetailError() As Boolean
            ' Reads the detail flag, which XmlIgnore keeps at Registered after deserialization.
            Select Case Me.myServerDetailEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバー監視情報のデータ変更状態かを返す
        ''' </summary>
        ''' <returns>True:変更あり False:変更なし</returns>
        Public Function IsServerDetailEdited() As Boolean
            ' Only Modified on the detail flag counts.
            Select Case Me.myServerDetailEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバー監視情報のエラー状態かを返す
        ''' </summary>
        ''' <returns>True:エラー Fales:正常</returns>
        Public Function IsServerDownError() As Boolean
            ' Reads the download flag. Like the detail flag, it is separate from ServerEditFlag
            ' and is not serialized.
            Select Case Me.myServerDownEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバー監視情報のデータ変更状態かを返す
        ''' </summary>
        ''' <returns>True:変更あり False:変更なし</returns>
        Public Function IsServerDownEdited() As Boolean
            ' Only Modified on the download flag counts.
            Select Case Me.myServerDownEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ジョブ実行制御のエラー状態かを返す
        ''' </summary>
        ''' <returns>True:エラー, Fales:正常</returns>
        Public Function IsJobExecutionError() As Boolean
            ' Same error test, applied to the job execution flag.
            Select Case Me.myJobExecutionEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ジョブ実行制御のデータ変更状態かを返す
        ''' </summary>
        ''' <returns>True:変更あり, False:変更なし</returns>
        Public Function IsJobExecutionEdited() As Boolean
            ' Only Modified on the job execution flag counts.
            Select Case Me.myJobExecutionEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 拡張サーバー監視情報のエラー状態かを返す
        ''' </summary>
        ''' <returns>True:エラー Fales:正常</returns>
        Public Function IsExtensionServerError() As Boolean
            ' Same error test, applied to the extension server flag.
            Select Case Me.myExtensionServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 拡張サーバー監視情報の変更状態かを返す
        ''' </summary>
        ''' <returns>True:変更あり False:変更なし</returns>
        Public Function IsExtensionServerEdited() As Boolean
            ' Only Modified on the extension server flag counts; every other value returns False.
            Select Case Me.myExtensionServerEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class
End Namespace

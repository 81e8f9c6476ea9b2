' Holds one user-authentication setting: a common mode, an auth mode, a track mode and a
' public-user setting, each kept in its own parameter object, plus an edit flag for the editing
' screen. The read-only mode properties combine the AuthType string of AuthMode with the TrackType
' string of TrackMode into one enum value. TrackWithAuthentication both reads and rewrites
' TrackType. Copy and Equals pass through the four parameter objects through their own Copy and
' Equals. IsSameAuthMode and IsSameAuthModeForDetailWrite use those combined modes to decide
' whether two settings count as the same.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    '''  設定
    ''' </summary>
    ''' <remarks>
    ''' ユーザー認証 設定情報を保持する
    ''' </remarks>
    <XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting
        ''' <summary>
        '''     認証モード列挙子
        ''' </summary>
        ''' <remarks>
        '''     詳細書き込みを行う際に現在の認証モードを確認する
        ''' </remarks>
        Public Enum EAuthMode
            ''' <summary>
            ''' Values produced only by AuthenticateMode, one per accepted pair of AuthType and
            ''' TrackType; ErrorMode covers every pair it does not list.
            ''' </summary>
            None = 0
            Device = 1
            Server = 2
            DeviceTrack = 3
            DeviceTrackWith = 4
            ServerTrack = 5
            ServerTrackWith = 6
            TrackAccount = 7
            TrackPasswordOnly = 8
            MiddleServer = 9
            ErrorMode = 10
        End Enum
        ''' <summary>
        '''     認証モード(New)列挙子
        ''' </summary>
        ''' <remarks>
        '''     詳細書き込みを行う際に現在の認証モード(New)を確認する
        ''' </remarks>
        Public Enum EAuthModeSimple
            ''' <summary>
            ''' Values produced by SimpleAuthenticateMode, which folds Device and Server into
            ''' UserAuth and both tracking kinds into UserAuthAndTrack.
            ''' </summary>
            None = 0
            UserAuth = 1
            UserAuthAndTrack = 2
            TrackAccount = 3
            TrackPasswordOnly = 4
            MiddleServer = 5
            ErrorMode = 6
        End Enum
        ''' <summary>
        '''     トラックモード(New)列挙子
        ''' </summary>
        ''' <remarks>
        '''     詳細取得画面用の簡易モード
        ''' </remarks>
        Public Enum ETrackModeSimple
            ''' <summary>
            ''' Values produced by SimpleTrackMode, derived from SimpleAuthenticateMode rather than
            ''' read directly from TrackType.
            ''' </summary>
            None = 0
            Account = 1
            Password = 2
        End Enum

        ''' <summary>
        ''' Set to Registered by the constructor and read by IsError and IsEdited; Copy carries it
        ''' over but Equals ignores it.
        ''' </summary>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' The four parts are created with the object so the getters return an instance from the
        ''' start; Copy, Equals and the mode properties dereference them, so assigning Nothing
        ''' through a setter makes those members throw.
        ''' </summary>
        Private myCommonMode As New Parameter.CCommonMode
        Private myAuthMode As New Parameter.CAuthMode
        Private myTrackMode As New Parameter.CTrackMode
        Private myPublicUserSetting As New Parameter.CAuthUserSetting

        ''' <summary>
        '''  EditFlag
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>EditFlag – EEditFlag (list)</remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        '''  CommonMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommonMode() As Parameter.CCommonMode
            Get
                Return (myCommonMode)
            End Get
            Set(ByVal Value As Parameter.CCommonMode)
                myCommonMode = Value
            End Set
        End Property

        ''' <summary>
        '''  AuthMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthMode() As Parameter.CAuthMode
            Get
                Return (myAuthMode)
            End Get
            Set(ByVal Value As Parameter.CAuthMode)
                myAuthMode = Value
            End Set
        End Property

        ''' <summary>
        '''  TrackMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackMode() As Parameter.CTrackMode
            Get
                Return (myTrackMode)
            End Get
            Set(ByVal Value As Parameter.CTrackMode)
                myTrackMode = Value
            End Set
        End Property

        ''' <summary>
        '''  PublicUserSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PublicUserSetting() As Parameter.CAuthUserSetting
            Get
                Return (myPublicUserSetting)
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property

        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A new setting starts as Registered, while a new CTrackInfo starts as NotRegistered.
            myEditFlag = EEditFlag.Registered
        End Sub

        ''' <summary>
        '''     コピーを作成します。
        ''' </summary>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthSetting

            ' The field initializers of the new instance create fresh parts, which the With block
            ' then replaces.
            Dim cloneValue As New CAuthSetting()
            With cloneValue
                .EditFlag = Me.EditFlag()
                ' The clone gets the object returned by each part's own Copy rather than the same
                ' reference this instance holds.
                .CommonMode = Me.CommonMode.Copy()
                .AuthMode = Me.AuthMode.Copy()
                .TrackMode = Me.TrackMode.Copy()
                .PublicUserSetting = Me.PublicUserSetting.Copy()
            End With
            Return (cloneValue)
        End Function

        ''' <summary>
        '''     対象オブジェクトの値とすべてが一致するか調べます。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>一致する場合は True を返します。</returns>
        ''' <remarks>EditFlagは比較しない</remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean

            ' Passing Nothing throws NullReferenceException at the first member access; the parts
            ' are checked in order and the first mismatch returns False without checking the rest.
            With objInfo

                If Not Me.CommonMode.Equals(.CommonMode) Then
                    Return (False)
                End If
                If Not Me.AuthMode.Equals(.AuthMode) Then
                    Return (False)
                End If
                If Not Me.TrackMode.Equals(.TrackMode) Then
                    Return (False)
                End If
                If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then
                    Return (False)
                End If

            End With
            Return (True)
        End Function

        ''' <summary>
        ''' トラックモードと認証連動
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get

                'AuthModeがOFFなら、常にFALSE
                If AuthMode.AuthType.Equals("None") Then
                    ' With AuthType "None" the result is the string "False" whatever TrackType
                    ' holds.
                    Return (Boolean.FalseString)
                End If

                '以下2つとも、デフォルトFALSE
                'トラック部数管理:する
                'トラックコード:アカウント+パスワード
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    ' For example AuthType "Device" with TrackType "OnWithUserAuthentication"
                    ' gives "True", and with "AccountPassword" gives "False".
                    Return (Boolean.TrueString)
                Else
                    Return (Boolean.FalseString)
                End If
            End Get
            Set(ByVal value As String)

                ' The value is applied only when AuthType is not "None" and TrackType is neither
                ' "None" nor "Password"; in those three cases the assignment is silently ignored.
                If AuthMode.AuthType.Equals("None") Then

                Else
                    If TrackMode.TrackType.Equals("None") Then

                    Else
                        If TrackMode.TrackType.Equals("Password") Then

                        Else
                            ' Convert.ToBoolean accepts "True" or "False" in any case, turns
                            ' Nothing into False and throws FormatException on other text.
                            ' Example: AuthType "Server", TrackType "AccountPassword", value
                            ' "True" sets TrackType to "OnWithUserAuthentication".
                            If Convert.ToBoolean(value) = True Then
                                'IDとパスワード
                                TrackMode.TrackType = "OnWithUserAuthentication"
                            Else
                                '常にID＋パスワード
                                TrackMode.TrackType = "AccountPassword"
                            End If
                        End If
                    End If
                End If

            End Set
        End Property

        ''' <summary>
        ''' トラックモードと認証連動
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' The string from TrackWithAuthentication is converted implicitly by VB, so "True"
                ' gives True and "False" gives False.
                Return (TrackWithAuthentication)
            End Get
        End Property

        ''' <summary>
        ''' 認証モード　現在の認証モードを取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>EAuthMode</remarks>
        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                '各モードの機能を持たないモードは記載していない
                '例）装置認証の場合、トラックID*パスワードのみなどを設定する際は
                'ErrorModeが戻る
                Dim mode As EAuthMode
                ' Only listed pairs get a mode. Example: "Device" with "Password" gives ErrorMode,
                ' and "MiddleServer" gives MiddleServer whatever TrackType holds.
                Select Case AuthMode.AuthType
                    Case "None"
                        ' Without authentication, "Password" is accepted and
                        ' "OnWithUserAuthentication" falls to ErrorMode; with Device or Server it
                        ' is the other way round.
                        Select Case TrackMode.TrackType
                            Case "None"
                                mode = EAuthMode.None
                            Case "AccountPassword"
                                mode = EAuthMode.TrackAccount
                            Case "Password"
                                mode = EAuthMode.TrackPasswordOnly
                            Case Else
                                mode = EAuthMode.ErrorMode
                        End Select
                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                mode = EAuthMode.Device
                            Case "AccountPassword"
                                mode = EAuthMode.DeviceTrack
                            Case "OnWithUserAuthentication"
                                mode = EAuthMode.DeviceTrackWith
                            Case Else
                                mode = EAuthMode.ErrorMode
                        End Select
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                mode = EAuthMode.Server
                            Case "AccountPassword"
                                mode = EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                mode = EAuthMode.ServerTrackWith
                            Case Else
                                mode = EAuthMode.ErrorMode
                        End Select
                    Case "MiddleServer"
                        mode = EAuthMode.MiddleServer
                    Case Else
                        mode = EAuthMode.ErrorMode
                End Select

                Return (mode)
            End Get
        End Property

        ''' <summary>
        ''' トラックモード　現在のトラックモードを取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>ETrackModeSimple</remarks>
        '''
        '''     詳細取得画面用のトラックモード情報取得用のプロパティです
        '''
        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get

                ' MiddleServer has no case here, so the getter ends without a Return and yields
                ' the enum default, None. UserAuthAndTrack maps to Account whether the track type
                ' was "AccountPassword" or "OnWithUserAuthentication".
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
        ''' 認証モード　現在の認証モードを取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>EAuthMode</remarks>
        '''
        '''     詳細取得画面用の認証モード情報取得用のプロパティです
        '''
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                '各モードの機能を持たないモードは記載していない
                '例）装置認証の場合、トラックID*パスワードのみなどを設定する際は
                'ErrorModeが戻る
                Dim mode As EAuthModeSimple
                ' Same accepted pairs as AuthenticateMode, but less detail. Example: "Server" with
                ' "OnWithUserAuthentication" gives UserAuthAndTrack, exactly as "Device" with
                ' "AccountPassword" does.
                Select Case AuthMode.AuthType
                    Case "None"
                        Select Case TrackMode.TrackType
                            Case "None"
                                mode = EAuthModeSimple.None
                            Case "AccountPassword"
                                mode = EAuthModeSimple.TrackAccount
                            Case "Password"
                                mode = EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                mode = EAuthModeSimple.ErrorMode
                        End Select
                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                mode = EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                mode = EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                mode = EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                mode = EAuthModeSimple.ErrorMode
                        End Select
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                mode = EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                mode = EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                mode = EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                mode = EAuthModeSimple.ErrorMode
                        End Select
                    Case "MiddleServer"
                        mode = EAuthModeSimple.MiddleServer
                    Case Else
                        mode = EAuthModeSimple.ErrorMode
                End Select

                Return (mode)
            End Get
        End Property

        ''' <summary>
        ''' 認証モードが同等か調べる
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>同じ場合はTrue</remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            'まずは同じかの比較
            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) _
                    AndAlso TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                ' Identical AuthType and TrackType strings count as the same, including two
                ' ErrorMode combinations.
                Return (True)
            End If

            'トラックモードの比較をせずにIF分の条件を満たすかを調べる
            If AuthMode.AuthType.Equals("None") = False _
                    And AuthMode.AuthType.Equals("MiddleServer") = False Then
                'トラックモードが「アカウント＋パスワード」「ID*ユーザー認証」ならば
                If TrackMode.TrackType.Equals("AccountPassword") _
                        OrElse TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    '対象が「NONE」ではない
                    If target.AuthMode.AuthType.Equals("None") = False Then
                        ' Reached only when this setting uses Device or Server (or any AuthType
                        ' other than "None" and "MiddleServer") with either tracking kind, and the
                        ' target's AuthType is not "None". Example: "Device"/"AccountPassword"
                        ' against "Server"/"OnWithUserAuthentication" returns True, so the
                        ' authentication source and the tracking kind are both ignored.
                        If target.TrackMode.TrackType.Equals("AccountPassword") _
                                OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            '全て満たすなら、TRUE
                            Return (True)
                        End If
                    End If
                End If
            End If

            ' Any other pair differs, for example "Device"/"None" against "Server"/"None".
            Return (False)
        End Function

        ''' <summary>
        ''' 複写判定用
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>同じ場合はTrue</remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            'まずは同じかの比較
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                ' Compares only the simple modes. Example: "Device"/"None" and "Server"/"None"
                ' both give UserAuth and return True; two settings that both fall to ErrorMode
                ' also return True.
                Return (True)
            End If
            Return (False)

        End Function

        ''' <summary>
        '''  編集欄フラグをエラー判定
        ''' </summary>
        ''' <returns>True:エラー</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsError() As Boolean
            ' Only the two error flags count; every other EEditFlag value returns False.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        '''  編集欄フラグを編集済み判定
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEdited() As Boolean
            ' Only Modified counts as edited here, whereas CTrackInfo.IsEdited also counts
            ' Appended and Deleted.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
    End Class
End Namespace

' Holds one device's user-authentication and tracking configuration as a tree of parameter objects
' plus edit-state flags, written to and read from XML by XmlSerializer as the AuthSetting type.
' Copy builds a clone that owns separate parts. Equals decides whether two settings differ in
' content and ignores the edit flags. Read-only properties translate AuthMode.AuthType,
' TrackMode.TrackType and AuthMode.MiddleServerUse into enum modes for callers that work with
' enums, and TrackWithAuthentication maps a boolean onto TrackType. The Is…Error and Is…Edited
' functions read the four edit flags, which callers set as screens are validated or changed.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Namespace UserAuth
    ''' <summary>
    ''' XmlSerializer uses "AuthSetting" as the XML type name instead of the class name, so XML
    ''' written under one value of this string will not match another.
    ''' </summary>
    <XmlType(TypeName:="AuthSetting")>
    Public Class CAuthSetting
        ''' <summary>
        ''' Starts as Registered, so a freshly built setting reads as neither edited nor in error to
        ''' IsEdited and IsError, which react only to Modified, OnError and OnErrorDuplicate.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' Each part is created here, so a new instance never has a Nothing part unless a setter is
        ''' given Nothing. This includes one made by the deserializer through the empty constructor.
        ''' Equals, Copy and the mode properties dereference these parts without checks.
        ''' </summary>
        Private myCommonMode As New UserAuth.Parameter.CCommonMode
        Private myAuthMode As New UserAuth.Parameter.CAuthMode
        Private myTrackMode As New UserAuth.Parameter.CTrackMode
        Private myPublicUserSetting As New UserAuth.Parameter.CAuthUserSetting
        Private myUserAndTrack As New UserAuth.Parameter.CUserAndTrack
        Private myAuthAndPrintSetting As New UserAuth.Parameter.CAuthAndPrintSetting
        ''' <summary>
        ''' This is a free string rather than an enum. The class names BoxOperation_Public and
        ''' BoxOperation_Delete as its values, and Public is the starting value.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public
        Private myPrintEasyAuthentication As New UserAuth.Parameter.CPrintEasyAuthentication
        Private myAuthDataSearch As New UserAuth.Parameter.CAuthDataSearch
        ''' <summary>
        ''' Edit state for the server registration screen; like EditFlag it is serialized, and
        ''' IsServerError and IsServerEdited read it.
        ''' </summary>
        Private myServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' The detail and download flags back properties marked XmlIgnore, so they exist only in
        ''' memory. After a load from XML both are Registered again, while Copy still carries them
        ''' across.
        ''' </summary>
        Private myServerDetailEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myServerDownEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

#Region "定数"
        Public Const BoxOperation_Public As String = "Public" ' 公用ユーザーボックスの操作にパスワードの入力は必須ではない。
        Public Const BoxOperation_Delete As String = "Delete"

#End Region


#Region "XML保存項目"
        ''' <summary>
        ''' 編集フラグの設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' 共通設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommonMode() As UserAuth.Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As UserAuth.Parameter.CCommonMode)
                ' Each setter stores the object it is given, including Nothing, and keeps that
                ' reference rather than a copy. A caller that edits the passed object afterwards
                ' therefore changes this setting too.
                myCommonMode = Value
            End Set
        End Property
        ''' <summary>
        ''' 認証のモード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthMode() As UserAuth.Parameter.CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As UserAuth.Parameter.CAuthMode)
                myAuthMode = Value
            End Set
        End Property
        ''' <summary>
        ''' 認証によるトラッキングモード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackMode() As UserAuth.Parameter.CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As UserAuth.Parameter.CTrackMode)
                myTrackMode = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証機能を使用しないとき（したいが使用しない含む）の認証情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PublicUserSetting() As UserAuth.Parameter.CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As UserAuth.Parameter.CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーとトラッキング共通設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserAndTrack() As UserAuth.Parameter.CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal Value As UserAuth.Parameter.CUserAndTrack)
                myUserAndTrack = Value
            End Set
        End Property
        ''' <summary>
        ''' 認証とプリント
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthAndPrintSetting() As UserAuth.Parameter.CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal Value As UserAuth.Parameter.CAuthAndPrintSetting)
                myAuthAndPrintSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス操作
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal Value As String)
                myBoxOperation = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー認証（簡易認証）設定（プリント）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintEasyAuthentication() As UserAuth.Parameter.CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(ByVal Value As UserAuth.Parameter.CPrintEasyAuthentication)
                myPrintEasyAuthentication = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証データ検索（プリント）設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataSearch() As UserAuth.Parameter.CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal Value As UserAuth.Parameter.CAuthDataSearch)
                myAuthDataSearch = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバー登録画面の編集状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myServerEditFlag = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the object before it
        ''' assigns the serialized properties; all defaults come from the field initializers.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "設定反映用"
        ''' <summary>
        ''' Builds a copy with its own copies of the parts.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            ' Reference parts go through their own Copy instead of being assigned. Plain
            ' assignment would leave both settings pointing at the same part objects, so an edit
            ' on one would show up in the other.
            Dim newSetting As New CAuthSetting
            With newSetting

                ' Enum flags and the BoxOperation string are assigned directly, because enums are
                ' values and .NET strings are immutable.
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
                ' All three server flags are copied, including the two that are never written to
                ' XML, so a clone keeps the in-memory edit state of the server screens.
                .ServerEditFlag = Me.ServerEditFlag
                .ServerDetailEditFlag = Me.ServerDetailEditFlag
                .ServerDownEditFlag = Me.ServerDownEditFlag

            End With
            Return newSetting
        End Function
        ''' <summary>
        ''' Compares content only: none of the four edit flags is consulted, so two settings that
        ''' differ only in edit state are equal. Parts are checked in a fixed order, and the first
        ''' mismatch returns False. objInfo must not be Nothing, since its members are read
        ''' directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            With objInfo
                'Equalsしない条件

                If CommonMode.Equals(objInfo.CommonMode) = False Then
                    Return False
                End If
                If AuthMode.Equals(objInfo.AuthMode) = False Then
                    Return False
                End If
                If TrackMode.Equals(objInfo.TrackMode) = False Then
                    Return False
                End If

                ' 認証管理機能で「Device」、または「DeviceAndServer」の時
                If AuthMode.IsPublicUser Then
                    ' 「認証情報管理外の公用ユーザー」の項目を確認
                    If objInfo.AuthMode.AuthType = "Device" OrElse _
                       objInfo.AuthMode.AuthType = "DeviceAndServer" OrElse _
                       objInfo.AuthMode.AuthType = "DeviceAndExtServer" Then

                        ' PublicUserSetting counts only when this side's AuthMode.IsPublicUser is
                        ' true and the other side's AuthType is Device, DeviceAndServer or
                        ' DeviceAndExtServer. For example, if the other side's AuthType is
                        ' "Server", two different public-user settings do not make the result
                        ' False.
                        If PublicUserSetting.Equals(objInfo.PublicUserSetting) = False Then
                            Return False
                        End If
                    End If
                End If

                If UserAndTrack.Equals(objInfo.UserAndTrack) = False Then
                    Return False
                End If

                If AuthAndPrintSetting.Equals(objInfo.AuthAndPrintSetting) = False Then
                    Return False
                End If

                ' String.Equals is ordinal and case-sensitive, so "public" and "Public" differ;
                ' this side's BoxOperation must not be Nothing.
                If BoxOperation.Equals(objInfo.BoxOperation) = False Then
                    Return False
                End If

                If PrintEasyAuthentication.Equals(objInfo.PrintEasyAuthentication) = False Then
                    Return False
                End If
                If AuthDataSearch.Equals(objInfo.AuthDataSearch) = False Then
                    Return False
                End If

            End With
            'これ以外は全て同一に見なす
            Return True
        End Function

        ''' <summary>
        ''' The value is computed from AuthMode and TrackMode and excluded from XML, so loading a
        ''' file never runs the setter, whose effect depends on AuthType and TrackType already being
        ''' set. Values are the strings from Boolean.TrueString and Boolean.FalseString.
        ''' </summary>
        <XmlIgnore()>
        Public Property TrackWithAuthentication() As String
            Get
                ' 認証：無し→常にOFF
                If AuthMode.AuthType.Equals("None") Then
                    ' Authentication off forces "False" whatever TrackType holds. For example,
                    ' AuthType None with TrackType OnWithUserAuthentication still reads "False".
                    Return Boolean.FalseString
                End If
                ' UserSelect also reads as "True", although the setter never writes UserSelect.
                ' Writing "True" back onto a UserSelect setting changes TrackType to
                ' OnWithUserAuthentication, so reading and then writing the same value is not a
                ' no-op in that case.
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                   TrackMode.TrackType.Equals("UserSelect") Then
                    ' AuthModeが、None以外で、TrackModeがOnWithUserAuthentication、またはUserSelectの時、設定値によってON・OFF
                    Return Boolean.TrueString
                Else
                    ' 取得する場合、AuthModeが、None以外で、TrackModeがNone、Password、AccountPasswordの時、常にOFFを返す
                    Return Boolean.FalseString
                End If
            End Get
            Set(ByVal value As String)
                ' 設定する場合、AuthModeが、None、もしくは、TrackModeがNone、Passwordの時、何もしない
                If AuthMode.AuthType.Equals("None") Then
                    ' 認証機能が「無し」の場合は、何もしない
                    Return
                End If
                ' A skipped case ignores the value silently, with no error and no conversion of
                ' the string. TrackType is changed only when AuthType is not None and TrackType is
                ' neither None nor Password.
                If TrackMode.TrackType.Equals("None") Then
                    ' トラッキングが「しない」の場合は、何もしない
                    Return
                End If
                If TrackMode.TrackType.Equals("Password") Then
                    ' トラッキング項目が「パスワード」の場合は、何もしない
                    Return
                End If
                ' 設定する場合、TrueならTrackMode.TrackType = OnWithUserAuthentication
                ' FalseならTrackMode.TrackType = AccountPassword
                If Convert.ToBoolean(value) Then
                    ' Convert.ToBoolean accepts "True" or "False" in any letter case and treats
                    ' Nothing as False. It throws FormatException for other text such as "1", so
                    ' assigning Nothing selects AccountPassword.
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    ' False picks AccountPassword, which the getter reads back as "False", so
                    ' AccountPassword and OnWithUserAuthentication round-trip through this
                    ' property.
                    TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' The getter returns a String, and Visual Basic converts "True" or "False" to
                ' Boolean here, so this mirrors TrackWithAuthentication as a Boolean.
                Return Me.TrackWithAuthentication
            End Get
        End Property

        ''' <summary>
        ''' サーバー登録詳細の編集状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>サーバー登録用での設定</remarks>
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
        ''' サーバー登録ダウンロードの編集状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>サーバー登録用での設定</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDownEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myServerDownEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myServerDownEditFlag = Value
            End Set
        End Property
#End Region

#Region "旧UF用"
        ' 互換用のため残している

        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse equal to "On" wins over every AuthType and TrackType pair. The
                ' comparison is ordinal, so only that exact spelling counts.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthMode.MiddleServer
                End If

                ' Otherwise the AuthType and TrackType pair decides, and any unlisted string gives
                ' ErrorMode rather than an exception. Example: AuthType "Server" with TrackType
                ' "UserSelect" gives ServerTrack.
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' （認証（無し,)）と（トラッキング無し）
                                Return EAuthMode.None
                            ' With authentication off, UserSelect is grouped with AccountPassword,
                            ' so both give TrackAccount. OnWithUserAuthentication falls to Case
                            ' Else and gives ErrorMode.
                            Case "AccountPassword", "UserSelect"
                                ' （認証（無し,)）と（アカントパスワード入力）
                                Return EAuthMode.TrackAccount
                            Case "Password"
                                ' （認証（パスワードトラッキング,)）と（パスワード入力）
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case "Device"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' （認証（装置,)）と（トラッキング無し）
                                Return EAuthMode.Device
                            ' With device authentication, AccountPassword and UserSelect give
                            ' DeviceTrack, and OnWithUserAuthentication gives DeviceTrackWith.
                            Case "AccountPassword", "UserSelect"
                                ' （認証（装置,)）と（アカントパスワード入力）
                                Return EAuthMode.DeviceTrack
                            Case "OnWithUserAuthentication"
                                ' （認証（装置,)）と（認証情報取得時に判断）
                                Return EAuthMode.DeviceTrackWith
                            Case "UserSelect"
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' （認証（サーバー,)）と（トラッキング無し）
                                Return EAuthMode.Server
                            Case "AccountPassword", "UserSelect"
                                ' （認証（サーバー,)）と（アカントパスワード入力）
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                ' （認証（サーバー,)）と（認証情報取得時に判断）
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' DeviceAndExtServer maps to the same modes as DeviceAndServer, so this
                    ' property cannot tell them apart; SimpleAuthenticateMode_MideVan keeps them
                    ' separate.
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

                    ' Reached only when AuthType is "MiddleServer" and MiddleServerUse is not
                    ' "On"; TrackType is not looked at.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer

                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Derived solely from SimpleAuthenticateMode. UserAuthAndTrack maps to Account, so
                ' any authenticated setting with tracking reports Account, and ErrorMode reports
                ' None, the same as no tracking.
                Select Case Me.SimpleAuthenticateMode
                    Case EAuthModeSimple.ErrorMode 'エラー
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.None 'Noneの場合
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.TrackAccount '「Account」の場合
                        Return ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly '「Password」の場合
                        Return ETrackModeSimple.Password
                    Case EAuthModeSimple.UserAuth
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Uses the same MiddleServer override as AuthenticateMode. Below it, Device,
                ' Server, DeviceAndServer and DeviceAndExtServer all collapse to UserAuth or
                ' UserAuthAndTrack, so this mode says whether users are authenticated and tracked
                ' but not where.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple.MiddleServer
                End If

                Select Case Me.AuthMode.AuthType
                    Case "None"
                        ' Unlike AuthenticateMode, this branch rejects UserSelect when
                        ' authentication is off; only None, AccountPassword and Password are
                        ' valid. Example: AuthType "None" with TrackType "UserSelect" gives
                        ' TrackAccount from AuthenticateMode but ErrorMode here.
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

                    ' Password tracking under any of these authenticated AuthTypes gives
                    ' ErrorMode, as does any unlisted TrackType.
                    Case "Device", "Server", "DeviceAndServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer

                    ' Uses the same mapping as the branch above, so DeviceAndExtServer with
                    ' TrackType "None" gives UserAuth.
                    Case "DeviceAndExtServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' Uses the same override and None branch as SimpleAuthenticateMode, but each
                ' authenticated AuthType has its own pair of results, so Server, DeviceAndServer
                ' and DeviceAndExtServer stay distinguishable.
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
                            Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    ' Server-only authentication maps to Server or TrackAndServer rather than the
                    ' UserAuth values that Device uses.
                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.Server
                            Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "DeviceAndServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndServer
                            Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "MiddleServer"
                        Return EAuthModeSimple_MideVan.MiddleServer

                    ' Example: DeviceAndExtServer with TrackType "UserSelect" gives
                    ' UserAuthAndTrackAndExtServer, whereas SimpleAuthenticateMode gives
                    ' UserAuthAndTrack for the same setting.
                    Case "DeviceAndExtServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndExtServer
                            Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case Else
                        Return EAuthModeSimple_MideVan.ErrorMode
                End Select
            End Get
        End Property
#End Region

#Region "ENUM"
        ''' <summary>
        ''' Members take implicit values from 0, so None is 0 and ErrorMode is 13. Inserting a
        ''' member in the middle renumbers every later one for any code that stores the numbers.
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

        Public Enum EAuthModeSimple
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ''' <summary>
            ''' The explicit 6 matches the value implied after MiddleServer at 5. A member added
            ''' before ErrorMode without moving this value would share 6 with it.
            ''' </summary>
            ErrorMode = 6
        End Enum

        ''' <summary>
        ''' The first six names repeat EAuthModeSimple with the same values 0 to 5, and
        ''' server-specific modes follow. ErrorMode is 12 here, not 6, so numbers from the two enums
        ''' are not interchangeable.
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
        ''' トラッキングモード
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum
#End Region

        ''' <summary>
        ''' シンプルな認証モードが一緒か
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' A match on all three strings is an immediate True. The comparisons are ordinal, and
            ' AuthType, TrackType and MiddleServerUse must not be Nothing on this side.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
               Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
               Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then

                Return True
            End If

            ' Otherwise the modes still count as the same when both sides authenticate and track
            ' by account. This side needs an AuthType other than None and MiddleServer, and
            ' MiddleServerUse not "On"; And evaluates all three tests. Example: Device with
            ' AccountPassword against Server with OnWithUserAuthentication gives True.
            If (Me.AuthMode.AuthType.Equals("None") = False) And _
               (Me.AuthMode.AuthType.Equals("MiddleServer") = False) And _
               (Me.AuthMode.MiddleServerUse.Equals("On") = False) Then

                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                   Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    ' The target needs only an AuthType other than None and one of the same two
                    ' TrackType values.
                    If (target.AuthMode.AuthType.Equals("None") = False) Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                           target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then

                            Return True
                        End If
                    End If
                End If
            End If

            ' Any case that misses both tests gives False, for example an AuthType difference
            ' where either side tracks with UserSelect or Password.
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定が一致しているかを返却
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            '機能の制限
            If target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) = False Then
                ' Six server-related values of AuthMode are checked in turn, and the first
                ' difference returns False. AuthType and TrackType are not compared, so settings
                ' with different authentication types can still match here.
                Return False
            End If
            '通信が途切れたとき
            If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) = False Then
                Return False
            End If
            'ActiveDirectory設定(チケット発行)
            If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then
                Return False
            End If
            '認証情報上書き
            If target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) = False Then
                Return False
            End If
            '認証キャッシュ
            If target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) = False Then
                Return False
            End If
            'Homeアドレス
            If target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) = False Then
                Return False
            End If
            ' Reached only when all six values are equal.
            Return True
        End Function

        ''' <summary>
        ''' EditFlagがエラー状態を示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors. Registered and Modified do not,
            ' so a modified setting is reported by IsEdited but not here.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' EditFlagが編集済みを示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited, so for any one flag value IsError and IsEdited are
            ' never both True.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバー登録時にEditFlagがエラー状態を示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerError() As Boolean
            ' Applies the same rule as IsError and IsEdited to ServerEditFlag. The pairs below
            ' repeat it for the detail and download flags.
            Select Case Me.myServerEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' サーバー登録時にEditFlagが編集済みを示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerEdited() As Boolean
            Select Case Me.myServerEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' サーバー認証の詳細の編集状態がエラーを示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDetailError() As Boolean
            ' This flag is not serialized, so after a load from XML it is Registered and this
            ' returns False until a caller sets it again.
            Select Case Me.myServerDetailEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' サーバー認証の詳細の編集状態が編集済みを示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDetailEdited() As Boolean
            Select Case Me.myServerDetailEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' サーバー認証のダウンロードの編集状態がエラーを示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDownError() As Boolean
            ' Follows the same rule for the download flag, which is likewise reset to Registered
            ' after loading from XML.
            Select Case Me.myServerDownEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' サーバー認証のダウンロードの編集状態が編集済みを示しているかどうか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerDownEdited() As Boolean
            Select Case Me.myServerDownEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 認証登録時にトラッキングモードの登録が可能かどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Compares only the collapsed SimpleAuthenticateMode, so settings that differ in where
            ' users are authenticated still match. Example: Device and Server, both with TrackType
            ' None, give UserAuth and return True; two settings that both give ErrorMode also
            ' return True.
            If SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function


    End Class
End Namespace

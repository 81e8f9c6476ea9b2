' Holds a device's user-authentication settings for XML serialization and derives display modes
' from them. CAuthCapability carries a MaxEntry count as text. CAuthSetting groups common,
' authentication, tracking and public-user sub-objects, deep-copies and compares them, and reads
' the AuthType and TrackType strings of AuthMode and TrackMode to derive a detailed mode, a
' simplified mode and a track mode, none of which is serialized. Only the TrackWithAuthentication
' setter writes back, switching TrackType between AccountPassword and OnWithUserAuthentication.
' EditFlag feeds IsError and IsEdited; it is copied but left out of Equals.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports System.Xml.Serialization


Namespace UserAuth

    ''' <summary>
    ''' 認証情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.UserAuth")> _
    Public Class CAuthCapability

        'MaxEntry
        Private myMaxEntry As String
        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal value As String)
                myMaxEntry = value
            End Set
        End Property


        Public Sub New()
            ' MaxEntry is kept as text and starts as "0". Equals compares it ordinally, so "0" and
            ' "00" are unequal.
            Me.myMaxEntry = "0"
        End Sub

        Public Function Copy() As CAuthCapability

            Dim info As New CAuthCapability

            With info
                .MaxEntry = Me.MaxEntry
            End With

            Return info

        End Function

        ''' <summary>
        ''' 同じかを判定します
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean

            With objInfo
                ' objInfo must not be Nothing, since its MaxEntry is read directly.
                If Me.MaxEntry.Equals(.MaxEntry) = False Then Return False
            End With

            Return True

        End Function
    End Class

    ''' <summary>
    ''' 認証の設定情報です。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthSetting")> _
    Public Class CAuthSetting


#Region " EAuthModeクラス "

        ''' <summary>
        ''' 認証関連モード(表示項目)
        ''' </summary>
        Public Enum EAuthMode As Integer
            ''' <summary>
            ''' Members after None take the consecutive values 1 to 10 in declaration order.
            ''' AuthenticateMode returns one of them for each AuthType and TrackType pair.
            ''' </summary>
            None = 0               ' 認証なし
            Device                 ' 装置認証
            Server                 ' サーバー認証
            DeviceTrack             ' 装置認証、アカウント（パスワード）トラック
            DeviceTrackWith         ' 装置認証、アカウント（パスワード）トラック、ユーザー認証と連携
            ServerTrack             ' サーバー認証、アカウント（パスワード）トラック
            ServerTrackWith         ' サーバー認証、アカウント（パスワード）トラック、ユーザー認証と連携
            TrackAccount           ' アカウントトラック
            TrackPasswordOnly       ' アカウント認証（パスワード）
            MiddleServer           ' 中継サーバー認証
            ErrorMode             ' エラー(モード不定)
        End Enum

        ''' <summary>
        ''' 認証関連モード(表示用)
        ''' </summary>
        Public Enum EAuthModeSimple As Integer
            ''' <summary>
            ''' Collapses Device and Server into UserAuth, and either of them with tracking into
            ''' UserAuthAndTrack. SimpleAuthenticateMode fills this value.
            ''' </summary>
            None = 0               ' 認証なし
            UserAuth               ' ユーザー認証
            UserAuthAndTrack       ' ユーザー認証とトラック
            TrackAccount           ' アカウントトラック
            TrackPasswordOnly       ' アカウント認証（パスワード）
            MiddleServer           ' 中継サーバー認証
            ErrorMode             ' エラー(モード不定)
        End Enum

        ''' <summary>
        ''' トラックモード(表示用)
        ''' </summary>
        Public Enum ETrackModeSimple As Integer
            ''' <summary>
            ''' Derived from EAuthModeSimple by SimpleTrackMode, not from TrackType directly.
            ''' </summary>
            None = 0
            Account
            Password
        End Enum

#End Region


        ' Declaration
        ''' <summary>
        ''' コレクション内部状態
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' 共通情報
        ''' </summary>
        Private myCommonMode As New CCommonMode
        ''' <summary>
        ''' 認証情報
        ''' </summary>
        Private myAuthMode As New CAuthMode
        ''' <summary>
        ''' トラック情報
        ''' </summary>
        Private myTrackMode As New CTrackMode
        ''' <summary>
        ''' パブリックユーザー機能（カスタム項目データ受け渡し用）
        ''' </summary>
        Private myPublicUserSetting As New CAuthUserSetting()

#Region " プロパティ "

        '------- 参照
        Public Property EditFlag() As EEditFlag
            Get
                ' EditFlag starts as Registered. IsError and IsEdited read it, but Equals ignores
                ' it, so a Modified copy still equals its source.
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 共通情報
        ''' </summary>
        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As CCommonMode)
                myCommonMode = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証情報
        ''' </summary>
        Public Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As CAuthMode)
                myAuthMode = Value
            End Set
        End Property

        ''' <summary>
        ''' トラック情報
        ''' </summary>
        Public Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As CTrackMode)
                myTrackMode = Value
            End Set
        End Property

        ''' <summary>
        ''' パブリックユーザー機能
        ''' </summary>
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property
#End Region

        ' Constructor
        Public Sub New()

        End Sub

        Public Function Copy() As CAuthSetting

            ' Each sub-object is deep-copied through its own Copy, and EditFlag, an enum, is
            ' copied by value, so the copy can be edited without touching this setting.
            Dim Info As New CAuthSetting

            With Info
                .EditFlag = Me.EditFlag
                .CommonMode = Me.CommonMode.Copy
                .AuthMode = Me.AuthMode.Copy
                .TrackMode = Me.TrackMode.Copy
                .PublicUserSetting = Me.PublicUserSetting.Copy
            End With

            Return Info

        End Function

#Region " ヘルパー "

        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean

            With objInfo
                ' Sub-objects are compared through their own Equals in this order, stopping at the
                ' first difference. EditFlag is not compared. objInfo must not be Nothing.
                If Me.CommonMode.Equals(.CommonMode) = False Then Return False
                If Me.AuthMode.Equals(.AuthMode) = False Then Return False
                If Me.TrackMode.Equals(.TrackMode) = False Then Return False
                If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then Return False

            End With

            Return True
        End Function

#Region "■トラックとのユーザー認証"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String

            Get
                ' With no authentication the result is always "False", whatever TrackType holds.
                ' For any other AuthType, only the exact string OnWithUserAuthentication yields
                ' "True". The result is the text form of a Boolean.
                If Me.AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString

                ElseIf Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    Return Boolean.TrueString

                Else
                    Return Boolean.FalseString

                End If

            End Get

            Set(ByVal Value As String)
                ' Writes are ignored when authentication is off or when tracking is None or
                ' Password, so setting "True" on a None/AccountPassword setting leaves it
                ' unchanged.
                If Me.AuthMode.AuthType.Equals("None") Then Return
                If Me.TrackMode.TrackType.Equals("None") Then Return
                If Me.TrackMode.TrackType.Equals("Password") Then Return
                ' Convert.ToBoolean accepts "True" or "False" in any case, throws FormatException
                ' for other text, and reads Nothing as False. Example: Device with AccountPassword
                ' set to "True" becomes OnWithUserAuthentication, moving AuthenticateMode from
                ' DeviceTrack to DeviceTrackWith.
                If Convert.ToBoolean(Value) Then
                    Me.TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    Me.TrackMode.TrackType = "AccountPassword"
                End If
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool turns the "True" or "False" text from the getter back into a Boolean.
                Return CBool(Me.TrackWithAuthentication)
            End Get
        End Property

#End Region

#Region "■認証関連モード"

        ''' <summary>
        ''' 認証関連モード(表示項目)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode

            Get

                ' Two-level decision table: Password tracking is accepted only with no
                ' authentication, and OnWithUserAuthentication only with Device or Server. Any
                ' other pair, such as Device with Password, or an unlisted AuthType gives
                ' ErrorMode.
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            Case "AccountPassword"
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
                            Case "AccountPassword"
                                Return EAuthMode.DeviceTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword"
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' MiddleServer ignores TrackType entirely.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select

            End Get

        End Property

        ''' <summary>
        ''' トラックモード(表示項目)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Built from the simplified mode rather than the raw strings, so it follows
                ' SimpleAuthenticateMode's mapping. MiddleServer reaches Case Else and gives None.
                Dim tModeSimple As EAuthModeSimple = Me.SimpleAuthenticateMode

                Select Case tModeSimple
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
                    Case Else
                        Return ETrackModeSimple.None
                End Select
            End Get
        End Property


        ''' <summary>
        ''' 認証関連モード(表示用)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple

            Get

                ' Same table as AuthenticateMode with Device and Server merged: Server with None
                ' gives UserAuth, and Device with AccountPassword or with OnWithUserAuthentication
                ' gives UserAuthAndTrack.
                Select Case Me.AuthMode.AuthType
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
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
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
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select

            End Get

        End Property

        ''' <summary>
        ''' 認証機能が同一かどうか
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' target must not be Nothing. An exact match of both strings returns True first, so
            ' two None/None settings, or two MiddleServer settings with the same TrackType, count
            ' as the same.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                Return True
            End If

            ' Past the exact match, this object's AuthType is screened here and the target's
            ' AuthType is screened below, so a "None" or "MiddleServer" on either side gives False.
            If Me.AuthMode.AuthType.Equals("None") _
                Or Me.AuthMode.AuthType.Equals("MiddleServer") Then
                Return False
            End If

            ' Any authenticated mode with tracking matches a target with tracking whose AuthType
            ' is not "None" or "MiddleServer". For example, Device with AccountPassword matches
            ' Server with OnWithUserAuthentication.
            If Me.TrackMode.TrackType.Equals("AccountPassword") _
                OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") _
                Then

                If target.AuthMode.AuthType.Equals("None") _
                    Or target.AuthMode.AuthType.Equals("MiddleServer") Then
                    Return False
                End If

                If target.TrackMode.TrackType.Equals("AccountPassword") _
                    OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") _
                    Then
                    Return True
                End If
            End If

            ' Reached for authenticated modes without tracking that differ from the target, such
            ' as Device/None against Server/None, and for tracked modes whose target has no
            ' tracking.
            Return False

        End Function

        ''' <summary>
        ''' 認証機能(詳細条件)が同一かどうか
        ''' </summary>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Looser than IsSameAuthMode: Device/None and Server/None both map to UserAuth and so
            ' match here, and two settings that both map to ErrorMode also match.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' エラー状態かを示します
        ''' </summary>
        Public Function IsError() As Boolean

            ' OnError and OnErrorDuplicate count as errors. Any other flag, including Modified,
            ' does not.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 編集されているかを示します
        ''' </summary>
        Public Function IsEdited() As Boolean

            ' Only Modified counts. The default Registered and the error flags return False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function

#End Region

#End Region

    End Class

End Namespace

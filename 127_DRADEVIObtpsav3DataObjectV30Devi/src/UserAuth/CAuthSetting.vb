' Holds the user-authentication settings: an edit state plus common, authentication-mode,
' track-mode and public-user parameter objects. Most of the logic derives from two strings,
' AuthMode.AuthType ("None", "Device", "Server") and TrackMode.TrackType ("None",
' "AccountPassword", "OnWithUserAuthentication", "Password"). The XmlIgnore properties map that
' pair to detailed or simplified enums, and TrackWithAuthentication reads or rewrites TrackType as
' a boolean string. The comparison methods build on the same pair, and IsError and IsEdited read
' only the edit state.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace UserAuth

    ''' <summary>設定情報</summary>
    <XmlType(Namespace:="DataObjectV30.Device.UserAuth")> _
    Public Class CAuthSetting
        ''' <summary>
        ''' Coarse mode derived by SimpleAuthenticateMode. Device and Server authentication collapse
        ''' into UserAuth, and any tracking with authentication collapses into UserAuthAndTrack.
        ''' </summary>
        Public Enum EAuthModeSimple
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            ErrorMode
        End Enum

        ''' <summary>
        ''' Detailed mode derived by AuthenticateMode. Each valid AuthType/TrackType pair maps to
        ''' one member, and every other pair maps to ErrorMode.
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
            ErrorMode
        End Enum

        ''' <summary>
        ''' Track mode that SimpleTrackMode derives from EAuthModeSimple.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

        ''' <summary>
        ''' New instances start as Registered, so IsError and IsEdited both return False until the
        ''' flag changes.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        ''' <summary>編集状態</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Each parameter object is created with the instance, so the derived properties and Copy
        ''' can read them directly. Replacing one with Nothing makes those members throw.
        ''' </summary>
        Private myCommonMode As New Parameter.CCommonMode()
        ''' <summary>共通</summary>
        Public Property CommonMode() As Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As Parameter.CCommonMode)
                myCommonMode = Value
            End Set
        End Property

        Private myAuthMode As New Parameter.CAuthMode()
        ''' <summary>ユーザー認証モード</summary>
        Public Property AuthMode() As Parameter.CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As Parameter.CAuthMode)
                myAuthMode = Value
            End Set
        End Property

        Private myTrackMode As New Parameter.CTrackMode()
        ''' <summary>認証後連携モード</summary>
        Public Property TrackMode() As Parameter.CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As Parameter.CTrackMode)
                myTrackMode = Value
            End Set
        End Property

        Private myPublicUserSetting As New Parameter.CAuthUserSetting()
        ''' <summary>パブリックユーザーの設定</summary>
        Public Property PublicUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property

        ' メンバ変数を複製すること

        Public Function Copy() As CAuthSetting

            ' EditFlag is an enum and copies by value. The four parameter objects are duplicated
            ' through their own Copy methods.
            Dim copyResult As New CAuthSetting()
            With copyResult
                .EditFlag = EditFlag
                .CommonMode = CommonMode.Copy()
                .AuthMode = AuthMode.Copy()
                .TrackMode = TrackMode.Copy()
                .PublicUserSetting = PublicUserSetting.Copy()
            End With

            Return copyResult

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. EditFlag is not compared, so a Modified setting equals a
        ''' Registered one with the same parameters.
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

                If PublicUserSetting.Equals(.PublicUserSetting) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Returns Boolean.TrueString or FalseString, not a Boolean. It reads "True" only when
        ''' AuthType is not "None" and TrackType is "OnWithUserAuthentication".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property TrackWithAuthentication() As String
            Get
                ' AuthType is checked first, so "None" gives "False" even if TrackType is
                ' "OnWithUserAuthentication".
                If AuthMode.AuthType.Equals("None") = True Then
                    Return Boolean.FalseString
                End If
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
                    Return Boolean.TrueString
                End If
                Return Boolean.FalseString
            End Get
            Set(ByVal Value As String)
                ' The setter changes TrackType only when authentication is on and tracking is
                ' neither "None" nor "Password". In every other case the value is dropped without
                ' an error.
                If AuthMode.AuthType.Equals("None") = True Then
                    '認証None
                ElseIf TrackMode.TrackType.Equals("None") = True Then
                    'Authがdevice/serverの時だけ存在する。
                ElseIf TrackMode.TrackType.Equals("Password") = True Then
                    'Authでない
                Else
                    ' Convert.ToBoolean accepts "True" or "False" in any case, gives False for
                    ' Nothing and throws FormatException on other text. With AuthType "Device" and
                    ' TrackType "AccountPassword", setting "True" gives TrackType
                    ' "OnWithUserAuthentication", and setting "False" sets it back to
                    ' "AccountPassword".
                    If Convert.ToBoolean(Value) = True Then
                        TrackMode.TrackType = "OnWithUserAuthentication"
                    Else
                        TrackMode.TrackType = "AccountPassword"
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Turns the "True"/"False" string from TrackWithAuthentication into a Boolean through VB's
        ''' implicit String-to-Boolean conversion.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                Return TrackWithAuthentication
            End Get
        End Property

        ''' <summary>
        ''' Maps the AuthType/TrackType pair to EAuthMode. With AuthType "None", the track type
        ''' alone decides (TrackAccount or TrackPasswordOnly), while "OnWithUserAuthentication" is
        ''' valid only with Device or Server. So "Device"+"Password" and
        ''' "None"+"OnWithUserAuthentication" both give ErrorMode.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
           Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                Select Case AuthMode.AuthType
                    Case "None"
                        Select Case TrackMode.TrackType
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
                        Select Case TrackMode.TrackType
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
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword"
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                End Select

                ' Reached for any AuthType other than "None", "Device" and "Server", such as an
                ' empty string.
                Return EAuthMode.ErrorMode
            End Get
        End Property
        ''' <summary>
        ''' Derives the track mode from SimpleAuthenticateMode, so it depends on both strings.
        ''' UserAuth and ErrorMode give None, while UserAuthAndTrack and TrackAccount give Account.
        ''' For example, "Server"+"OnWithUserAuthentication" becomes UserAuthAndTrack and then
        ''' Account.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                Select Case SimpleAuthenticateMode()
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
                    Case EAuthModeSimple.ErrorMode
                        Return ETrackModeSimple.None
                End Select

                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Same pair analysis as AuthenticateMode, but coarser: Device and Server give the same
        ''' result, and "AccountPassword" and "OnWithUserAuthentication" both count as
        ''' UserAuthAndTrack. So "Device"+"AccountPassword" and "Server"+"OnWithUserAuthentication"
        ''' come out equal here.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get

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
                            Case Else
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
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                End Select

                Return EAuthModeSimple.ErrorMode
            End Get
        End Property


        ''' <summary>
        ''' target must not be Nothing. Returns True when both strings match exactly. It also
        ''' returns True when both sides authenticate and both track by "AccountPassword" or
        ''' "OnWithUserAuthentication", even across Device and Server.
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) Then
                If TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                    Return True
                End If
            End If

            ' "Device"+"AccountPassword" against "Server"+"OnWithUserAuthentication" passes this
            ' second test and returns True. "Device"+"None" against "Server"+"None" fails both
            ' tests and returns False.
            If AuthMode.AuthType.Equals("None") = False Then
                If TrackMode.TrackType.Equals("AccountPassword") OrElse TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If target.AuthMode.AuthType.Equals("None") = False Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Compares only the coarse modes, so "Device"+"None" and "Server"+"None" match here even
        ''' though IsSameAuthMode says False. Two pairs that both map to ErrorMode also match.
        ''' </summary>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean

            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                'Simpleモードが一致する場合のみ
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Both error states count. Any other flag, including the default Registered, gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Only Modified counts as edited. Error states are reported by IsError instead.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function
    End Class
End Namespace

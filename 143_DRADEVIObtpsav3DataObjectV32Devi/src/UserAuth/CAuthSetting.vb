' Holds one device's user-authentication and tracking configuration as an XML-serializable object:
' four sub-settings plus an edit flag. Copy and Equals pass member by member to the sub-objects'
' own Copy and Equals, so copies and comparisons reach every nested setting. The XmlIgnore
' properties in the Error region derive modes only from the pair AuthMode.AuthType and
' TrackMode.TrackType. TrackWithAuthentication is the only one of them that writes back, and it
' does so by changing TrackType. SimpleTrackMode is computed from SimpleAuthenticateMode, and
' IsSameAuthModeForDetailWrite compares two settings by that simplified mode.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
    Public Class CAuthSetting

#Region "<< 変数 >>"
        ''' <summary>
        ''' Starts as Registered, unlike CTrackInfo, which starts as NotRegistered. IsError and
        ''' IsEdited read only this flag, and Equals ignores it, so two settings that differ only in
        ''' edit state still compare equal.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' The sub-settings are created with the object, so a fresh instance can be copied,
        ''' compared or mapped to a mode without first assigning these properties.
        ''' </summary>
        Private myCommonMode As New CCommonMode
        Private myAuthMode As New CAuthMode
        Private myTrackMode As New CTrackMode
        Private myPublicUserSetting As New CAuthUserSetting
#End Region

#Region "<< プロパティ >>"
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As CCommonMode)
                myCommonMode = Value
            End Set
        End Property

        Public Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As CAuthMode)
                myAuthMode = Value
            End Set
        End Property

        Public Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As CTrackMode)
                myTrackMode = Value
            End Set
        End Property

        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property

#End Region

#Region "<< コンストラクタ >>"
        ''' <summary>
        ''' A public parameterless constructor lets XmlSerializer create the object before it fills
        ''' the public read/write properties.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "<< Copy >>"
        ''' <summary>
        ''' EditFlag is copied by value, and each sub-setting is cloned through its own Copy.
        ''' Changing the copy's nested settings therefore leaves this instance's nested settings as
        ''' they were.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            Dim objNew As New CAuthSetting
            With objNew
                .EditFlag = Me.EditFlag
                .CommonMode = CommonMode.Copy
                .AuthMode = AuthMode.Copy
                .TrackMode = TrackMode.Copy
                .PublicUserSetting = PublicUserSetting.Copy
            End With
            Return objNew
        End Function
#End Region

#Region "<< 比較 >>"
        ''' <summary>
        ''' Compares the four sub-settings in order and returns False at the first difference;
        ''' EditFlag is not compared. The objInfo argument must not be Nothing, because its members
        ''' are read directly. A call through a variable typed Object binds to Object.Equals instead
        ''' of this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            With objInfo
                If Not Me.CommonMode.Equals(.CommonMode) Then Return False
                If Not Me.AuthMode.Equals(.AuthMode) Then Return False
                If Not Me.TrackMode.Equals(.TrackMode) Then Return False
                If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "<< Error >>"
        ''' <summary>
        ''' Shows tracking-with-authentication as the string "True" or "False". The getter always
        ''' reports "False" when AuthType is "None". Otherwise it reports "True" only for TrackType
        ''' "OnWithUserAuthentication".
        ''' </summary>
        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                If AuthMode.AuthType.Equals("None") Then Return Boolean.FalseString
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") Then Return Boolean.TrueString
                Return Boolean.FalseString
            End Get
            Set(ByVal Value As String)
                ' The setter does nothing unless authentication is on and tracking is already an
                ' account-based type. For example, with AuthType "Device" and TrackType
                ' "Password", setting "True" leaves TrackType as "Password".
                If AuthMode.AuthType.Equals("None") OrElse _
                   TrackMode.TrackType.Equals("None") OrElse _
                   TrackMode.TrackType.Equals("Password") Then Exit Property
                ' Convert.ToBoolean accepts "True" or "False" in any letter case and throws
                ' FormatException for other text. A True value selects the authentication-linked
                ' track type; False falls back to plain "AccountPassword".
                If Convert.ToBoolean(Value) Then
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool parses the "True" or "False" text returned by TrackWithAuthentication, so
                ' this is the same answer as a Boolean.
                Return CBool(TrackWithAuthentication)
            End Get
        End Property

        ''' <summary>
        ''' Maps the AuthType/TrackType pair to one detailed mode, and any pair with no case gives
        ''' ErrorMode. For example, "Server" with "OnWithUserAuthentication" gives ServerTrackWith.
        ''' "None" with "OnWithUserAuthentication" gives ErrorMode, because linked tracking needs
        ''' authentication.
        ''' </summary>
        <XmlIgnore()> _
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
                            ' Password-only tracking is valid only when AuthType is "None". Under
                            ' Device or Server authentication it is reported as ErrorMode.
                            Case Else 'Case "Password", Else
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
                            Case Else 'Case "Password", Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' TrackType is not checked here, so every MiddleServer setting maps to
                    ' MiddleServer whatever its tracking value is.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Derived from SimpleAuthenticateMode rather than read from TrackType directly. As a
        ''' result, both ErrorMode and plain UserAuth report no tracking. For example, "Device" with
        ''' "OnWithUserAuthentication" is UserAuthAndTrack, which reports Account.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                Dim tmp As EAuthModeSimple = Me.SimpleAuthenticateMode
                Select Case tmp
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
        ''' Uses the same pair table as AuthenticateMode, except that Device and Server merge into
        ''' UserAuth. In the same way, "AccountPassword" and "OnWithUserAuthentication" merge into
        ''' UserAuthAndTrack. So "Device"/"None" and "Server"/"None" both give UserAuth.
        ''' </summary>
        <XmlIgnore()> _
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
                            Case Else 'Case "Password", Else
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
                            Case Else 'Case "Password", Else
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
        ''' Returns True when both strings match exactly, or when both settings fall in the
        ''' account-tracking group checked below. Matching is case-sensitive, because String.Equals
        ''' compares ordinally.
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                Return True
            End If
            ' This instance must use Device or Server-style authentication (not "None" or
            ' "MiddleServer") with account-based tracking. The target only needs an AuthType other
            ' than "None" and account-based tracking. For example, Device/AccountPassword against
            ' Server/OnWithUserAuthentication returns True. Note that And here evaluates both of
            ' its operands.
            If Not Me.AuthMode.AuthType.Equals("None") And Not Me.AuthMode.AuthType.Equals("MiddleServer") Then
                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If Not target.AuthMode.AuthType.Equals("None") Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' This is looser than IsSameAuthMode: Device/None and Server/None both simplify to
        ''' UserAuth and so count as the same. Two ErrorMode settings also count as the same here.
        ''' </summary>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The simplified mode set that SimpleAuthenticateMode returns; Device and Server are not
        ''' told apart.
        ''' </summary>
        Public Enum EAuthModeSimple
            [None]
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

        Public Enum EAuthMode
            [None]              'AuthMode:None TrackMode:None
            Device              'AuthMode:Device TrackMode:None
            Server              'AuthMode:Server TrackMode:None
            DeviceTrack         'AuthMode:Device TrackMode:AccountPassword
            DeviceTrackWith     'AuthMode:Device TrackMode:OnWithUserAuthentication
            ServerTrack         'AuthMode:Server TrackMode:AccountPassword
            ServerTrackWith     'AuthMode:Server TrackMode:OnWithUserAuthentication
            TrackAccount        'AuthMode:None TrackMode:AccountPassword
            TrackPasswordOnly   'AuthMode:None TrackMode:Password
            MiddleServer        'AuthMode:MiddleServer
            ErrorMode           'AuthMode:Other
        End Enum

        ''' <summary>
        ''' The tracking view that SimpleTrackMode gives; MiddleServer and error states show as None
        ''' there.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

#End Region

#Region "<< Check >>"
        ''' <summary>
        ''' Both OnError and OnErrorDuplicate count as errors; every other edit flag does not.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts as edited. Unlike CTrackInfo.IsEdited, Appended and Deleted do not.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region
    End Class
End Namespace

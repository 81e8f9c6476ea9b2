' Bundles a device's authentication settings (common mode, authentication type, tracking type and
' public-user setting) with an edit flag. From the AuthMode.AuthType and TrackMode.TrackType
' strings it derives the combined modes that callers switch on. The derived properties are
' XmlIgnore, so only the stored parts serialize, and each derived value is recomputed from the two
' strings on every read. Copy deep-copies each part and Equals compares them part by part.
' IsSameAuthMode and IsSameAuthModeForDetailWrite each decide, by their own rule, whether two
' settings count as the same mode.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace UserAuth
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
Public Class CAuthSetting

#Region "enum"
    ''' <summary>
    ''' Simplified mode in which Device and Server authentication collapse to UserAuth or
    ''' UserAuthAndTrack; SimpleAuthenticateMode yields only the values 0 to 6.
    ''' </summary>
    Public Enum EAuthModeSimple As Integer
        None
        UserAuth
        UserAuthAndTrack
        TrackAccount
        TrackPasswordOnly
        MiddleServer
        ErrorMode
        ''' <summary>
        ''' NoUseAuth and UNKNOWN are aliases with the values of None (0) and ErrorMode (6), so
        ''' comparing or switching on them matches those members.
        ''' </summary>
        NoUseAuth = None
        UNKNOWN = ErrorMode
        ''' <summary>
        ''' Numbering resumes after the alias UNKNOWN = 6, so ICCard is 7 and the members after it
        ''' run 8 to 12, ending at ADV_SM.
        ''' </summary>
        ICCard
        K1
        K2
        C1
        C2
        ' The server mode of bulk maintenance (004), which reads no tracks from it
        ADV_SM
    End Enum
    ''' <summary>
    ''' Full mode from AuthenticateMode, keeping Device and Server apart and separating plain
    ''' tracking (…Track) from tracking tied to user authentication (…TrackWith); AuthenticateMode
    ''' never returns USER_AND_TRACK.
    ''' </summary>
    Public Enum EAuthMode As Integer
        None
        Device
        Server
        DeviceTrack
        DeviceTrackWith
        ServerTrack
        ServerTrackWith
        TrackAccount
        TrackPasswordOnly
        MiddleServer 'No Display Button
        ErrorMode
        USER_AND_TRACK
    End Enum
    ''' <summary>
    ''' Tracking type from SimpleTrackMode; NO_TRACK_AUTH is an alias of None, both 0.
    ''' </summary>
    Public Enum ETrackModeSimple As Integer
        None
        Account
        Password
        NO_TRACK_AUTH = None
    End Enum
#End Region

#Region "Constructor"
    Public Sub New()

    End Sub
#End Region


#Region "Property"
    ''' <summary>
    ''' A new setting starts as Registered; IsError and IsEdited read only this field, and Equals
    ''' ignores it.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Every part starts as a new instance, so the getters return objects rather than Nothing
    ''' unless a caller assigns Nothing.
    ''' </summary>
    Private myCommonMode As UserAuth.Parameter.CCommonMode = New UserAuth.Parameter.CCommonMode
    Public Property CommonMode() As UserAuth.Parameter.CCommonMode
        Get
            Return myCommonMode
        End Get
        Set(ByVal value As UserAuth.Parameter.CCommonMode)
            myCommonMode = value
        End Set
    End Property

    Private myAuthMode As UserAuth.Parameter.CAuthMode = New UserAuth.Parameter.CAuthMode
    Public Property AuthMode() As UserAuth.Parameter.CAuthMode
        Get
            Return myAuthMode
        End Get
        Set(ByVal Value As UserAuth.Parameter.CAuthMode)
            myAuthMode = Value
        End Set
    End Property

    Private myTrackMode As UserAuth.Parameter.CTrackMode = New UserAuth.Parameter.CTrackMode
    Public Property TrackMode() As UserAuth.Parameter.CTrackMode
        Get
            Return myTrackMode
        End Get
        Set(ByVal Value As UserAuth.Parameter.CTrackMode)
            myTrackMode = Value
        End Set
    End Property

    Private myPublicUserSetting As UserAuth.Parameter.CAuthUserSetting = New UserAuth.Parameter.CAuthUserSetting
    Public Property PublicUserSetting() As UserAuth.Parameter.CAuthUserSetting
        Get
            Return myPublicUserSetting
        End Get
        Set(ByVal Value As UserAuth.Parameter.CAuthUserSetting)
            myPublicUserSetting = Value
        End Set
    End Property
#End Region


#Region "CopyMethod"
    ''' <summary>
    ''' Each part gets the result of its own Copy instead of sharing this instance's reference;
    ''' EditFlag is an enum and copies by value.
    ''' </summary>
    Public Function Copy() As CAuthSetting
        Dim [myClass] As New CAuthSetting

        With [myClass]
            .EditFlag = Me.EditFlag
            .CommonMode = Me.CommonMode.Copy()
            .AuthMode = Me.AuthMode.Copy()
            .TrackMode = Me.TrackMode.Copy()
            .PublicUserSetting = Me.PublicUserSetting.Copy()
        End With

        Return [myClass]
    End Function
#End Region

#Region "EqualsMethod"
    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean

        ' EditFlag is not compared, so a Modified and a Registered setting with equal parts are
        ' equal; a Nothing objInfo throws on .CommonMode.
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
            If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                Return False
            End If
        End With

        Return True

    End Function
#End Region

#Region "Intermediate Properties"
    ''' <summary>
    ''' Exposes "True"/"False" text for whether tracking is tied to user authentication; with
    ''' AuthType "None" it reads "False" whatever the track type.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property TrackWithAuthentication() As String
        Get
            If Me.AuthMode.AuthType.Equals("None") Then
                Return Boolean.FalseString
            End If

            ' Any other TrackType, including "AccountPassword", reads as "False".
            If Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                Return Boolean.TrueString
            Else
                Return Boolean.FalseString
            End If
        End Get
        Set(ByVal value As String)
            '対象項目が表示されていなければ何もしない
            If Me.AuthMode.AuthType.Equals("None") Then
                Exit Property
            End If
            ' The setter changes nothing unless AuthType is not "None" and the track type is
            ' neither "None" nor "Password"; e.g. Device with "AccountPassword" set to "True"
            ' becomes "OnWithUserAuthentication".
            If Me.TrackMode.TrackType.Equals("None") Then
                Exit Property
            End If
            If Me.TrackMode.TrackType.Equals("Password") Then
                Exit Property
            End If

            ' Convert.ToBoolean accepts "True"/"False" in any case, gives False for Nothing and
            ' throws FormatException on other text; False switches the track type back to plain
            ' "AccountPassword".
            If (Convert.ToBoolean(value) = True) Then
                Me.TrackMode.TrackType = "OnWithUserAuthentication"
            Else
                Me.TrackMode.TrackType = "AccountPassword"
            End If
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsTrackWithAuthentication() As Boolean
        Get
            ' CBool of the getter's "True"/"False" text.
            Return CBool(TrackWithAuthentication)
        End Get
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property AuthenticateMode() As EAuthMode
        Get
            ' Pairs the two strings into one mode; a track type that does not fit its
            ' authentication type, such as "Password" under "Device" or "OnWithUserAuthentication"
            ' under "None", yields ErrorMode, as does any unknown AuthType.
            Select Case AuthMode.AuthType
                Case "None" 'Not Need On Web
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
                    Exit Select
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
                    Exit Select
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
                    Exit Select
                ' The track type is not consulted for MiddleServer.
                Case "MiddleServer" 'No Display Button
                    Return EAuthMode.MiddleServer
                Case Else
                    Return EAuthMode.ErrorMode
            End Select
        End Get
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
        Get
            ' Derived from SimpleAuthenticateMode, so under user authentication both
            ' "AccountPassword" and "OnWithUserAuthentication" give Account; MiddleServer has no
            ' case, so the getter returns the enum's default 0, which is None.
            Dim myAuthMode As EAuthModeSimple = Me.SimpleAuthenticateMode
            Select Case myAuthMode
                Case EAuthModeSimple.None
                    Return ETrackModeSimple.None
                Case EAuthModeSimple.ErrorMode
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

    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
        Get
            ' Same decision table as AuthenticateMode except that Device and Server merge:
            ' Device/"None" and Server/"None" both give UserAuth, and either tracking kind under
            ' them gives UserAuthAndTrack.
            Select Case AuthMode.AuthType
                Case "None" 'Not Need On Web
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
                    Exit Select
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
                    Exit Select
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
                    Exit Select
                Case "MiddleServer" 'No Display Button
                    Return EAuthModeSimple.MiddleServer
                Case Else
                    Return EAuthModeSimple.ErrorMode
            End Select
        End Get
    End Property

#End Region
    ''' <summary>
    ''' An exact match on both strings is tested first; failing that, two settings still match when
    ''' this one has an AuthType other than "None" and "MiddleServer" with tracking on, and the
    ''' target has an AuthType other than "None" with tracking on. For example,
    ''' Device/"AccountPassword" against Device/"OnWithUserAuthentication" gives True.
    ''' </summary>
    Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
        If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
            Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
            Return True
        End If

        '2015/08/10
        '[Track]の状態は[Auth]の状態に依存するため、
        '[Auth]の状態が変化しさえしなければ[OK]とする
        If Me.AuthMode.AuthType.Equals("None") = False And _
            Me.AuthMode.AuthType.Equals("MiddleServer") = False Then
            If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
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
    ''' Compares only the simple modes: Server/"None" and Device/"None" both map to UserAuth and
    ''' count as the same, while Device/"None" against Device/"AccountPassword" (UserAuth against
    ''' UserAuthAndTrack) does not.
    ''' </summary>
    Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
        If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Both error flags count; any other flag, including Modified, is not an error.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Only Modified counts; Registered, the starting value, and the error flags do not.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
End Class
End Namespace

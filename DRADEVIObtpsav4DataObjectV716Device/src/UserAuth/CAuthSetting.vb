' Gathers the device's whole user-authentication configuration: edit-state flags, the
' authentication and track modes, and a set of child setting objects that are each created at
' declaration. Copy clones every child through its own Copy and carries over all flags. Equals and
' CompareWithout_AssignedAuthUser compare only the settings and never the flags. The mode
' properties turn AuthMode.AuthType and TrackMode.TrackType into enum values at three levels of
' detail, with MiddleServerUse "On" overriding both. IsSameAuthMode, the Is... mode checks and
' IsSameAuthModeForDetailWrite build on those values. Five EEditFlag fields record per-area errors
' and pending edits, queried through paired Is...Error and Is...Edited functions.
Imports DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' AuthSetting
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting

#Region "Property"
        ''' <summary>
        ''' Every flag starts as Registered, which both the error test and the edited test report as
        ''' False. Only ReadError or WriteError count as an error, and only NotRegistered counts as
        ''' edited.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' Public notation update flag [R/W]
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' Assigning to the property name sets the getter's return value.
                EditFlag = Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Child settings are created at declaration, so Copy, Equals and the mode properties can
        ''' call through them on a new instance without Nothing checks. Setting one of them to
        ''' Nothing would make those calls fail.
        ''' </summary>
        Private myCommonMode As New CCommonMode()
        ''' <summary>
        ''' CommonMode [R/W]
        ''' </summary>
        Public Property CommonMode() As CCommonMode
            Get
                CommonMode = Me.myCommonMode
            End Get
            Set(ByVal value As CCommonMode)
                Me.myCommonMode = value
            End Set
        End Property

        ''' <summary>
        ''' AuthMode supplies AuthType and MiddleServerUse, which the mode properties read as
        ''' ordinal strings such as "Device" or "On".
        ''' </summary>
        Private myAuthMode As New CAuthMode()
        ''' <summary>
        ''' AuthMode(Authentication)
        ''' </summary>
        Public Property AuthMode() As CAuthMode
            Get
                AuthMode = Me.myAuthMode
            End Get
            Set(ByVal value As CAuthMode)
                Me.myAuthMode = value
            End Set
        End Property

        ''' <summary>
        ''' TrackMode supplies TrackType, which the mode properties pair with AuthType. The
        ''' TrackWithAuthentication setter can rewrite it.
        ''' </summary>
        Private myTrackMode As New CTrackMode()
        ''' <summary>
        ''' TrackMode(Track)
        ''' </summary>
        Public Property TrackMode() As CTrackMode
            Get
                TrackMode = Me.myTrackMode
            End Get
            Set(ByVal value As CTrackMode)
                Me.myTrackMode = value
            End Set
        End Property

        Private myPublicUserSetting As New CAuthUserSetting()
        ''' <summary>
        ''' Public user setting
        ''' </summary>
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                PublicUserSetting = Me.myPublicUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                Me.myPublicUserSetting = value
            End Set
        End Property

        Private myUserAndTrack As New CUserAndTrack()
        ''' <summary>
        ''' UserAndTrack
        ''' </summary>
        Public Property UserAndTrack() As CUserAndTrack
            Get
                UserAndTrack = Me.myUserAndTrack
            End Get
            Set(ByVal value As CUserAndTrack)
                Me.myUserAndTrack = value
            End Set
        End Property

        Private myAuthAndPrintSetting As New CAuthAndPrintSetting()
        ''' <summary>
        ''' PrintSetting
        ''' </summary>
        Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Get
                AuthAndPrintSetting = Me.myAuthAndPrintSetting
            End Get
            Set(ByVal value As CAuthAndPrintSetting)
                Me.myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' BoxOperation holds one of these two strings and starts as Public. Equals compares it
        ''' with ordinal String.Equals, so a differently cased value counts as a change.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"
        Private myBoxOperation As String = BoxOperation_Public
        ''' <summary>
        ''' BoxOperation [R/W]
        ''' </summary>
        Public Property BoxOperation() As String
            Get
                BoxOperation = Me.myBoxOperation
            End Get
            Set(ByVal Value As String)
                Me.myBoxOperation = Value
            End Set
        End Property

        Private myPrintEasyAuthentication As New CPrintEasyAuthentication()
        ''' <summary>
        ''' PrintEasyAuthentication
        ''' </summary>
        Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
            Get
                PrintEasyAuthentication = Me.myPrintEasyAuthentication
            End Get
            Set(ByVal value As CPrintEasyAuthentication)
                Me.myPrintEasyAuthentication = value
            End Set
        End Property

        Private myAuthDataSearch As New CAuthDataSearch()
        ''' <summary>
        ''' AuthDataSearch
        ''' </summary>
        Public Property AuthDataSearch() As CAuthDataSearch
            Get
                AuthDataSearch = Me.myAuthDataSearch
            End Get
            Set(ByVal value As CAuthDataSearch)
                Me.myAuthDataSearch = value
            End Set
        End Property

        Private myStrengthenAuthSetting As New CStrengthenAuthSetting()
        ''' <summary>
        ''' StrengthenAuthSetting
        ''' </summary>
        Public Property StrengthenAuthSetting() As CStrengthenAuthSetting
            Get
                StrengthenAuthSetting = Me.myStrengthenAuthSetting
            End Get
            Set(ByVal value As CStrengthenAuthSetting)
                Me.myStrengthenAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ServerEditFlag is serialized like EditFlag. The next three flags and
        ''' JobExecutionEditFlag carry XmlIgnore, so after an XML round trip they are back to
        ''' Registered.
        ''' </summary>
        Private myServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' ServerEditFlag [R/W]
        ''' </summary>
        Public Property ServerEditFlag() As CEnumDefine.EEditFlag
            Get
                ServerEditFlag = Me.myServerEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myServerEditFlag = Value
            End Set
        End Property

        Private myServerDetailEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' ServerDetailEditFlag [R/W]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDetailEditFlag() As CEnumDefine.EEditFlag
            Get
                ServerDetailEditFlag = Me.myServerDetailEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myServerDetailEditFlag = Value
            End Set
        End Property

        Private myServerDownEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' ServerDownEditFlag [R/W]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property ServerDownEditFlag() As CEnumDefine.EEditFlag
            Get
                ServerDownEditFlag = Me.myServerDownEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myServerDownEditFlag = Value
            End Set
        End Property

        Private myExtensionServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' ExtensionServerEditFlag [R/W]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property ExtensionServerEditFlag() As CEnumDefine.EEditFlag
            Get
                ExtensionServerEditFlag = Me.myExtensionServerEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myExtensionServerEditFlag = Value
            End Set
        End Property


        Private myJobExecutionEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' New JobExecutionEditFlag
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property JobExecutionEditFlag() As CEnumDefine.EEditFlag
            Get
                JobExecutionEditFlag = Me.myJobExecutionEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myJobExecutionEditFlag = Value
            End Set
        End Property

        Private myServerGroupSetting As New CServerGroupSetting()
        ''' <summary>
        ''' ServerGroupSetting
        ''' </summary>
        Public Property ServerGroupSetting() As CServerGroupSetting
            Get
                ServerGroupSetting = Me.myServerGroupSetting
            End Get
            Set(ByVal value As CServerGroupSetting)
                Me.myServerGroupSetting = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

#Region "Copy"
        ''' <summary>
        ''' Object copy
        ''' </summary>
        Public Function Copy() As CAuthSetting
            ' The constructor builds default children, and the assignments below replace them at
            ' once with clones.
            Dim objCopy As New CAuthSetting()

            ' Edit flags are enum values and are copied by value; each child object goes through
            ' its own Copy.
            objCopy.EditFlag = Me.EditFlag
            objCopy.CommonMode = Me.CommonMode.Copy()
            objCopy.AuthMode = Me.AuthMode.Copy()
            objCopy.TrackMode = Me.TrackMode.Copy()
            objCopy.PublicUserSetting = Me.PublicUserSetting.Copy()
            objCopy.UserAndTrack = Me.UserAndTrack.Copy()
            objCopy.AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
            objCopy.BoxOperation = Me.BoxOperation
            objCopy.PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy()
            objCopy.AuthDataSearch = Me.AuthDataSearch.Copy()
            objCopy.StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy()
            ' All five flags are copied, including those marked XmlIgnore. A clone therefore keeps
            ' per-area error and edit states that serialization would drop.
            objCopy.ServerEditFlag = Me.ServerEditFlag
            objCopy.ServerDetailEditFlag = Me.ServerDetailEditFlag
            objCopy.ServerDownEditFlag = Me.ServerDownEditFlag
            objCopy.ExtensionServerEditFlag = Me.ExtensionServerEditFlag
            objCopy.JobExecutionEditFlag = Me.JobExecutionEditFlag
            objCopy.ServerGroupSetting = Me.ServerGroupSetting.Copy()

            Return objCopy
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Compare objects (Common to All)
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Each block returns False at the first difference. No edit flag is compared, so two
            ' settings that differ only in error or edit state are equal here. objInfo must not be
            ' Nothing.
            Dim objTarget As CAuthSetting = objInfo

            If Not (Me.CommonMode.Equals(objTarget.CommonMode)) Then
                Return False
            End If

            If Not (Me.AuthMode.Equals(objTarget.AuthMode)) Then
                Return False
            End If

            If Not (Me.TrackMode.Equals(objTarget.TrackMode)) Then
                Return False
            End If


            ' PublicUserSetting counts only when this side has public-user mode on and the
            ' target's AuthType is Device, DeviceAndServer or DeviceAndExtServer. With a target
            ' AuthType of "Server", for example, differing public-user settings are ignored.
            If Me.AuthMode.IsPublicUser Then
                If objTarget.AuthMode.AuthType = "Device" OrElse _
                    objTarget.AuthMode.AuthType = "DeviceAndServer" OrElse _
                    objTarget.AuthMode.AuthType = "DeviceAndExtServer" Then
                    If Not (Me.PublicUserSetting.Equals(objTarget.PublicUserSetting)) Then
                        Return False
                    End If
                End If
            End If


            If Not (Me.UserAndTrack.Equals(objTarget.UserAndTrack)) Then
                Return False
            End If

            If Not (Me.AuthAndPrintSetting.Equals(objTarget.AuthAndPrintSetting)) Then
                Return False
            End If

            If Not (Me.BoxOperation.Equals(objTarget.BoxOperation)) Then
                Return False
            End If

            If Not (Me.PrintEasyAuthentication.Equals(objTarget.PrintEasyAuthentication)) Then
                Return False
            End If

            If Not (Me.AuthDataSearch.Equals(objTarget.AuthDataSearch)) Then
                Return False
            End If

            If Not (Me.StrengthenAuthSetting.Equals(objTarget.StrengthenAuthSetting)) Then
                Return False
            End If

            If Not (Me.ServerGroupSetting.Equals(objTarget.ServerGroupSetting)) Then
                Return False
            End If

            ' Clearing the local reference changes neither objInfo nor the result.
            objTarget = Nothing

            Return True
        End Function
#End Region

#Region "Property Check"
        ''' <summary>
        ''' Track with authentication [R/W]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Returns the strings "True" or "False" rather than a Boolean. Authentication
                ' "None" always gives "False"; otherwise OnWithUserAuthentication or UserSelect
                ' gives "True", and any other track type gives "False".
                If Me.AuthMode.AuthType.Equals("None") Then
                    Return System.Boolean.FalseString
                ElseIf Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                    Me.TrackMode.TrackType.Equals("UserSelect") Then
                    Return System.Boolean.TrueString
                Else
                    Return System.Boolean.FalseString
                End If
            End Get
            Set(ByVal Value As String)
                ' The setter acts only when authentication is not None and the track type is
                ' neither None nor Password; otherwise Value is ignored. For example, Device with
                ' UserSelect and Value "False" becomes AccountPassword, while the same Value under
                ' AuthType None changes nothing.
                If Not (Me.AuthMode.AuthType.Equals("None")) Then
                    If Not (Me.TrackMode.TrackType.Equals("None")) Then
                        If Not (Me.TrackMode.TrackType.Equals("Password")) Then
                            ' Convert.ToBoolean parses "True" or "False" in any letter case and
                            ' returns False for Nothing. Any other text throws FormatException
                            ' before TrackType is touched.
                            If System.Convert.ToBoolean(Value) Then
                                ' After "True", the getter reports "True" because
                                ' OnWithUserAuthentication is one of its accepted types. After
                                ' "False" it reports "False".
                                Me.TrackMode.TrackType = "OnWithUserAuthentication"
                            Else
                                Me.TrackMode.TrackType = "AccountPassword"
                            End If
                        End If
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Track with authentication (Boolean Type)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' The string from TrackWithAuthentication is converted implicitly to Boolean, so
                ' "True" gives True and "False" gives False.
                Return Me.TrackWithAuthentication
            End Get
        End Property

        ''' <summary>
        ''' Authentication Mode(InternalType) [R/O]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackMode() As Boolean
            Get
                ' True for the eight internal modes that include tracking: device, server or
                ' combined authentication with tracking, plus tracking without authentication.
                ' None, Device, Server, DeviceServer, MiddleServer and ErrorMode give False.
                Select Case Me.AuthenticateMode
                    Case EAuthMode.DeviceTrack
                        Return True
                    Case EAuthMode.DeviceTrackWith
                        Return True
                    Case EAuthMode.ServerTrack
                        Return True
                    Case EAuthMode.ServerTrackWith
                        Return True
                    Case EAuthMode.TrackAccount
                        Return True
                    Case EAuthMode.TrackPasswordOnly
                        Return True
                    Case EAuthMode.DeviceServerTrack
                        Return True
                    Case EAuthMode.DeviceServerTrackWith
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property
        ''' <summary>
        ''' Authentication Mode(SimpleType) [R/O]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsUserAndTrackMode() As Boolean
            Get
                ' Through SimpleAuthenticateMode this is True when AuthType is Device, Server,
                ' DeviceAndServer or DeviceAndExtServer, TrackType is AccountPassword,
                ' OnWithUserAuthentication or UserSelect, and MiddleServerUse is not "On".
                Select Case Me.SimpleAuthenticateMode
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Authentication Mode(SimpleType) [R/O]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsUserMode() As Boolean
            Get
                ' True for the same four AuthTypes with TrackType "None" and MiddleServerUse not
                ' "On". IsUserAndTrackMode and this property are never both True.
                Select Case Me.SimpleAuthenticateMode
                    Case EAuthModeSimple.UserAuth
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Authentication Mode(InternalType) [R/O]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse "On" takes precedence, giving MiddleServer whatever AuthType and
                ' TrackType hold.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthMode.MiddleServer
                End If

                ' Each AuthType branches on TrackType, and AccountPassword and UserSelect both map
                ' to the plain track mode. For example, "Server" with "OnWithUserAuthentication"
                ' gives ServerTrackWith, and "Device" with "UserSelect" gives DeviceTrack.
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.TrackAccount
                            ' Password is accepted only without user authentication. Under Device,
                            ' Server or the combined types it falls to ErrorMode.
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                ' OnWithUserAuthentication is not accepted without authentication,
                                ' so "None" paired with it gives ErrorMode.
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

                    ' DeviceAndServer and DeviceAndExtServer produce the same three internal
                    ' modes, so callers of this property cannot tell them apart.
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

                    ' An AuthType of MiddleServer gives MiddleServer whatever the track type, just
                    ' as MiddleServerUse "On" does.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    ' Any other AuthType, including Nothing or an empty string, gives ErrorMode.
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Track Type(SimpleType) [R/O]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get

                ' Reduces the simple mode to a track kind: user authentication with tracking
                ' counts as account tracking, and ErrorMode counts as no tracking. MiddleServer
                ' matches no case, so the getter ends without Return and yields the enum default,
                ' None.
                Select Case Me.SimpleAuthenticateMode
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
        ''' Authentication Mode(SimpleType) [R/O]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Checks run in the same order as AuthenticateMode, but the mapping differs.
                ' UserSelect without authentication gives ErrorMode here, whereas AuthenticateMode
                ' gives TrackAccount.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple.MiddleServer
                End If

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

                    ' With user authentication, every accepted track type collapses to
                    ' UserAuthAndTrack and the server kind is dropped. For example, Device with
                    ' "None" and DeviceAndExtServer with "None" both give UserAuth.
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
        '''  Authentication Mode(MideVan SimpleType) [R/O]ver.10
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                ' Keeps the server kind that SimpleAuthenticateMode drops. Device gives UserAuth
                ' or UserAuthAndTrack, and Server gives Server or TrackAndServer. DeviceAndServer
                ' gives UserAuthAndServer or UserAuthAndTrackAndServer, and DeviceAndExtServer
                ' gives the matching ExtServer pair.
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
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                ' Here a server-only AuthType gives Server, not UserAuth. Server
                                ' with AccountPassword likewise gives TrackAndServer, where
                                ' SimpleAuthenticateMode gives UserAuthAndTrack.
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
        ''' Auth Mode Comparison (without working ServerType dependency item)
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' Identical AuthType, TrackType and MiddleServerUse always count as the same mode.
            ' Server details such as ServerSetting are left to IsSameServerSetting.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
                Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                Return True
            End If

            ' Otherwise this side must use user authentication: AuthType is neither None nor
            ' MiddleServer, and MiddleServerUse is not "On". Because And does not short-circuit,
            ' all three tests are evaluated.
            If Not Me.AuthMode.AuthType.Equals("None") And _
            Not Me.AuthMode.AuthType.Equals("MiddleServer") And _
            Not Me.AuthMode.MiddleServerUse.Equals("On") Then

                ' AccountPassword and OnWithUserAuthentication are then interchangeable across
                ' authenticated AuthTypes. For example, Device with AccountPassword against Server
                ' with OnWithUserAuthentication returns True. The target's MiddleServerUse and
                ' AuthType MiddleServer are not checked on this path.
                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If Not target.AuthMode.AuthType.Equals("None") Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If
                    End If
                End If

            End If
            ' Every other pair, including any UserSelect or Password difference, is reported as a
            ' different mode.
            Return False
        End Function

        ''' <summary>
        ''' Compare the server settings
        ''' </summary>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            ' Compares the server-dependent parts of AuthMode: three ServerSetting members, then
            ' OverWriteUserInfo, AuthenticationCash and EnableHomeAddress. The first difference
            ' returns False, and AuthType and TrackType are not consulted.
            If Not (target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit)) Then
                Return False
            End If
            If Not (target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting)) Then
                Return False
            End If
            If Not (target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket)) Then
                Return False
            End If

            If Not (target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo)) Then
                Return False
            End If

            If Not (target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash)) Then
                Return False
            End If

            If Not (target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress)) Then
                Return False
            End If

            Return True
        End Function


        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            ' NoBalanceJobExecution is the only member checked for job-execution equality. target
            ' must not be Nothing.
            If Not (target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution)) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Simple Comparison of the Authentication Mode (detail investigation of whether there is a need tp send the details of the communication)
        ''' </summary>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Two settings match when they reduce to the same simple mode. Device with
            ' AccountPassword and Server with UserSelect both give UserAuthAndTrack, so the result
            ' is True even though their AuthTypes differ.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Auth Mode flag error
        ''' </summary>
        Public Function IsError() As Boolean
            ' Reads the field directly, so the result depends only on EditFlag and not on the
            ' child settings.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.ReadError, CEnumDefine.EEditFlag.WriteError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Auth Mode flag edited
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' NotRegistered is the only value treated as edited; Registered and both error values
            ' give False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Server setting flag error
        ''' </summary>
        Public Function IsServerError() As Boolean
            ' The same error test is applied to ServerEditFlag, and the pairs below repeat it for
            ' each remaining flag field.
            Select Case Me.myServerEditFlag
                Case CEnumDefine.EEditFlag.ReadError, CEnumDefine.EEditFlag.WriteError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Server setting flag edited
        ''' </summary>
        Public Function IsServerEdited() As Boolean
            ' An edit pending on the server flag is reported independently of EditFlag.
            Select Case Me.myServerEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Server setting (detail) flag error
        ''' </summary>
        Public Function IsServerDetailError() As Boolean
            ' ServerDetailEditFlag is not serialized, so after deserialization this returns False
            ' until the flag is set again.
            Select Case Me.myServerDetailEditFlag
                Case CEnumDefine.EEditFlag.ReadError, CEnumDefine.EEditFlag.WriteError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Server setting (detail) flag edited
        ''' </summary>
        Public Function IsServerDetailEdited() As Boolean
            ' This edited state is lost through XML but kept by Copy.
            Select Case Me.myServerDetailEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Server setting (download) flag error
        ''' </summary>
        Public Function IsServerDownError() As Boolean
            ' Like the detail flag, ServerDownEditFlag is excluded from XML and starts as
            ' Registered.
            Select Case Me.myServerDownEditFlag
                Case CEnumDefine.EEditFlag.ReadError, CEnumDefine.EEditFlag.WriteError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Server setting (download) flag edited
        ''' </summary>
        Public Function IsServerDownEdited() As Boolean
            ' NotRegistered on the download flag is the only value reported as edited.
            Select Case Me.myServerDownEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Job execution flag error
        ''' </summary>
        Public Function IsJobExecutionError() As Boolean
            ' The job-execution flag has its own error state, separate from the other flags.
            Select Case Me.myJobExecutionEditFlag
                Case CEnumDefine.EEditFlag.ReadError, CEnumDefine.EEditFlag.WriteError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Job execution flag edited
        ''' </summary>
        Public Function IsJobExecutionEdited() As Boolean

            ' This reads JobExecutionEditFlag only, whatever IsSameJobExecutionSetting reports.
            Select Case Me.myJobExecutionEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Extension server flag error
        ''' </summary>
        Public Function IsExtensionServerError() As Boolean
            ' ExtensionServerEditFlag has no counterpart among the comparison methods; only these
            ' two tests read it.
            Select Case Me.myExtensionServerEditFlag
                Case CEnumDefine.EEditFlag.ReadError, CEnumDefine.EEditFlag.WriteError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Extension server flag edited
        ''' </summary>
        Public Function IsExtensionServerEdited() As Boolean
            ' NotRegistered is the only value reported as edited for the extension server flag.
            Select Case Me.myExtensionServerEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Object Comparision except AssignedAuthUser [Y29/A847]
        ''' </summary>
        Public Overloads Function CompareWithout_AssignedAuthUser(ByVal objInfo As CAuthSetting) As Boolean
            ' Runs the same sequence as Equals, including the public-user condition, except that
            ' AuthMode is checked with its own CompareWithout_AssignedAuthUser instead of Equals.
            ' Edit flags are again ignored.
            Dim objTarget As CAuthSetting = objInfo

            If Not (Me.CommonMode.Equals(objTarget.CommonMode)) Then
                Return False
            End If

            If Not (Me.AuthMode.CompareWithout_AssignedAuthUser(objTarget.AuthMode)) Then
                Return False
            End If

            If Not (Me.TrackMode.Equals(objTarget.TrackMode)) Then
                Return False
            End If


            ' As in Equals, PublicUserSetting is compared only for a public-user source and a
            ' Device, DeviceAndServer or DeviceAndExtServer target.
            If Me.AuthMode.IsPublicUser Then
                If objTarget.AuthMode.AuthType = "Device" OrElse _
                    objTarget.AuthMode.AuthType = "DeviceAndServer" OrElse _
                    objTarget.AuthMode.AuthType = "DeviceAndExtServer" Then
                    If Not (Me.PublicUserSetting.Equals(objTarget.PublicUserSetting)) Then
                        Return False
                    End If
                End If
            End If

            If Not (Me.UserAndTrack.Equals(objTarget.UserAndTrack)) Then
                Return False
            End If

            If Not (Me.AuthAndPrintSetting.Equals(objTarget.AuthAndPrintSetting)) Then
                Return False
            End If

            If Not (Me.BoxOperation.Equals(objTarget.BoxOperation)) Then
                Return False
            End If

            If Not (Me.PrintEasyAuthentication.Equals(objTarget.PrintEasyAuthentication)) Then
                Return False
            End If

            If Not (Me.AuthDataSearch.Equals(objTarget.AuthDataSearch)) Then
                Return False
            End If

            If Not (Me.StrengthenAuthSetting.Equals(objTarget.StrengthenAuthSetting)) Then
                Return False
            End If

            If Not (Me.ServerGroupSetting.Equals(objTarget.ServerGroupSetting)) Then
                Return False
            End If

            objTarget = Nothing

            Return True
        End Function

        ''' <summary>
        ''' Authentication Mode(InternalType)
        ''' </summary>
        Public Enum EAuthMode
            ''' <summary>
            ''' Members are numbered implicitly from 0 in declaration order, so None is the default
            ''' value and ErrorMode, at 13, is the last.
            ''' </summary>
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

        ''' <summary>
        ''' Authentication Mode(SimpleType)
        ''' </summary>
        Public Enum EAuthModeSimple
            ''' <summary>
            ''' Values run from None at 0 to ErrorMode at 6. SimpleAuthenticateMode returns
            ''' ErrorMode for any AuthType and TrackType pair it does not recognize.
            ''' </summary>
            None                '! <1st modal tab [WarningNone]
            UserAuth            '! <1st modal tab [User Auth.]

            UserAuthAndTrack    '! <1st modal tab [User Auth. and Track]
            TrackAccount        '! <1st modal tab [Account Track]
            TrackPasswordOnly   '! <1st modal tab [Password Track]
            MiddleServer        '! <1st modal tab [MiddleServer] (4.0)

            ErrorMode
        End Enum


        ''' <summary>
        ''' Authentication Mode(MideVan SimpleType) ver.10
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan
            ''' <summary>
            ''' The first six members share names and values with EAuthModeSimple, from None at 0 to
            ''' MiddleServer at 5. ErrorMode is 12 here against 6 there, so the two types must not
            ''' be converted by number.
            ''' </summary>
            None                '! <1st modal tab [WarningNone]
            UserAuth            '! <1st modal tab [User Auth.]

            UserAuthAndTrack    '! <1st modal tab [User Auth. and Track]
            TrackAccount        '! <1st modal tab [Account Track]
            TrackPasswordOnly   '! <1st modal tab [Password Track]
            MiddleServer        '! <1st modal tab [MiddleServer] (4.0)
            Server              '! <1st modal tab [Server]       (4.0)

            TrackAndServer      '! <1st modal tab [Track and Server]      (4.0)
            UserAuthAndServer   '! <1st modal tab [User Auth. and Server] (4.0)

            UserAuthAndTrackAndServer    '! <1st modal tab [User Auth. and Track and Server] (4.0)

            UserAuthAndExtServer         '! <1st modal tab [User Auth. and ExtServer] (5.0)
            UserAuthAndTrackAndExtServer '! <1st modal tab [User Auth. and Track and ExtServer] (5.0)

            ErrorMode
        End Enum

        ''' <summary>
        ''' SimpleTrackMode reports this kind, and it also returns None for ErrorMode and for modes
        ''' it does not list.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

    End Class
End Namespace

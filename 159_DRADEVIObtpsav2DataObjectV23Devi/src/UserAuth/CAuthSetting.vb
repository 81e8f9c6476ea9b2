Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' Authentication and tracking settings of one device. AuthMode.AuthType holds an AUTHTYPE_*
    ''' string and TrackMode.TrackType holds a TRACKTYPE_* string. The read-only mode properties
    ''' below are derived from that pair.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.UserAuth")> _
    Public Class CAuthSetting

#Region "Define const value"
        ''' <summary>
        ''' Authenticate None
        ''' </summary>
        Public Const AUTHTYPE_NONE As String = "None"

        ''' <summary>
        ''' Authenticate Server OR Driver
        ''' </summary>
        Public Const AUTHTYPE_SERVER As String = "Server"

        ''' <summary>
        ''' Authenticate Device
        ''' </summary>
        Public Const AUTHTYPE_DEVICE As String = "Device"

        ''' <summary>
        ''' Track none
        ''' </summary>
        Public Const TRACKTYPE_NONE As String = "None"

        ''' <summary>
        '''  Track Account
        ''' </summary>
        Public Const TRACKTYPE_ACCOUNT As String = "AccountPassword"

        ''' <summary>
        '''  Track Password
        ''' </summary>
        Public Const TRACKTYPE_PASSWORD As String = "Password"

        ''' <summary>
        '''  Track User authenticate
        ''' </summary>
        Public Const TRACKTYPE_WITHAUTH As String = "OnWithUserAuthentication"

        ''' <summary>
        ''' results, operation "out of authenticate times" 
        ''' </summary>
        Public Const LIMITACTION_PASSING As String = "Passing"

        ''' <summary>
        ''' results, operation "out of authenticate times" 
        ''' </summary>
        Public Const LIMITACTION_NOPASSING As String = "NoPassing"

        ''' <summary>
        ''' results, operation "out of authenticate times" 
        ''' </summary>
        Public Const LIMITACTION_DELETE As String = "Delete"


        ''' <summary>
        ''' Server Type "Active Directory"
        ''' </summary>
        Public Const SERVER_TYPE_AD As String = "ActiveDirectory"

        ''' <summary>
        ''' Server Type "NTLM"
        ''' </summary>
        Public Const SERVER_TYPE_Ntlm As String = "Ntlm"

        ''' <summary>
        ''' Server Type "NTLM v2"
        ''' </summary>
        Public Const SERVER_TYPE_NtlmV2 As String = "Ntlmv2"

        ''' <summary>
        ''' Server Type "NDS"
        ''' </summary>
        Public Const SERVER_TYPE_Nds As String = "Nds"

        ''' <summary>
        ''' Authenticate mode
        ''' </summary>
        Public Enum EAuthMode
            ''' <summary>
            ''' AuthenticateMode returns one of these for each valid AuthType/TrackType pair.
            ''' ErrorMode covers any other pair, such as None with OnWithUserAuthentication.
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
            ErrorMode
        End Enum
        ''' <summary>
        ''' Authenticate mode (simple)
        ''' </summary>
        Public Enum EAuthModeSimple
            ''' <summary>
            ''' Here Device and Server both become UserAuth, and AccountPassword and
            ''' OnWithUserAuthentication both become UserAuthAndTrack.
            ''' </summary>
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            ErrorMode
        End Enum
        ''' <summary>
        ''' SimpleTrackMode derives this from EAuthModeSimple, and ErrorMode maps to None.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum
#End Region

        ' Set value EditFlag
        ' Show value EditFlag
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        Private myEditFlag As EEditFlag

        ' Set value Common Mode
        ' Show value Common Mode
        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As CCommonMode)
                myCommonMode = Value
            End Set
        End Property
        Private myCommonMode As CCommonMode

        ' Set value AuthMode
        ' Show value AuthMode
        Public Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As CAuthMode)
                myAuthMode = Value
            End Set
        End Property
        Private myAuthMode As CAuthMode

        ' Set value TrackMode
        ' Show value TrackMode
        Public Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As CTrackMode)
                myTrackMode = Value
            End Set
        End Property
        Private myTrackMode As CTrackMode

        ' Set value PublicUserSetting
        ' Show value PublicUserSetting
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property
        Private myPublicUserSetting As CAuthUserSetting
        ''' <summary>
        ''' initial constructor.
        ''' </summary>
        Public Sub New()

            ' Set value EditFlag
            ' Show value EditFlag
            myEditFlag = EEditFlag.Registered

            ' Set value Common Mode
            ' Show value Common Mode
            myCommonMode = New CCommonMode

            ' Set value AuthMode
            ' Show value AuthMode
            myAuthMode = New CAuthMode

            ' Set value TrackMode
            ' Show value TrackMode
            myTrackMode = New CTrackMode

            ' Set value PublicUserSetting
            ' Show value PublicUserSetting
            myPublicUserSetting = New CAuthUserSetting

        End Sub


        ''' <summary>
        ''' Copy authentication information
        ''' </summary>
        ''' <returns> authentication information </returns>
        Public Function Copy() As CAuthSetting

            ' EditFlag is copied too, even though Equals ignores it.
            Dim m_myCopy As New CAuthSetting

            With m_myCopy

                ' Set value EditFlag
                .EditFlag = Me.EditFlag

                ' Set value Common Mode
                .CommonMode = Me.CommonMode.Copy

                ' Set value AuthMode
                .AuthMode = Me.AuthMode.Copy

                ' Set value TrackMode
                .TrackMode = Me.TrackMode.Copy

                ' Set value PublicUserSetting
                .PublicUserSetting = Me.PublicUserSetting.Copy

            End With

            Return m_myCopy

        End Function
        ''' <summary>
        ''' Parameter comparison: checks whether "Common Mode", "AuthMode", "TrackMode"
        ''' and "Public User Setting" have the same value (EditFlag is not compared).
        ''' </summary>
        ''' <param name="objInfo">Copy of the comparison source to perform the comparison.</param>
        ''' <returns></returns>
        ''' <remarks>Track authentication also compare.</remarks>
        Public Function Equals(ByVal objInfo As CAuthSetting) _
            As Boolean

            ' objInfo must not be Nothing, and the CType leaves the reference as it is. EditFlag
            ' is not compared, so a Modified copy with the same settings still equals its source.
            Dim objTarget As CAuthSetting = _
                CType(objInfo, CAuthSetting)

            ' Compare Common Mode
            If Me.CommonMode.Equals(objTarget.CommonMode) = False Then

                Return False

            End If

            ' Compare AuthMode
            If Me.AuthMode.Equals(objTarget.AuthMode) = False Then

                Return False

            End If

            ' Compare TrackMode
            If Me.TrackMode.Equals(objTarget.TrackMode) = False Then

                Return False

            End If

            ' Compare PublicUserSetting
            If Me.PublicUserSetting.Equals(objTarget.PublicUserSetting) = False Then

                Return False

            End If

            objTarget = Nothing

            Return True

        End Function

        ''' <summary>
        ''' Track with authenticate
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' XmlIgnore keeps this out of serialized XML, and the value is always recomputed
                ' from AuthMode and TrackMode. The result is "True" only when some authentication
                ' is set and TrackType is OnWithUserAuthentication. Every other pair, error pairs
                ' included, gives "False".
                If Me.AuthMode.AuthType.Equals(AUTHTYPE_NONE) Then
                    'Track none or password
                    Return Boolean.FalseString
                Else
                    If Me.TrackMode.TrackType.Equals(TRACKTYPE_WITHAUTH) Then
                        'Track account with authenticate
                        Return Boolean.TrueString
                    Else
                        'Track none or password
                        Return Boolean.FalseString
                    End If
                End If
            End Get
            Set(ByVal Value As String)
                ' The setter only switches TrackType between AccountPassword and
                ' OnWithUserAuthentication. It does nothing when AuthType is None or TrackType is
                ' None or Password. Any other TrackType, including an unrecognised one, is
                ' overwritten.
                If Me.AuthMode.AuthType.Equals(AUTHTYPE_NONE) Then
                    'Nothing
                ElseIf Me.TrackMode.TrackType.Equals(TRACKTYPE_NONE) Then
                    'Nothing
                ElseIf Me.TrackMode.TrackType.Equals(TRACKTYPE_PASSWORD) Then
                    'Nothing
                Else
                    ' Convert.ToBoolean accepts "True" or "False" in any case and treats Nothing
                    ' as False. Any other text throws FormatException.
                    If Convert.ToBoolean(Value) Then
                        Me.TrackMode.TrackType = TRACKTYPE_WITHAUTH
                    Else
                        Me.TrackMode.TrackType = TRACKTYPE_ACCOUNT
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Track with authenticate(Boolean)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool parses the "True"/"False" string returned by the getter.
                Return CBool(Me.TrackWithAuthentication)
            End Get
        End Property

        ''' <summary>
        ''' Return a result of comparing object
        ''' </summary>
        ''' <param name="target">comparing object </param>
        ''' <returns>
        ''' true: AuthMode.AuthType and TrackMode are the same.  : "Error mode are a same result"
        ''' </returns>
        ''' <remarks>
        ''' [["None":"Account-track"] "With authentication"] are Same
        ''' </remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' An exact match of both strings is checked first, so two settings holding the same
            ' unrecognised values also count as the same. target must not be Nothing.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) _
                            AndAlso Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                Return True
            Else
                ' Otherwise both sides need some authentication plus account tracking, with or
                ' without authentication. AuthType itself is not compared here: Device with
                ' AccountPassword against Server with OnWithUserAuthentication returns True.
                If Me.AuthMode.AuthType.Equals(AUTHTYPE_NONE) = False Then
                    If Me.TrackMode.TrackType.Equals(TRACKTYPE_ACCOUNT) _
                        OrElse Me.TrackMode.TrackType.Equals(TRACKTYPE_WITHAUTH) Then

                        If target.AuthMode.AuthType.Equals(AUTHTYPE_NONE) = False Then

                            If target.TrackMode.TrackType.Equals(TRACKTYPE_ACCOUNT) _
                                OrElse target.TrackMode.TrackType.Equals(TRACKTYPE_WITHAUTH) Then

                                Return True

                            End If
                        End If
                    End If
                End If
            End If
            Return False
        End Function
        ''' <summary>
        ''' Return a result of comparing object(Only Simple mode)
        ''' </summary>
        ''' <param name="target">comparing object </param>
        ''' <returns>
        ''' True: Comparing userAuth modes are same.
        ''' False: Comparing device setting mode are not same.
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Compares the derived simple modes, which merge Device with Server and merge the two
            ' account track types. Any two ErrorMode settings also compare True, whatever their
            ' strings are.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Return a result of error flag.
        ''' </summary>
        Public Function IsError() As Boolean
            ' Only the edit flag is read; the setting values are not checked.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Return a result of modified flag.
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Only Modified counts here; the error states are reported by IsError.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' return mode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' This must stay in step with SimpleAuthenticateMode, which handles the same
                ' pairs. Password tracking is valid only without authentication, and
                ' OnWithUserAuthentication only with it; every other pair gives ErrorMode. A
                ' Nothing string matches no case and also gives ErrorMode.
                Select Case Me.AuthMode.AuthType
                    Case AUTHTYPE_NONE
                        '  If AUTHTYPE_NONE
                        Select Case Me.TrackMode.TrackType
                            Case TRACKTYPE_NONE
                                ' if Track none
                                Return EAuthMode.None
                            Case TRACKTYPE_ACCOUNT
                                ' if Account track
                                Return EAuthMode.TrackAccount
                            Case TRACKTYPE_PASSWORD
                                ' if password track
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                ' if other(error)
                                Return EAuthMode.ErrorMode
                        End Select

                    Case AUTHTYPE_DEVICE
                        '  If AUTHTYPE_DEVICE
                        Select Case Me.TrackMode.TrackType
                            Case TRACKTYPE_NONE
                                'if track none
                                Return EAuthMode.Device
                            Case TRACKTYPE_ACCOUNT
                                'if Account track
                                Return EAuthMode.DeviceTrack
                            Case TRACKTYPE_WITHAUTH
                                'if Account track (with authenticate)
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                ' if other(error)
                                Return EAuthMode.ErrorMode
                        End Select

                    Case AUTHTYPE_SERVER
                        '  If AUTHTYPE_SERVER
                        Select Case Me.TrackMode.TrackType
                            Case TRACKTYPE_NONE
                                'if Track none
                                Return EAuthMode.Server
                            Case TRACKTYPE_ACCOUNT
                                'if  Account track
                                Return EAuthMode.ServerTrack
                            Case TRACKTYPE_WITHAUTH
                                'if Account track (with authenticate)
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                ' if other(error)
                                Return EAuthMode.ErrorMode
                        End Select

                    Case Else
                        ' if other(error)
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property
        ''' <summary>
        ''' return mode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Every EAuthModeSimple value has a case. ErrorMode reports no tracking rather
                ' than an error.
                Dim mode As EAuthModeSimple = Me.SimpleAuthenticateMode
                Select Case mode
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
        ''' return mode
        ''' </summary>
        ''' <value></value> 
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' This mirrors AuthenticateMode and merges Device with Server. A Nothing AuthType
                ' or TrackType matches no case and gives ErrorMode instead of throwing.
                Select Case Me.AuthMode.AuthType
                    Case AUTHTYPE_NONE
                        '  If AUTHTYPE_NONE
                        Select Case Me.TrackMode.TrackType
                            Case TRACKTYPE_NONE
                                ' if Track none
                                Return EAuthModeSimple.None
                            Case TRACKTYPE_ACCOUNT
                                ' if Account track
                                Return EAuthModeSimple.TrackAccount
                            Case TRACKTYPE_PASSWORD
                                ' if password track
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                ' if other(error)
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case AUTHTYPE_DEVICE
                        '  If AUTHTYPE_DEVICE
                        Select Case Me.TrackMode.TrackType
                            Case TRACKTYPE_NONE
                                'if track none
                                Return EAuthModeSimple.UserAuth
                            Case TRACKTYPE_ACCOUNT
                                'if Account track
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case TRACKTYPE_WITHAUTH
                                'if Account track (with authenticate)
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                ' if other(error)
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case AUTHTYPE_SERVER
                        '  If AUTHTYPE_SERVER
                        Select Case Me.TrackMode.TrackType
                            Case TRACKTYPE_NONE
                                'if Track none
                                Return EAuthModeSimple.UserAuth
                            Case TRACKTYPE_ACCOUNT
                                'if  Account track
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case TRACKTYPE_WITHAUTH
                                'if Account track (with authenticate)
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                ' if other(error)
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case Else
                        ' if other(error)
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property
    End Class
End Namespace

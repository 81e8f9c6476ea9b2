' Holds a device's user-authentication settings as six child setting objects plus an edit flag,
' serialized as the XML type AuthSetting. Copy and Equals walk the six children in the same order
' and delegate to each child's own Copy and Equals. The XmlIgnore helper properties read only the
' AuthMode.AuthType and TrackMode.TrackType strings and turn that pair into a boolean or one of
' the nested enums. IsSameAuthMode and IsSameAuthModeForDetailWrite compare two instances on that
' same pair of strings. IsError and IsEdited look only at the edit flag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting


        ''' <summary>
        ''' A new instance starts as Registered, so IsEdited and IsError both return False until the
        ''' flag is changed.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>CommonMode</summary>
        ''' <value>CommonMode</value>
        ''' <returns>CommonMode</returns>
        Private myCommonMode As New CCommonMode
        Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As CCommonMode)
                myCommonMode = Value
            End Set
        End Property


        ''' <summary>AuthMode</summary>
        ''' <value>AuthMode</value>
        ''' <returns>AuthMode</returns>
        Private myAuthMode As New CAuthMode
        Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As CAuthMode)
                myAuthMode = Value
            End Set
        End Property

        ''' <summary>TrackMode</summary>
        ''' <value>TrackMode</value>
        ''' <returns>TrackMode</returns>
        Private myTrackMode As New CTrackMode
        Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As CTrackMode)
                myTrackMode = Value
            End Set
        End Property

        ''' <summary>PublicUserSetting</summary>
        ''' <value>PublicUserSetting</value>
        ''' <returns>PublicUserSetting</returns>
        Private myPublicUserSetting As New CAuthUserSetting
        Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property

        ''' <summary>UserAndTrack</summary>
        ''' <value>UserAndTrack</value>
        ''' <returns>UserAndTrack</returns>
        Private myUserAndTrack As New CUserAndTrack
        Property UserAndTrack() As CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal Value As CUserAndTrack)
                myUserAndTrack = Value
            End Set
        End Property

        ''' <summary>AuthAndPrintSetting</summary>
        ''' <value>AuthAndPrintSetting</value>
        ''' <returns>AuthAndPrintSetting</returns>
        Private myAuthAndPrintSetting As New CAuthAndPrintSetting
        Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal Value As CAuthAndPrintSetting)
                myAuthAndPrintSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' Builds a deep copy: the edit flag is copied by value and each child is replaced by the
        ''' result of its own Copy, so editing the copy's children leaves this instance's children
        ''' untouched.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            Dim retObj As New CAuthSetting
            With retObj
                .EditFlag = EditFlag
                .CommonMode = CommonMode.Copy()
                .AuthMode = AuthMode.Copy()
                .TrackMode = TrackMode.Copy()
                .PublicUserSetting = PublicUserSetting.Copy()
                .UserAndTrack = UserAndTrack.Copy()
                .AuthAndPrintSetting = AuthAndPrintSetting.Copy()
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' check whether has the same values as specified class instance has...
        ''' </summary>
        ''' <param name="objInfo">Instance for comparison. </param>
        ''' <returns>
        ''' Whether check result is ok.
        ''' TRUE:The specified class instance has the same values as object has..
        ''' FALSE:Either one is different.
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' EditFlag is not compared, so two instances that differ only in edit state count as
            ' equal; the checks stop at the first child that differs.
            With objInfo
                If Not Me.CommonMode.Equals(.CommonMode) Then
                    Return False
                End If
                If Not Me.AuthMode.Equals(.AuthMode) Then
                    Return False
                End If
                If Not Me.TrackMode.Equals(.TrackMode) Then
                    Return False
                End If
                If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then
                    Return False
                End If
                If Not Me.UserAndTrack.Equals(.UserAndTrack) Then
                    Return False
                End If
                If Not Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) Then
                    Return False
                End If
            End With

            Return True

        End Function
#Region "Helper Property"

        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Gives "True" only when authentication is on (AuthType is not None) and TrackType
                ' is OnWithUserAuthentication; for example, Device with AccountPassword gives
                ' "False".
                If AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                ElseIf TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    Return Boolean.TrueString
                Else
                    Return Boolean.FalseString
                End If
            End Get
            Set(ByVal value As String)
                '--- no user autnentication  OR  No track setting
                If AuthMode.AuthType.Equals("None") OrElse _
                    TrackMode.TrackType.Equals("None") OrElse _
                    TrackMode.TrackType.Equals("Password") Then
                ElseIf Convert.ToBoolean(value) Then
                    ' The value is applied only when authentication is on and the track type is
                    ' neither None nor Password. In that case True selects
                    ' OnWithUserAuthentication and False selects AccountPassword; in every other
                    ' case TrackType stays as it is. On that path the value must be a boolean
                    ' string such as True or False, or Convert.ToBoolean throws.
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' Parses the text from TrackWithAuthentication back to a Boolean; that getter only
                ' returns TrueString or FalseString, so the conversion always succeeds.
                Return CType(TrackWithAuthentication, Boolean)
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' Maps the auth/track string pair to the detailed enum. MiddleServer maps the same
                ' way whatever the track type is; any pair that is not listed, such as None with
                ' OnWithUserAuthentication or Device with Password, falls through to ErrorMode.
                Dim stTrack As String = TrackMode.TrackType
                Dim stAuth As String = AuthMode.AuthType
                If stAuth = "None" Then

                    If stTrack = "None" Then
                        Return EAuthMode.None
                    ElseIf stTrack = "AccountPassword" Then
                        Return EAuthMode.TrackAccount
                    ElseIf stTrack = "Password" Then
                        Return EAuthMode.TrackPasswordOnly
                    End If

                ElseIf stAuth = "Device" Then
                    If stTrack = "None" Then
                        Return EAuthMode.Device
                    ElseIf stTrack = "AccountPassword" Then
                        Return EAuthMode.DeviceTrack
                    ElseIf stTrack = "OnWithUserAuthentication" Then
                        Return EAuthMode.DeviceTrackWith
                    End If

                ElseIf stAuth = "Server" Then
                    If stTrack = "None" Then
                        Return EAuthMode.Server
                    ElseIf stTrack = "AccountPassword" Then
                        Return EAuthMode.ServerTrack
                    ElseIf stTrack = "OnWithUserAuthentication" Then
                        Return EAuthMode.ServerTrackWith
                    End If

                ElseIf stAuth = "MiddleServer" Then
                    Return EAuthMode.MiddleServer
                End If
                Return EAuthMode.ErrorMode
            End Get
        End Property
#End Region

        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Works from SimpleAuthenticateMode rather than from the raw strings. TrackAccount
                ' and UserAuthAndTrack give Account, TrackPasswordOnly gives Password, and
                ' ErrorMode, None and UserAuth give None.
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
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' A coarser version of AuthenticateMode: Device and Server collapse into UserAuth
                ' or UserAuthAndTrack, and AccountPassword and OnWithUserAuthentication both count
                ' as tracking. For example, Server with OnWithUserAuthentication gives
                ' UserAuthAndTrack, the same as Device with AccountPassword; pairs that are not
                ' listed give ErrorMode.
                Dim stTrack As String = TrackMode.TrackType
                Dim stAuth As String = AuthMode.AuthType
                If stAuth = "None" Then
                    If stTrack = "None" Then
                        Return EAuthModeSimple.None
                    ElseIf stTrack = "AccountPassword" Then
                        Return EAuthModeSimple.TrackAccount
                    ElseIf stTrack = "Password" Then
                        Return EAuthModeSimple.TrackPasswordOnly
                    End If
                ElseIf stAuth = "Device" Then
                    If stTrack = "None" Then
                        Return EAuthModeSimple.UserAuth
                    ElseIf stTrack = "AccountPassword" Then
                        Return EAuthModeSimple.UserAuthAndTrack
                    ElseIf stTrack = "OnWithUserAuthentication" Then
                        Return EAuthModeSimple.UserAuthAndTrack
                    End If
                ElseIf stAuth = "Server" Then
                    If stTrack = "None" Then
                        Return EAuthModeSimple.UserAuth
                    ElseIf stTrack = "AccountPassword" Then
                        Return EAuthModeSimple.UserAuthAndTrack
                    ElseIf stTrack = "OnWithUserAuthentication" Then
                        Return EAuthModeSimple.UserAuthAndTrack
                    End If
                ElseIf stAuth = "MiddleServer" Then
                    Return EAuthModeSimple.MiddleServer
                End If
                Return EAuthModeSimple.ErrorMode
            End Get
        End Property

        ''' <summary>
        ''' Values returned by SimpleAuthenticateMode and compared by IsSameAuthModeForDetailWrite;
        ''' ErrorMode marks a pair of type strings that matches no known case.
        ''' </summary>
        Public Enum EAuthModeSimple
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

        ''' <summary>
        ''' Values returned by SimpleTrackMode.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

        ''' <summary>
        ''' Values returned by AuthenticateMode; each name combines the auth source with whether
        ''' tracking is on and how, and ErrorMode marks a pair that matches nothing.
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
            ErrorMode
        End Enum

        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' Identical auth and track strings always match. Otherwise the two count as the same
            ' when this instance's auth is neither None nor MiddleServer, both track with
            ' AccountPassword or OnWithUserAuthentication, and the target's auth is not None. For
            ' example, Device/AccountPassword against Server/OnWithUserAuthentication returns
            ' True. Only None is ruled out for the target's auth, so a MiddleServer target can
            ' match even though a MiddleServer instance cannot.
            If (AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                            TrackMode.TrackType.Equals(target.TrackMode.TrackType)) Then
                Return True

            ElseIf (Not AuthMode.AuthType.Equals("None") And _
                    Not AuthMode.AuthType.Equals("MiddleServer")) Then
                If (TrackMode.TrackType.Equals("AccountPassword") OrElse _
                            TrackMode.TrackType.Equals("OnWithUserAuthentication")) Then
                    If (Not target.AuthMode.AuthType.Equals("None")) Then
                        If (target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                                    target.TrackMode.TrackType.Equals("OnWithUserAuthentication")) Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function

        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Compares only the simplified mode, so Device/None and Server/None count as the same
            ' (both are UserAuth), whereas IsSameAuthMode returns False for them.
            If (Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate count as errors; every other flag, including the
            ' default Registered, returns False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                    Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

            End Select
            Return False
        End Function

        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited here, unlike CTrackInfo.IsEdited, which also accepts
            ' Appended and Deleted.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

    End Class

End Namespace

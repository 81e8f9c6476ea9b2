' Holds one device's user authentication data in six parts: the auth setting, the user and track
' collections, the capability, the middle server and the custom pattern settings. Copy and Equals
' handle the six parts member by member, and CompareWithout_AssignUser_N_MaxEntry does the same
' except that the setting and the capability use their own CompareWithout_ methods. The
' entry-count methods read AuthSetting.SimpleAuthenticateMode to decide how
' AuthCapability.MaxEntry is shared: all to users, all to tracks, or split by AssignedAuthUser.
' UpdateAssignedAuthUserCount keeps that split value inside a range the caller gives.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4

<XmlTypeAttribute([Namespace]:="DataObjectV70.Device")> _
Public Class CAuthentication
    Private myAuthSetting As New UserAuth.CAuthSetting
    Private myUserCollection As New UserAuth.CUserInfoCollection
    Private myTrackCollection As New UserAuth.CTrackInfoCollection
    Private myAuthCapability As New UserAuth.CAuthCapability
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CAuthentication
        ' Each part is replaced by its own Copy, in the same order as the fields, and all six
        ' properties of this object must be non-Nothing.
        Copy = New CAuthentication
        Copy.AuthSetting = Me.AuthSetting.Copy
        Copy.UserCollection = Me.UserCollection.Copy
        Copy.TrackCollection = Me.TrackCollection.Copy
        Copy.AuthCapability = Me.AuthCapability.Copy
        Copy.MiddleServerInf = Me.MiddleServerInf.Copy
        Copy.AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
    End Function

    ''' <summary>
    ''' This uses Overloads rather than Overrides of Object.Equals. objInfo must not be Nothing, and
    ''' the first part that differs ends the check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Me.AuthSetting.Equals(.AuthSetting) = False Then Return False
            If Me.UserCollection.Equals(.UserCollection) = False Then Return False
            If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False
            If Me.AuthCapability.Equals(.AuthCapability) = False Then Return False
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False
        End With
        Return True
    End Function


    ''' <summary>
    ''' In UserAuth mode users get the whole MaxEntry; in UserAuthAndTrack mode they get only
    ''' AssignedAuthUser, and GetTrackMaxEntryCount gives the rest to tracks. Every other mode,
    ''' including ErrorMode and unlisted values, gives 0. For example, MaxEntry 1000 with
    ''' AssignedAuthUser "300" gives 300 in UserAuthAndTrack mode and 1000 in UserAuth mode.
    ''' Convert.ToInt32 throws on text that is not a whole number.
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                '' N3-J7-41529 : CS_DSM CHECKLIST JOB AUTH_8.31_User Registration
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Does nothing outside UserAuthAndTrack mode, the only mode in which AssignedAuthUser sets a
    ''' count. Otherwise the stored value is clamped to min..max and written back as text: with min
    ''' 1 and max 1000, "1500" becomes "1000" and "0" becomes "1", while a value already in range is
    ''' rewritten unchanged.
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        If Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Exit Sub

        Dim lngValue As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        If lngValue < min Then
            lngValue = min
        ElseIf lngValue > max Then
            lngValue = max
        End If
        Me.AuthSetting.AuthMode.AssignedAuthUser = lngValue.ToString
    End Sub


    ''' <summary>
    ''' Mirrors GetUserMaxEntryCount: both track modes get the whole MaxEntry, UserAuth gets 0, and
    ''' UserAuthAndTrack gets what users leave over, so MaxEntry 1000 minus AssignedAuthUser 300
    ''' gives 700. The difference is not clamped, so an AssignedAuthUser above MaxEntry gives a
    ''' negative count. There is no Case Else, so an unlisted mode reaches the end and returns
    ''' Integer's default of 0.
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim iAuthCapMaxEntry As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim iAuthSettingAssignedAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return iAuthCapMaxEntry - iAuthSettingAssignedAuthUser
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function

    '' N3-J7-41529 : CS_DSM CHECKLIST JOB AUTH_8.31_User Registration
    Public Function CompareWithout_AssignUser_N_MaxEntry(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Me.AuthSetting.CompareWithout_AssignedAuthUser(.AuthSetting) = False Then Return False
            If Me.UserCollection.Equals(.UserCollection) = False Then Return False
            If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False
            If Me.AuthCapability.CompareWithout_MaxEntry(.AuthCapability) = False Then Return False
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False
        End With
        Return True
    End Function

End Class

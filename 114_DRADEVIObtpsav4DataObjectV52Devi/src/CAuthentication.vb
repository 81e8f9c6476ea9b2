''' <summary>
''' Holds the user-authentication data of a device: the authentication setting, user and track entry
''' collections, capability limits, middle-server data and a custom pattern setting. Copy and Equals
''' go through the same six parts in the same order, each through the part's own method. The
''' remaining methods split the capability's MaxEntry between user and track entries according to
''' AuthSetting.SimpleAuthenticateMode, reading the stored AssignedAuthUser value in the mixed mode,
''' and UpdateAssignedAuthUserCount keeps that value inside caller-given bounds.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV52.Device")> _
Public Class CAuthentication
    Private myAuthSetting As New UserAuth.CAuthSetting
    Private myUserCollection As New UserAuth.CUserInfoCollection
    Private myTrackCollection As New UserAuth.CTrackInfoCollection
    Private myAuthCapability As New UserAuth.CAuthCapability
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting


    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property

    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property

    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = value
        End Set
    End Property

    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return Me.myAuthCustomPatternSetting
        End Get
        Set(ByVal value As UserAuth.CAuthCustomPatternSetting)
            Me.myAuthCustomPatternSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Each freshly created part of the new object is replaced by the result of the matching part's
    ''' Copy.
    ''' </summary>
    Public Function Copy() As CAuthentication
        Dim objInfo As New CAuthentication
        With objInfo
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
            .MiddleServerInf = Me.MiddleServerInf.Copy
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy

        End With
        Return objInfo
    End Function


    ''' <summary>
    ''' Returns False at the first of the six parts whose Equals fails; objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Not Me.AuthSetting.Equals(.AuthSetting) Then Return False
            If Not Me.UserCollection.Equals(.UserCollection) Then Return False
            If Not Me.TrackCollection.Equals(.TrackCollection) Then Return False
            If Not Me.AuthCapability.Equals(.AuthCapability) Then Return False
            If Not Me.MiddleServerInf.Equals(.MiddleServerInf) Then Return False
            If Not Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) Then Return False

        End With
        Return True
    End Function

    ''' <summary>
    ''' Returns how many user entries the current mode allows: all of MaxEntry when only user
    ''' authentication is used, the AssignedAuthUser share when users and tracks are both used, and
    ''' 0 for every other mode, including an unmatched value that falls through to the final Return.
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
                Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0

        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Clamps AssignedAuthUser to min..max and writes it back as text, only in the mixed
    ''' user-and-track mode where that value is read; for example min 1, max 500 and a stored 600
    ''' gives "500". The min test runs first, so if min is greater than max a value below min ends
    ''' up at min.
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        If Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If
        Dim value As Integer = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        If value < min Then
            value = min
        ElseIf value > max Then
            value = max
        End If
        Me.AuthSetting.AuthMode.AssignedAuthUser = value.ToString

    End Sub

    ''' <summary>
    ''' Mirror of GetUserMaxEntryCount for track entries: both track-only modes get all of MaxEntry,
    ''' user-only gets 0, and the mixed mode gets what the user share leaves over.
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim maxEntry As Integer = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim assignedAuthUser As Integer = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' For example MaxEntry 1000 and AssignedAuthUser 300 gives 700, so user and track
                ' counts add up to MaxEntry; an assigned count above MaxEntry would make this
                ' negative, which clamping with a max no larger than MaxEntry prevents.
                Return maxEntry - assignedAuthUser

            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0

        End Select
        Return 0
    End Function
End Class

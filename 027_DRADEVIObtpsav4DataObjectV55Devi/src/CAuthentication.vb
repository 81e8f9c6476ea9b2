''' <summary>
''' Gathers the authentication setting, the user and track collections, the capability limits, the
''' middle-server data and the custom-pattern setting into one XML-serializable object, each
''' starting as a new instance. Copy and Equals walk the six members in the same order and delegate
''' to each member's own Copy and Equals. The entry-count methods read SimpleAuthenticateMode to
''' split the capability's MaxEntry between user and track entries. In UserAuthAndTrack,
''' AssignedAuthUser is the user share and the rest goes to tracks, and UpdateAssignedAuthUserCount
''' clamps that share to a caller-given range.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device")> _
Public Class CAuthentication
    Private myAuthSetting As New UserAuth.CAuthSetting
    Private myUserCollection As New UserAuth.CUserInfoCollection
    Private myTrackCollection As New UserAuth.CTrackInfoCollection
    Private myAuthCapability As New UserAuth.CAuthCapability
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting
    'ˆ—
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property
    '”FØÏ°Ò»Ù°ÊŞ°À
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property
    '”FØÄ¯¸»Ù°ÊŞ°À
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property
    'ÅL‰Â”\Ú°Ñİ’èƒf[ƒ^
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = Value
        End Set
    End Property
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Replaces the fresh instance's default members with copies of this one's six, in the same
    ''' order that Equals compares them.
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
    ''' There is no Nothing check: a Nothing argument raises NullReferenceException at the first
    ''' comparison. The first differing member ends the check with False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean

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
    ''' User entries allowed by the current simple mode: the capability's MaxEntry in
    ''' UserAuth, the AssignedAuthUser setting in UserAuthAndTrack, and 0 in every other
    ''' mode.
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer

        Select Case (Me.AuthSetting.SimpleAuthenticateMode)
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' Convert.ToInt32 gives 0 for Nothing and raises FormatException for text that is
                ' not a whole number.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Does nothing outside UserAuthAndTrack. Example: AssignedAuthUser "120" with min 0 and max
    ''' 100 becomes "100", and "5" with min 10 becomes "10". The lower bound is tested first, so
    ''' when min exceeds max, a value below min ends up as min.
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        If Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If

        Dim cnt As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        If cnt < min Then
            cnt = min
        ElseIf cnt > max Then
            cnt = max
        End If

        ' The value is written back even when unchanged, so the stored text always becomes the
        ' plain decimal form of the number.
        Me.AuthSetting.AuthMode.AssignedAuthUser = cnt.ToString()
    End Sub

    ''' <summary>
    ''' Track entries allowed: the whole MaxEntry in the two Track modes, MaxEntry minus
    ''' AssignedAuthUser in UserAuthAndTrack, and 0 otherwise. With no Case Else, an unlisted mode
    ''' also returns 0, the default Integer value.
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
                ' In this mode GetUserMaxEntryCount returns AssignedAuthUser, so the two counts
                ' add up to MaxEntry. Example: MaxEntry 1000 and AssignedAuthUser 300 give 700
                ' here. The difference is returned as it is, so 100 and 150 give -50.
                Dim total As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim user As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return total - user
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function

End Class

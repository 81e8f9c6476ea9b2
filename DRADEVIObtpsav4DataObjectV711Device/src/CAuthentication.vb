''' <summary>
''' Holds one device's authentication data: the auth setting, user and track collections, the
''' capability, middle server information and a custom pattern setting, all filled with new objects
''' by the constructor. Copy and Equals treat the six parts alike, duplicating or comparing each
''' through its own method. The entry-count methods read SimpleAuthenticateMode to split the
''' capability's MaxEntry between user and track entries. UpdateAssignedAuthUserCount keeps the user
''' share inside a range the caller gives.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace := "DataObjectV711.Device")> Public Class CAuthentication
    Private myAuthSetting As UserAuth.CAuthSetting
    Private myUserCollection As UserAuth.CUserInfoCollection
    Private myTrackCollection As UserAuth.CTrackInfoCollection
    Private myAuthCapability As UserAuth.CAuthCapability
    Private myMiddleServerInf As UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As UserAuth.CAuthCustomPatternSetting

    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property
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

    ''' <summary>
    ''' Every part starts as a new object, which Copy, Equals and the count methods depend on.
    ''' </summary>
    Public Sub New()
        Me.myAuthSetting = New UserAuth.CAuthSetting
        Me.myUserCollection = New UserAuth.CUserInfoCollection
        Me.myTrackCollection = New UserAuth.CTrackInfoCollection
        Me.myAuthCapability = New UserAuth.CAuthCapability
        Me.myMiddleServerInf = New UserAuth.CMiddleServerInf
        Me.myAuthCustomPatternSetting = New UserAuth.CAuthCustomPatternSetting
    End Sub

    ''' <summary>
    ''' Each part is replaced by its own Copy. The parts are read without a Nothing check, so every
    ''' property must hold an object.
    ''' </summary>
    Public Function Copy() As CAuthentication
        Dim obj As CAuthentication

        obj = New CAuthentication
        obj.AuthSetting = Me.AuthSetting.Copy
        obj.UserCollection = Me.UserCollection.Copy
        obj.TrackCollection = Me.TrackCollection.Copy
        obj.AuthCapability = Me.AuthCapability.Copy
        obj.MiddleServerInf = Me.MiddleServerInf.Copy
        obj.AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy

        Return obj
    End Function

    ''' <summary>
    ''' Compares the six parts in declaration order and returns False at the first difference.
    ''' objInfo must not be Nothing. This overloads Object.Equals, which stays reference equality.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Me.AuthSetting.Equals(.AuthSetting) = False Then Return False
            If Me.UserCollection.Equals(.UserCollection) = False Then Return False
            If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False
            If Me.AuthCapability.Equals(.AuthCapability) = False Then Return False
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False

            Return True
        End With
    End Function

    ''' <summary>
    ''' Users take the whole MaxEntry only in UserAuth mode. In UserAuthAndTrack they take the
    ''' AssignedAuthUser share, and every other mode gives 0. For example, MaxEntry 1000 with
    ''' AssignedAuthUser 300 gives 300 users in UserAuthAndTrack and 1000 in UserAuth.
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
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
        Return 0
    End Function
    ''' <summary>
    ''' Acts only in UserAuthAndTrack mode, clamping AssignedAuthUser to the range min..max and
    ''' writing it back as text. With min 1 and max 100, a stored 150 becomes 100 and a stored 0
    ''' becomes 1. If min exceeds max, values below min still get min, because that test comes
    ''' first.
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        If Me.AuthSetting.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Dim cntAssignedAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

            If cntAssignedAuthUser < min Then
                cntAssignedAuthUser = min
            ElseIf cntAssignedAuthUser > max Then
                cntAssignedAuthUser = max
            End If
            Me.AuthSetting.AuthMode.AssignedAuthUser = cntAssignedAuthUser.ToString
        End If
    End Sub


    ''' <summary>
    ''' Track entries get all of MaxEntry in TrackAccount and TrackPasswordOnly, and what is left
    ''' after the assigned users in UserAuthAndTrack. UserAuth, None and ErrorMode give 0, and a
    ''' mode that matches no Case falls through to the Integer default of 0.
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
                Dim maxCnt As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim assignCnt As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' MaxEntry 1000 minus AssignedAuthUser 300 leaves 700, so the user and track
                ' counts add up to MaxEntry. An assigned count above MaxEntry gives a negative
                ' result; calling UpdateAssignedAuthUserCount with max set to MaxEntry keeps the
                ' count from going above it.
                Return maxCnt - assignCnt
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Uses the same order and early False as Equals. The difference is that the setting and
    ''' capability are compared through their CompareWithout_AssignedAuthUser and
    ''' CompareWithout_MaxEntry methods, while the other four parts still use Equals.
    ''' </summary>
    Public Overloads Function CompareWithout_AssignUser_N_MaxEntry(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Me.AuthSetting.CompareWithout_AssignedAuthUser(.AuthSetting) = False Then Return False
            If Me.UserCollection.Equals(.UserCollection) = False Then Return False
            If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False
            If Me.AuthCapability.CompareWithout_MaxEntry(.AuthCapability) = False Then Return False
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False

            Return True
        End With
    End Function

End Class

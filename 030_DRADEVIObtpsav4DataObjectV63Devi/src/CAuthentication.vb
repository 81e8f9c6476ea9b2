''' <summary>
''' Device AuthenticateInfo Object
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device")> _
Public Class CAuthentication
    ''' <summary>
    ''' Authenticate Setting
    ''' </summary>
    Private myAuthSetting As New UserAuth.CAuthSetting
    ''' <summary>
    ''' User Information
    ''' </summary>
    Private myUserCollection As New UserAuth.CUserInfoCollection()
    ''' <summary>
    ''' Track Information
    ''' Note: User Collection include this information, but use UserIndex to relation
    ''' </summary>
    Private myTrackCollection As New UserAuth.CTrackInfoCollection()
    ''' <summary>
    ''' user definded function information
    ''' </summary>
    Private myAuthCapability As New UserAuth.CAuthCapability()
    ''' <summary>
    ''' Auth Server Information
    ''' </summary>
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    ''' <summary>
    ''' Custom Pattern for MFP
    ''' </summary>
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting

#Region "Property"
    ''' <summary>
    ''' Authenticate Setting
    ''' </summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal value As UserAuth.CAuthSetting)
            ' Stores the reference as given. GetUserMaxEntryCount, GetTrackMaxEntryCount and
            ' UpdateAssignedAuthUserCount all read this object, so it must not be Nothing when
            ' they run.
            Me.myAuthSetting = value
        End Set
    End Property

    ''' <summary>
    ''' User Information
    ''' </summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Track Information
    ''' from TrackInfo: 
    ''' Note: User Collection include this information, but use UserIndex to relation
    ''' </summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = value
        End Set
    End Property
    ''' <summary>
    ''' user definded function information
    ''' from AuthenticationCapability:
    ''' </summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal value As UserAuth.CAuthCapability)
            myAuthCapability = value
        End Set
    End Property
    ''' <summary>
    ''' Auth Server Information
    ''' from AuthServiceInfo
    ''' </summary>
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = value
        End Set
    End Property

    ''' <summary>
    ''' Get Custom Pattern Node
    ''' </summary>
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return Me.myAuthCustomPatternSetting
        End Get
        Set(ByVal value As UserAuth.CAuthCustomPatternSetting)
            Me.myAuthCustomPatternSetting = value
        End Set
    End Property
#End Region

#Region "Copy Method"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    Public Function Copy() As CAuthentication
        ' Builds a new CAuthentication and replaces each of its six default members with the
        ' matching member's own Copy result; every member of this object must be non-null.
        Dim objInfo As New CAuthentication
        With objInfo
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With
        Return objInfo
    End Function
#End Region

#Region "EqualTo Method"
    ''' <summary>
    ''' EqualTo
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' Overloads a CAuthentication-typed version instead of overriding Object.Equals. objInfo
        ' must not be Nothing, and the checks stop at the first of the six members that differs.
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
#End Region

#Region "Method"
    ''' <summary>
    ''' Returns how many user entries the current simple authentication mode allows. That is the
    ''' device maximum when only user authentication is active, the assigned share when users and
    ''' tracks are combined, and 0 for every other mode, including ErrorMode and unknown values.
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
                ' If MaxEntry holds text, it must be a whole number or Convert.ToInt32 throws.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode users get only the AssignedAuthUser part of MaxEntry;
                ' GetTrackMaxEntryCount gives the rest to tracks.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function


    ''' <summary>
    ''' Regulate the AssignedAuthUser for min and max value of authcapibility when 
    ''' reverted from AuthcountListControl with Regacy VP
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Clamping applies only in the combined user-and-track mode, where AssignedAuthUser splits
        ' MaxEntry; in every other mode the value is left as it is.
        If Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return
        End If
        ' For min 1 and max 500, a stored 700 becomes 500, a stored 0 becomes 1, and 250 stays
        ' 250.
        Dim value As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        ' min is tested first, so if min exceeds max a value below min ends at min; for example,
        ' min 10, max 5 and value 7 gives 10.
        If value < min Then
            value = min
        ElseIf value > max Then
            value = max
        End If
        ' The value is always written back through ToString, even when no clamping took place.
        Me.AuthSetting.AuthMode.AssignedAuthUser = value.ToString()
    End Sub

    ''' <summary>
    ''' Returns how many track entries the mode allows: the device maximum for the two track-only
    ''' modes, the remainder after the user share in the combined mode, and 0 otherwise.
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
                Dim userCount As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim userAuthCount As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' For MaxEntry 1000 and AssignedAuthUser 300 this returns 700, so user and track
                ' counts add up to MaxEntry. If AssignedAuthUser exceeds MaxEntry the result is
                ' negative; UpdateAssignedAuthUserCount keeps it in range when given a max no
                ' larger than MaxEntry.
                Return userCount - userAuthCount
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function
#End Region

End Class

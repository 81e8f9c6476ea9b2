Imports DRADEVIO.bt.psa.v3.PSLibrary.Utility

#Region " CAuthentication "

'================================================================================
' Authentication
'================================================================================
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CAuthentication

    '-----------------------------------------------
    ' Private Members
    '-----------------------------------------------
    ''' <summary>
    ''' Authentication settings
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthSetting As New DataObjectV30.Device.UserAuth.CAuthSetting
    ''' <summary>
    ''' User authentication information
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserCollection As New DataObjectV30.Device.UserAuth.CUserInfoCollection
    ''' <summary>
    ''' Account tracking information
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackCollection As New DataObjectV30.Device.UserAuth.CTrackInfoCollection
    ''' <summary>
    ''' Authentication capabilities
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthCapability As New DataObjectV30.Device.UserAuth.CAuthCapability

    ''' <summary>
    ''' This is the count returned for any mode that gives no entries to that side. The untyped
    ''' Const takes Integer from its literal.
    ''' </summary>
    Private Const DEFINE_USER_MIN = 0

    Private Const DEFINE_TRACK_MIN = 0

    '-----------------------------------------------
    ' Public Properties
    '-----------------------------------------------
    ''' <summary>
    ''' Authentication settings
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthSetting() As DataObjectV30.Device.UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As DataObjectV30.Device.UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' User Authentication Information
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserCollection() As DataObjectV30.Device.UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As DataObjectV30.Device.UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' Account tracking information
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackCollection() As DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As DataObjectV30.Device.UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' Authentication capability
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthCapability() As DataObjectV30.Device.UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As DataObjectV30.Device.UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    '-----------------------------------------------
    ' Constructor
    '-----------------------------------------------
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    '-----------------------------------------------
    ' Public Functions
    '-----------------------------------------------
    ''' <summary>
    ''' Class copy function
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthentication
        Dim objInfo As New CAuthentication
        With objInfo
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Class comparison function
    ''' </summary>
    ''' <param name="objInfo">Class</param>
    ''' <returns>True:Objects agree. False: Objects disagree.</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Not Me.AuthSetting.Equals(.AuthSetting) Then Return False
            If Not Me.UserCollection.Equals(.UserCollection) Then Return False
            If Not Me.TrackCollection.Equals(.TrackCollection) Then Return False
            If Not Me.AuthCapability.Equals(.AuthCapability) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Get the maximum number of user authentication information
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUserMaxEntryCount() As Integer

        ' Only the two user-authentication modes grant user entries. None, ErrorMode and both
        ' tracking-only modes give 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.None ' No authentication
                Return DEFINE_USER_MIN
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount ' Account tracking: account
                Return DEFINE_USER_MIN
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly ' Account tracking: password only
                Return DEFINE_USER_MIN
            ' Convert.ToInt32 throws if MaxEntry is not a whole number within Integer range.
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' User authentication only
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            ' This pairs with GetTrackMaxEntryCount. With MaxEntry 1000 and AssignedAuthUser
            ' 300, users get 300 and tracking gets 700, so together they use the whole
            ' capacity.
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' User authentication and account tracking at the same time: number assigned to user authentication
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return DEFINE_USER_MIN
        End Select
        ' This is reached for a mode value outside the listed cases.
        Return DEFINE_USER_MIN
    End Function

    ''' <summary>
    ''' Update the maximum number of user authentication 
    ''' </summary>
    ''' <param name="min"></param>
    ''' <param name="max"></param>
    ''' <remarks></remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        ' Other modes leave AssignedAuthUser untouched, because only the combined mode splits
        ' the capacity.
        If Me.AuthSetting.SimpleAuthenticateMode <> DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            ' Only user authentication with account tracking is handled here
            Exit Sub
        End If
        ' AssignedAuthUser must hold a whole number, or Convert.ToInt32 throws.
        Dim ret As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        ' The lower bound is checked first, so if min is above max the result is min. Example:
        ' with min 0 and max 1000, 1200 becomes 1000 and -5 becomes 0.
        If ret < min Then
            ret = min
        ElseIf max < ret Then
            ret = max
        End If
        ' The value is written back as text, the form in which AssignedAuthUser is stored.
        Me.AuthSetting.AuthMode.AssignedAuthUser = ret.ToString()
    End Sub

    ''' <summary>
    ''' Get the maximum number of account tracking
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTrackMaxEntryCount() As Integer

        ' This mirrors GetUserMaxEntryCount. Tracking-only modes get the full MaxEntry, while
        ' user-only, None and ErrorMode get 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                ' No authentication: account tracking is not used
                Return DEFINE_TRACK_MIN
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ' Account tracking: account, maximum number of account tracking is the capability maximum
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ' Account tracking: password only, maximum number of account tracking is the capability maximum
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return DEFINE_TRACK_MIN
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' User authentication and account tracking at the same time: the rest after the users assigned to authentication
                Dim tmp As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim tmp2 As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

                ' The result is negative when AssignedAuthUser exceeds MaxEntry. Clamping it
                ' with UpdateAssignedAuthUserCount, with max set to MaxEntry, keeps this at 0
                ' or above.
                Return tmp - tmp2
            Case DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return DEFINE_TRACK_MIN
        End Select
    End Function

End Class

#End Region

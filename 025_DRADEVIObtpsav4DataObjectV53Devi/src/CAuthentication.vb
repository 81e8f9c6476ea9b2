' Groups a device's user authentication data as six read/write properties that XmlSerializer
' writes under the DataObjectV53.Device namespace: the auth setting, user and track collections,
' capability data, middle server data and a custom pattern setting. Copy and Equals work member by
' member. The remaining three methods derive entry limits from the simple authentication mode in
' AuthSetting. The capacity in AuthCapability.MaxEntry goes wholly to users, wholly to tracks, or,
' in the combined mode, is split so that AssignedAuthUser entries go to users and the rest to
' tracks. UpdateAssignedAuthUserCount keeps that split inside bounds the caller gives.
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Authentication information 
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CAuthentication

    'Authentication information
    Private myAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
    Private myUserCollection As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
    Private myTrackCollection As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
    Private myAuthCapability As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthCapability
    Private myMiddleServerInf As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthCustomPatternSetting

    '20090429 ↓added
    ''' <summary>Authentication Setting</summary>
    Public Property AuthSetting() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting)
            ' No check is made on the value. Copy, Equals and the entry-count methods below all
            ' read this member, so it must not be Nothing when they run.
            myAuthSetting = Value
        End Set
    End Property

    ''' <summary>User Collection</summary>
    Public Property UserCollection() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    ''' <summary>Track Collection</summary>
    Public Property TrackCollection() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    ''' <summary>Capability information</summary>
    Public Property AuthCapability() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    ''' <summary>MiddleServer Setting</summary>
    Public Property MiddleServerInf() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>Custom Pattern Setting</summary>
    Public Property AuthCustomPatternSetting() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = Value
        End Set
    End Property
    '20090429 ↑added

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    Public Function Copy() As CAuthentication
        ' The new instance starts with default members, and each assignment below overwrites one
        ' of them with a copy of this object's member.
        Dim myObj As New CAuthentication()

        With myObj
            '20090430
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With

        Copy = myObj

    End Function

    ''' <summary>
    ''' Comparison
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo is read immediately inside the With block, so it must not be Nothing.
        With objInfo
            '### 20090901 ↓ Change start
            If Not (Me.AuthSetting.Equals(.AuthSetting)) Then
                Return False
            ElseIf Not (Me.UserCollection.Equals(.UserCollection)) Then
                Return False
            ElseIf Not (Me.TrackCollection.Equals(.TrackCollection)) Then
                Return False
            ElseIf Not (Me.AuthCapability.Equals(.AuthCapability)) Then
                Return False
            ElseIf Not (Me.MiddleServerInf.Equals(.MiddleServerInf)) Then
                Return False
            ElseIf Not (Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting)) Then
                Return False
            End If
            '### 20090901 ↓ Change End
        End With
        ' True only when all six member comparisons passed.
        Return True
    End Function

    ''' <summary>
    ''' Returns how many user entries the current simple mode allows; only UserAuth and
    ''' UserAuthAndTrack give a nonzero count. Example: with MaxEntry 1000 and AssignedAuthUser
    ''' "300", UserAuth returns 1000 and UserAuthAndTrack returns 300.
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' Convert.ToInt32 raises an exception for a value it cannot convert, rather than
                ' falling back to 0.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode the user share is the AssignedAuthUser value, not the full
                ' capacity.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
        ' Reached for any mode value not listed above, which also gives no user entries.
        Return 0
    End Function

    ''' <summary>
    ''' Clamps AssignedAuthUser into the range min to max, and only in UserAuthAndTrack mode; every
    ''' other mode returns at once and leaves it unchanged. Example: with min 0 and max 500, a
    ''' stored "800" becomes "500" and "-5" becomes "0".
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        If Me.AuthSetting.SimpleAuthenticateMode <> DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If
        Dim tmpVal As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        ' The checks give a range result only when min is not above max. With min 10 and max 5, a
        ' value of 3 becomes 10 but 20 becomes 5.
        If tmpVal < min Then
            tmpVal = min
        ElseIf tmpVal > max Then
            tmpVal = max
        End If
        ' Written back as text through ToString, the same form the entry-count methods read with
        ' Convert.ToInt32.
        Me.AuthSetting.AuthMode.AssignedAuthUser = tmpVal.ToString
    End Sub

    ''' <summary>
    ''' Returns the track entry count. It is the full MaxEntry in the two track-only modes, zero in
    ''' UserAuth, and in UserAuthAndTrack whatever capacity is left after the user share.
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim tmpSum As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim userSum As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' Example: MaxEntry 1000 and AssignedAuthUser 300 give 700 track entries, so users
                ' plus tracks equal the capacity. An AssignedAuthUser larger than MaxEntry would
                ' make this result negative.
                Return tmpSum - userSum
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
        Return 0
    End Function

End Class

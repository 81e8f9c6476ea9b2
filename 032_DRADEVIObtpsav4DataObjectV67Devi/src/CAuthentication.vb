' Bundles a device's user authentication data (auth setting, user and track collections, auth
' capability, middle server and custom pattern setting) into one XML-serializable object. Its
' parts are field-initialized and are copied and compared part by part, as in the other device
' objects. The wizard helpers read AuthSetting.SimpleAuthenticateMode to decide how
' AuthCapability.MaxEntry is shared. UserAuth gives all of it to users, TrackAccount and
' TrackPasswordOnly give all of it to tracks, and UserAuthAndTrack gives AssignedAuthUser to users
' and the rest to tracks. UpdateAssignedAuthUserCount keeps AssignedAuthUser inside a caller-given
' range, which changes what both Get methods return.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV67.Device")> _
Public Class CAuthentication
    '-----------------------------------------------------------------------------
    '    Property
    '-----------------------------------------------------------------------------
    Private myAuthSetting As New Device.UserAuth.CAuthSetting()
    Private myUserCollection As New Device.UserAuth.CUserInfoCollection()
    Private myTrackCollection As New Device.UserAuth.CTrackInfoCollection()
    Private myAuthCapability As New Device.UserAuth.CAuthCapability()
    Private myMiddleServerInf As New Device.UserAuth.CMiddleServerInf()
    Private myAuthCustomPatternSetting As New Device.UserAuth.CAuthCustomPatternSetting()

    '<summary>
    '    Auth Setting info
    '</summary>
    Public Property AuthSetting() As Device.UserAuth.CAuthSetting
        Get
            Return (Me.myAuthSetting)
        End Get
        Set(ByVal value As Device.UserAuth.CAuthSetting)
            Me.myAuthSetting = value
        End Set
    End Property

    '<summary>
    '    User info
    '</summary>
    Public Property UserCollection() As Device.UserAuth.CUserInfoCollection
        Get
            Return (Me.myUserCollection)
        End Get
        Set(ByVal value As Device.UserAuth.CUserInfoCollection)
            Me.myUserCollection = value
        End Set
    End Property

    '<summary>
    '    Track info
    '</summary>
    Public Property TrackCollection() As Device.UserAuth.CTrackInfoCollection
        Get
            Return (Me.myTrackCollection)
        End Get
        Set(ByVal value As Device.UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = value
        End Set
    End Property

    '<summary>
    '    Auth Capability info
    '</summary>
    Public Property AuthCapability() As Device.UserAuth.CAuthCapability
        Get
            Return (Me.myAuthCapability)
        End Get
        Set(ByVal value As Device.UserAuth.CAuthCapability)
            Me.myAuthCapability = value
        End Set
    End Property

    '<summary>
    '    Middle Server
    '</summary>
    Public Property MiddleServerInf() As Device.UserAuth.CMiddleServerInf
        Get
            Return (Me.myMiddleServerInf)
        End Get
        Set(ByVal value As Device.UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = value
        End Set
    End Property

    '<summary>
    '    Custom Setting
    '</summary>
    Public Property AuthCustomPatternSetting() As Device.UserAuth.CAuthCustomPatternSetting
        Get
            Return (Me.myAuthCustomPatternSetting)
        End Get
        Set(ByVal value As Device.UserAuth.CAuthCustomPatternSetting)
            Me.myAuthCustomPatternSetting = value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '    Method (Public)
    '-----------------------------------------------------------------------------
    Public Function Copy() As CAuthentication
        ' Builds a default instance and then overwrites all six parts with each part's own Copy
        ' result.
        Dim resObj As New CAuthentication()

        With resObj
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With

        Return (resObj)
    End Function

    ''' <summary>
    ''' Overloads rather than overrides Object.Equals. It checks the six parts in field order and
    ''' returns False at the first mismatch. A Nothing argument throws NullReferenceException inside
    ''' the With block.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If (Me.AuthSetting.Equals(.AuthSetting) = False) Then Return (False)
            If (Me.UserCollection.Equals(.UserCollection) = False) Then Return (False)
            If (Me.TrackCollection.Equals(.TrackCollection) = False) Then Return (False)
            If (Me.AuthCapability.Equals(.AuthCapability) = False) Then Return (False)
            If (Me.MiddleServerInf.Equals(.MiddleServerInf) = False) Then Return (False)
            If (Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False) Then Return (False)
        End With

        Return (True)
    End Function


#Region "Wizard Auth Mode"
    ''' <summary>
    ''' Get Max User Entry (use for check entry over capacity)
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        ' Starts at 0, so any mode value not listed in the Select Case also yields 0.
        Dim userMaxEntry As Integer = 0

        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                userMaxEntry = 0
            ' Track-only modes leave no room for user entries; their capacity is reported by
            ' GetTrackMaxEntryCount instead.
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                    UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly

                userMaxEntry = 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' Convert.ToInt32 turns the capacity into a number. If MaxEntry holds a string
                ' such as "1000", this gives 1000, and a non-numeric string throws
                ' FormatException.
                userMaxEntry = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode the user limit is the AssignedAuthUser share, not the full
                ' capacity, and a Nothing value converts to 0.
                userMaxEntry = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                userMaxEntry = 0
        End Select

        Return userMaxEntry
    End Function

    ''' <summary>
    ''' Update Assigned User count range (use for change entry over capacity)
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Only the combined user-and-track mode has an assigned user share, so every other mode
        ' leaves AssignedAuthUser untouched.
        If Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If

        Dim orgAUTH_USER_COUNT As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        ' Clamps into min..max: with min 1 and max 100, "150" becomes 100, "0" becomes 1 and "40"
        ' stays 40. The lower bound is tested first, so when min exceeds max, a value below min
        ' ends at min.
        If orgAUTH_USER_COUNT < min Then
            orgAUTH_USER_COUNT = min
        ElseIf orgAUTH_USER_COUNT > max Then
            orgAUTH_USER_COUNT = max
        End If

        ' Written back as a string even when unchanged, so a value such as "040" comes back as
        ' "40".
        Me.AuthSetting.AuthMode.AssignedAuthUser = orgAUTH_USER_COUNT.ToString()
    End Sub

    ''' <summary>
    ''' Get Max Track Entry (use for check update over capacity)
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Not initialized, but an Integer local starts at 0, so an unlisted mode returns 0.
        Dim trackMaxEntry As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                trackMaxEntry = 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                    UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ' Track-only modes get the full capacity for track entries.
                trackMaxEntry = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                trackMaxEntry = 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim TRACK_MAX_ENTRY As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim AUTH_USER_COUNT As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' The track share is the capacity minus the assigned user share: MaxEntry 1000 and
                ' AssignedAuthUser "200" give 800, so the user and track limits add up to
                ' MaxEntry. The difference is returned as is, so 1000 and 1200 give -200.
                trackMaxEntry = TRACK_MAX_ENTRY - AUTH_USER_COUNT
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                trackMaxEntry = 0
        End Select

        Return trackMaxEntry
    End Function
#End Region

End Class

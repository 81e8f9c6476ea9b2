' Holds a device's authentication data: settings, user and track collections, capability limits
' and a middle-server part, with Copy and Equals delegating to each part. The remaining methods
' read the simple authentication mode from AuthSetting to split the capacity in
' AuthCapability.MaxEntry between user entries and track entries. In the mixed mode,
' AssignedAuthUser is the user share and tracks get the rest, and UpdateAssignedAuthUserCount
' clamps that share into a range the caller supplies.
Option Strict Off
Option Explicit On

Namespace UserAuth
End Namespace

''' <summary>
''' Class for Authentication Data.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device")> _
Public Class CAuthentication

    ''' <summary>
    ''' All five parts start as new instances; Copy, Equals and the entry-count methods call into
    ''' them without Nothing checks.
    ''' </summary>
    Private myAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting()
    Private myUserCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection()
    Private myTrackCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection()
    Private myAuthCapability As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthCapability = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthCapability()
    Private myMiddleServerInf As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CMiddleServerInf = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CMiddleServerInf()

    Public Property AuthSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property

    Public Property UserCollection() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property

    Public Property TrackCollection() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    Public Property AuthCapability() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    Public Property [MiddleServerInf]() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CMiddleServerInf

        Get
            Return Me.myMiddleServerInf
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>
    ''' The clone holds what each part's Copy returns rather than this object's part references.
    ''' </summary>
    Public Function Copy() As CAuthentication
        Dim retVal As New CAuthentication()
        With retVal
            .AuthSetting = AuthSetting.Copy
            .UserCollection = UserCollection.Copy
            .TrackCollection = TrackCollection.Copy
            .AuthCapability = AuthCapability.Copy
            .MiddleServerInf = MiddleServerInf.Copy
        End With
        Return retVal
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing; the result is False at the first of the five parts that
    ''' differs.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If AuthSetting.Equals(.AuthSetting) = False Then Return False
            If UserCollection.Equals(.UserCollection) = False Then Return False
            If TrackCollection.Equals(.TrackCollection) = False Then Return False
            If AuthCapability.Equals(.AuthCapability) = False Then Return False
            If MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Returns how many user entries the current mode allows: zero in every mode without user
    ''' authentication, the whole MaxEntry capacity in user-only mode, and the assigned share in the
    ''' mixed mode.
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        Select Case AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' Convert.ToInt32 throws on text that is not a whole number; the same holds for
                ' AssignedAuthUser below.
                Return System.Convert.ToInt32(AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return System.Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Does nothing outside the mixed user-and-track mode. Otherwise AssignedAuthUser is read as a
    ''' number, clamped to min..max and written back as text. For example, with min 1 and max 10, a
    ''' stored 15 becomes "10" and a stored 0 becomes "1". Because the lower bound is tested first,
    ''' min wins when min is greater than max.
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        If AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return
        End If
        Dim n As Integer = System.Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
        If n < min Then
            n = min
        ElseIf n > max Then
            n = max
        End If
        AuthSetting.AuthMode.AssignedAuthUser = n.ToString
    End Sub

    ''' <summary>
    ''' Returns how many track entries the current mode allows: the whole MaxEntry in the two
    ''' track-only modes, zero in user-only and error modes, and in the mixed mode whatever MaxEntry
    ''' leaves after the user share. A mode matched by no Case reaches End Function without a Return
    ''' and yields Integer's default of 0.
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        Select Case AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return System.Convert.ToInt32(AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return System.Convert.ToInt32(AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim i1 As Integer = System.Convert.ToInt32(AuthCapability.MaxEntry)
                Dim i2 As Integer = System.Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                ' With MaxEntry 1000 and AssignedAuthUser 300, this gives 700 tracks while
                ' GetUserMaxEntryCount gives 300, so the two add up to MaxEntry; the result is
                ' negative if AssignedAuthUser exceeds MaxEntry.
                Return (i1 - i2)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function
End Class

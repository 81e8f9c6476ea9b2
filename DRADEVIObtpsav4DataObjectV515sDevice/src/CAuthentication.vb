Imports System.Xml.Serialization

''' <summary>
''' Holds a device's user authentication data: one auth setting, the user and track lists, the
''' device capability and the middle server info. Every member starts as a new object, so a
''' fresh instance has no null members unless a setter stores Nothing.
''' </summary>
<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CAuthentication

#Region " Private Values "

    ' Authentication - There is only one.
    Private myAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting            ' AuthenticationSetting setting
    Private myUserCollection As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection      ' UserCollection setting
    Private myTrackCollection As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection    ' TrackCollection setting
    Private myAuthCapability As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthCapability

    Private myMiddleServerInf As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CMiddleServerInf

#End Region

#Region " Public Properties "


    ''' <summary>
    ''' Setters store the reference they are given, with no copy, so callers holding the same
    ''' object see each other's changes. Use Copy to get an independent object.
    ''' </summary>
    Public Property AuthSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property

    Public Property UserCollection() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    Public Property TrackCollection() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    Public Property AuthCapability() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    Public Property MiddleServerInf() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

#End Region

#Region " Constructor/Destructor "

    Public Sub New()

    End Sub


#End Region


#Region " Public Methods "

    ''' <summary>
    ''' Deep copy, because each member builds a new object through its own Copy. A member set to
    ''' Nothing makes this throw.
    ''' </summary>
    Public Function Copy() As CAuthentication
        Dim setData As New CAuthentication
        With setData
            .AuthSetting = AuthSetting.Copy
            .UserCollection = UserCollection.Copy
            .TrackCollection = TrackCollection.Copy
            .AuthCapability = AuthCapability.Copy
            .MiddleServerInf = MiddleServerInf.Copy
        End With
        Return setData

    End Function

    ''' <summary>
    ''' Compares member by member and returns at the first difference. objInfo must not be
    ''' Nothing, because its members are read without a check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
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
    ''' Gives the number of user entries for the current mode. Only the two user modes return a
    ''' nonzero count: UserAuth gets the whole MaxEntry, and UserAuthAndTrack gets only the
    ''' share assigned to users.
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        Select Case AuthSetting.SimpleAuthenticateMode
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Changes the AssignedAuthUser value to fall between min and 
    ''' max.
    ''' </summary>
    ''' <param name="min"></param>
    ''' <param name="max"></param>
    ''' <remarks></remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Only the combined user-and-track mode keeps an assigned user count, so the value is
        ' left alone in every other mode.
        If AuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Dim Count As Integer
            Count = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
            ' Clamps the count to the range min to max. Min is checked first, so if min is
            ' greater than max the result is min. For example, with min 0 and max 1000, a
            ' stored "1200" becomes "1000".
            If Count < min Then
                Count = min
            Else
                If Count > max Then
                    Count = max
                End If
            End If
            ' Written back as text because the value is kept as a string. Convert.ToInt32
            ' above throws FormatException if that text is not a number.
            AuthSetting.AuthMode.AssignedAuthUser = Count.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Gives the number of track entries for the current mode. The track-only modes get the
    ''' whole MaxEntry. In the combined mode users and tracks share MaxEntry, so this result and
    ''' GetUserMaxEntryCount add up to MaxEntry.
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        Dim TrackMax As Integer
        Select Case AuthSetting.SimpleAuthenticateMode
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' Example: MaxEntry 1000 with AssignedAuthUser "300" leaves 700 for tracks.
                Dim total As Integer = Convert.ToInt32(AuthCapability.MaxEntry)
                Dim assignedAuthUser As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                Return total - assignedAuthUser
            Case DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                ' TrackMax is never assigned, so an unknown mode gives 0, the same as
                ' ErrorMode.
                Return TrackMax
        End Select
    End Function

#End Region

End Class

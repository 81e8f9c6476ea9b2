' Holds a device's user authentication data as one XML-serializable object: settings, registered
' users, tracking accounts and capability. It also derives entry limits from that data. The
' constructor builds all four parts so Copy and Equals can call into them directly. The current
' simple authentication mode decides how the capability's MaxEntry is shared: all of it to users,
' all of it to tracking, or, in the combined mode, AssignedAuthUser to users and the remainder to
' tracking. UpdateAssignedAuthUserCount keeps that split value within bounds the caller supplies.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

''' <summary>
''' DataObject[CAuthentication]
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObject.Device")> _
Public Class CAuthentication

#Region "PrivateField"

    Private myAuthSetting As CAuthSetting = Nothing
    Private myUserCollection As CUserInfoCollection = Nothing
    Private myTrackCollection As CTrackInfoCollection = Nothing
    Private myAuthCapability As CAuthCapability = Nothing

#End Region

#Region "Accessor"

    ''' <summary>
    ''' AuthSetting
    ''' </summary>
    Public Property AuthSetting() As CAuthSetting
        Get
            Return (myAuthSetting)
        End Get
        Set(ByVal Value As CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' UserCollection
    ''' </summary>
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return (myUserCollection)
        End Get
        Set(ByVal Value As CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' TrackCollection
    ''' </summary>
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return (myTrackCollection)
        End Get
        Set(ByVal Value As CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' AuthCapability
    ''' </summary>
    Public Property AuthCapability() As CAuthCapability
        Get
            Return (myAuthCapability)
        End Get
        Set(ByVal Value As CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constractor(none parameter)
    ''' </summary>
    Public Sub New()
        ' Each part must stay non-Nothing, because Copy and Equals dereference all four without
        ' checks.
        myAuthSetting = New CAuthSetting()
        myUserCollection = New CUserInfoCollection()
        myTrackCollection = New CTrackInfoCollection()
        myAuthCapability = New CAuthCapability()
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthentication
        Dim newObj As New CAuthentication()
        With newObj
            .AuthSetting = myAuthSetting.Copy()
            .UserCollection = myUserCollection.Copy()
            .TrackCollection = myTrackCollection.Copy()
            .AuthCapability = myAuthCapability.Copy()
        End With
        Copy = newObj
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean

        With objInfo
            ' objInfo must not be Nothing. Parts are compared in order, and the first difference
            ' returns False.
            If (Not (Me.AuthSetting.Equals(.AuthSetting))) Then
                Return (False)
            End If
            If (Not (Me.UserCollection.Equals(.UserCollection))) Then
                Return (False)
            End If
            If (Not (Me.TrackCollection.Equals(.TrackCollection))) Then
                Return (False)
            End If
            If (Not (Me.AuthCapability.Equals(.AuthCapability))) Then
                Return (False)
            End If
        End With
        Equals = (True)
    End Function
#End Region

    ''' <summary>
    ''' Get User Max Entry Count
    ''' </summary>
    ''' <returns></returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only two modes give a nonzero count: UserAuth allows the full MaxEntry, and
        ' UserAuthAndTrack allows only AssignedAuthUser. Convert.ToInt32 throws on text that isn't
        ' an integer. Example: MaxEntry 1000 and AssignedAuthUser 300 give 1000 in UserAuth mode
        ' and 300 in the combined mode.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
        'Default
        Return 0
    End Function
    ''' <summary>
    ''' Update AssignedAuthUser Count
    ''' </summary>
    ''' <param name="min">MinValue</param>
    ''' <param name="max">MaxValue</param>
    ''' <remarks></remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Outside the combined mode, AssignedAuthUser is left untouched.
        If Me.AuthSetting.SimpleAuthenticateMode <> DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If
        Dim Assigned As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        ' min is tested first, so if min exceeds max, a value below min ends at min. Example with
        ' min 10 and max 500: 800 becomes 500, 4 becomes 10, and 300 stays 300. The result is
        ' written back as text.
        If Assigned < min Then
            Assigned = min
        ElseIf Assigned > max Then
            Assigned = max
        End If
        Me.AuthSetting.AuthMode.AssignedAuthUser = Assigned.ToString
    End Sub
    ''' <summary>
    ''' Get Track Max Entry Count
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Mirrors GetUserMaxEntryCount: the tracking modes get the whole MaxEntry, UserAuth gets
        ' none, and the combined mode gets what users don't take. With MaxEntry 1000 and
        ' AssignedAuthUser 300 this returns 700, so the two counts add up to 1000. The difference
        ' has no floor, so an AssignedAuthUser above MaxEntry gives a negative count. A mode
        ' matching no case reaches End Function and returns Integer's default 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0 'Unsupported
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim MaxEntry As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim AssignedAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return MaxEntry - AssignedAuthUser
            Case DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function
End Class

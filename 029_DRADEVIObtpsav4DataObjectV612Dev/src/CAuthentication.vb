' Bundles six authentication data objects (setting, user and track collections, capability, middle
' server information and custom pattern setting) and derives entry limits from them. Copy rebuilds
' the object from each part's own Copy. Equals compares the parts in field order until the first
' mismatch. The limit methods read AuthSetting.SimpleAuthenticateMode to decide how
' AuthCapability.MaxEntry is shared. In UserAuthAndTrack mode, AssignedAuthUser entries go to
' users and the remainder goes to tracks, so UpdateAssignedAuthUserCount is the way to keep
' AssignedAuthUser within bounds before the two counts are read.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth

''' <summary>
''' Same XML namespace as the sibling device data types, so XmlSerializer places this type with
''' them.
''' </summary>
<XmlType(Namespace:="DataObjectV612.Device")> _
Public Class CAuthentication

    '------------------------------------------------------------------------------------
    'private
    '------------------------------------------------------------------------------------
    Private myAuthSetting As New CAuthSetting
    Private myUserCollection As New CUserInfoCollection
    Private myTrackCollection As New CTrackInfoCollection
    Private myAuthCapability As New UserAuth.CAuthCapability
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting

    '------------------------------------------------------------------------------------
    'public
    '------------------------------------------------------------------------------------
    ' (get/set)
    Public Property AuthSetting() As CAuthSetting
        Get
            ' Returns the live reference; changes made through it change this object.
            Return (myAuthSetting)
        End Get
        Set(ByVal Value As CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return (myUserCollection)
        End Get
        Set(ByVal Value As CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return (myTrackCollection)
        End Get
        Set(ByVal Value As CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return (myAuthCapability)
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return (myMiddleServerInf)
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return (myAuthCustomPatternSetting)
        End Get
        Set(ByVal Value As UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialize the instance
    ''' </summary>
    Public Sub New()
        ' do nothing
    End Sub

    ''' <summary>
    ''' make a clone
    ''' </summary>
    ''' <returns>clone object</returns>
    Public Function Copy() As CAuthentication
        ' Each of the six parts is replaced with its own Copy result, so how deep the clone goes
        ' depends on those types.
        Dim copydata As New CAuthentication
        With copydata
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
            .MiddleServerInf = Me.MiddleServerInf.Copy
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
        End With
        Return copydata
    End Function

    ''' <summary>
    ''' compares the contents of the objects.
    ''' </summary> 
    ''' <returns>return value# True : ==  False : !=</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing; its parts are read directly, and the first unequal part
        ' returns False.
        With objInfo

            If (Me.AuthSetting.Equals(.AuthSetting) = False) Then
                Return False
            End If
            If (Me.UserCollection.Equals(.UserCollection) = False) Then
                Return False
            End If
            If (Me.TrackCollection.Equals(.TrackCollection) = False) Then
                Return False
            End If
            If (Me.AuthCapability.Equals(.AuthCapability) = False) Then
                Return False
            End If
            If (Me.MiddleServerInf.Equals(.MiddleServerInf) = False) Then
                Return False
            End If
            If (Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Get the usable number of entries for 'UserInfo'. 
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        ' Starts at 0; only the two user-authentication modes assign anything else.
        Dim maxEntryCount As Integer

        Select Case Me.AuthSetting.SimpleAuthenticateMode

            Case CAuthSetting.EAuthModeSimple.None
                maxEntryCount = 0

            Case CAuthSetting.EAuthModeSimple.TrackAccount
                maxEntryCount = 0

            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                maxEntryCount = 0

            Case CAuthSetting.EAuthModeSimple.UserAuth
                ' In plain UserAuth mode the whole MaxEntry capacity goes to user entries.
                maxEntryCount = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)

            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In UserAuthAndTrack mode users get exactly AssignedAuthUser entries, e.g. "200"
                ' gives 200; a value that is not an integer makes Convert.ToInt32 throw.
                maxEntryCount = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

            Case CAuthSetting.EAuthModeSimple.ErrorMode
                maxEntryCount = 0

            Case Else
                maxEntryCount = 0
        End Select

        Return maxEntryCount

    End Function

    ''' <summary>
    ''' Update value of 'AssignedAuthUser'
    ''' </summary>
    ''' <param name="min">min value</param>
    ''' <param name="max">max value</param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Only the mixed mode stores a user/track split, so in every other mode AssignedAuthUser
        ' is left untouched.
        If (Me.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack) Then
            Return
        End If

        Dim current As Integer = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        ' Clamp into [min, max]: with min 0 and max 100, 150 becomes 100 and -5 becomes 0. The min
        ' check comes first, so the clamp assumes min <= max.
        If (current < min) Then
            current = min
        ElseIf (current > max) Then
            current = max
        End If

        ' Written back as a string, the form that both count methods parse with Convert.ToInt32.
        Me.AuthSetting.AuthMode.AssignedAuthUser = current.ToString()
    End Sub

    ''' <summary>
    ''' Get the usable number of entries for 'TrackInfo'. 
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Stays 0 for None, UserAuth, ErrorMode and unlisted modes; Case Else assigns nothing and
        ' relies on this default.
        Dim maxEntryCount As Integer

        Select Case Me.AuthSetting.SimpleAuthenticateMode

            Case CAuthSetting.EAuthModeSimple.None
                maxEntryCount = 0

            Case CAuthSetting.EAuthModeSimple.TrackAccount
                ' Track-only modes give the whole MaxEntry capacity to track entries.
                maxEntryCount = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)

            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                maxEntryCount = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)

            Case CAuthSetting.EAuthModeSimple.UserAuth
                maxEntryCount = 0

            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim nTotalTrackMaxEntryCount As Integer
                Dim nUsedAuthUser As Integer

                nTotalTrackMaxEntryCount = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
                nUsedAuthUser = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

                ' Tracks get what users leave: MaxEntry 1000 with AssignedAuthUser 200 gives 800
                ' here and 200 from GetUserMaxEntryCount, adding up to MaxEntry. If
                ' AssignedAuthUser exceeds MaxEntry, the result is negative.
                maxEntryCount = nTotalTrackMaxEntryCount - nUsedAuthUser

            Case CAuthSetting.EAuthModeSimple.ErrorMode
                maxEntryCount = 0

            Case Else
        End Select

        Return maxEntryCount
    End Function
End Class

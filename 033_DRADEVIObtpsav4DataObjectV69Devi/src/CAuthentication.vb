' Groups a device's user-authentication data into six members: the auth setting, user and track
' info collections, auth capability, middle-server info and a custom-pattern setting. It follows
' the construct-copy-compare pattern of the other device objects: defaults from the constructor,
' Copy rebuilding each member through its own Copy, and Equals stopping at the first mismatch. It
' also splits the capability's MaxEntry between users and tracks according to
' AuthSetting.SimpleAuthenticateMode. GetUserMaxEntryCount and GetTrackMaxEntryCount each return
' one side's share, and UpdateAssignedAuthUserCount clamps the stored user share that both read in
' the combined mode.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' Authentication class
''' </summary>
<XmlType(Namespace:="DataObjectV69.Device")> _
Public Class CAuthentication

#Region "Member"
    ' Authentication setting
    Private myAuthSetting As UserAuth.CAuthSetting

    ' User info collection
    Private myUserCollection As UserAuth.CUserInfoCollection

    ' Track info collection
    Private myTrackCollection As UserAuth.CTrackInfoCollection

    ' Authentication capability
    Private myAuthCapability As UserAuth.CAuthCapability

    ' MiddleServer info
    Private myMiddleServerInf As UserAuth.CMiddleServerInf

    ' AuthCustomPattern info
    Private myAuthCustomPatternSetting As UserAuth.CAuthCustomPatternSetting

#End Region

#Region "Properties"
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property

    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property

    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = Value
        End Set
    End Property
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return Me.myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthCustomPatternSetting)
            Me.myAuthCustomPatternSetting = Value
        End Set
    End Property
#End Region

#Region "New"
    '''<summary>
    ''' Constructor
    '''</summary>
    Public Sub New()
        ' Every member is created here, so Copy, Equals and the entry-count methods can
        ' dereference AuthSetting and AuthCapability on a new instance without checks.
        Me.myAuthSetting = New UserAuth.CAuthSetting
        Me.myUserCollection = New UserAuth.CUserInfoCollection
        Me.myTrackCollection = New UserAuth.CTrackInfoCollection
        Me.myAuthCapability = New UserAuth.CAuthCapability
        Me.myMiddleServerInf = New UserAuth.CMiddleServerInf
        Me.myAuthCustomPatternSetting = New UserAuth.CAuthCustomPatternSetting
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Each of the six members is replaced with its own Copy result; the defaults made by New are
    ''' discarded.
    ''' </summary>
    Public Function Copy() As CAuthentication
        Dim cpy As CAuthentication = New CAuthentication
        With cpy
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With

        Return cpy
    End Function
#End Region

#Region "Equals"

    ''' <summary>
    ''' Overloads, so it is used only for an argument typed as CAuthentication. A Nothing argument
    ''' throws NullReferenceException at the first member access rather than returning False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Me.AuthSetting.Equals(.AuthSetting) = False Then
                Return False
            End If
            If Me.UserCollection.Equals(.UserCollection) = False Then
                Return False
            End If
            If Me.TrackCollection.Equals(.TrackCollection) = False Then
                Return False
            End If
            If Me.AuthCapability.Equals(.AuthCapability) = False Then
                Return False
            End If
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then
                Return False
            End If
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then
                Return False
            End If
        End With

        ' Reached only when all six member comparisons matched.
        Return True
    End Function

#End Region
    ''' <summary>
    ''' Only the UserAuth and UserAuthAndTrack modes give users any entries; every other mode,
    ''' including ErrorMode and values outside the listed cases, yields 0.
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
                ' In pure user mode, users may take the whole MaxEntry capacity.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode, the user share is the stored AssignedAuthUser.
                ' Convert.ToInt32 turns Nothing into 0 and throws on text that is not a whole
                ' number.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' UpdateAssignedAuthUserCount
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Clamping applies only in the combined mode, the only mode whose counts read
        ' AssignedAuthUser; in other modes the stored value is left as it is.
        If Me.AuthSetting.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Dim Value As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

            ' Example with min 1 and max 500: 700 becomes 500, 0 becomes 1 and 250 stays. If min
            ' exceeds max, say min 10 and max 5, then 7 becomes 10 and 12 becomes 5.
            If Value < min Then
                Value = min
            ElseIf Value > max Then
                Value = max
            End If

            ' Written back as decimal text, the form the Convert.ToInt32 calls in this class read.
            Me.AuthSetting.AuthMode.AssignedAuthUser = Value.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of GetUserMaxEntryCount: tracks get entries only in the two track modes and in
    ''' the combined mode.
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ' Both track modes give tracks the whole MaxEntry capacity.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim AllEntry As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim UserEntry As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' Tracks get what users leave: MaxEntry 1000 with AssignedAuthUser 200 gives 800,
                ' so the two counts add up to MaxEntry. The result is negative when
                ' AssignedAuthUser exceeds MaxEntry; clamping with a max no larger than MaxEntry
                ' keeps it at 0 or more.
                Dim leftEntry As Integer = AllEntry - UserEntry
                Return leftEntry
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                ' An Integer declared without a value is 0, so unlisted modes return 0 here as
                ' well.
                Dim value As Integer
                Return value
        End Select
    End Function
End Class

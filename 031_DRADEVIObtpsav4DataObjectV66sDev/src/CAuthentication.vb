' Groups a device's authentication data: the authentication setting, user and track lists,
' capability, a middle server entry and a custom login pattern. Copy and Equals work part by part
' through each part's own methods. The remaining methods derive entry limits from
' AuthSetting.SimpleAuthenticateMode. Depending on the mode, the capability's MaxEntry goes to
' users, to tracks, or is split between them. In the combined user-and-track mode,
' AssignedAuthUser is the user share and the remainder goes to tracks. UpdateAssignedAuthUserCount
' clamps that share in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth

<Xml.Serialization.XmlType(Namespace:="DataObjectV66s.Device")> _
Public Class CAuthentication
    ''' <summary>
    ''' Each part starts as a new instance, so a fresh object can be read or copied without null
    ''' checks.
    ''' </summary>
    Private myAuthSetting As New CAuthSetting
    ''' <summary>
    ''' 認証方法設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthSetting() As CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal value As CAuthSetting)
            myAuthSetting = value
        End Set
    End Property

    Private myUserCollection As New CUserInfoCollection
    ''' <summary>
    ''' ユーザー情報██リスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal value As CUserInfoCollection)
            myUserCollection = value
        End Set
    End Property

    Private myTrackCollection As New CTrackInfoCollection
    ''' <summary>
    ''' 部門管理情報██リスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal value As CTrackInfoCollection)
            myTrackCollection = value
        End Set
    End Property

    Private myAuthCapability As New CAuthCapability
    ''' <summary>
    ''' 認証能力情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthCapability() As CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal value As CAuthCapability)
            myAuthCapability = value
        End Set
    End Property

    Private myMiddleServerInf As New CMiddleServerInf
    ''' <summary>
    ''' 共通認証機器情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MiddleServerInf() As CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal value As CMiddleServerInf)
            myMiddleServerInf = value
        End Set
    End Property

    Private myAuthCustomPatternSetting As New CAuthCustomPatternSetting
    ''' <summary>
    ''' 認証ログイン設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthCustomPatternSetting() As CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal value As CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = value
        End Set
    End Property


#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' Every part of the result is replaced with the source part's Copy, so the new instance owns
    ''' separate part objects.
    ''' </summary>
    Public Function Copy() As CAuthentication
        Dim ret As New CAuthentication
        With ret
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
            .MiddleServerInf = Me.MiddleServerInf.Copy
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
        End With
        Return ret
    End Function
#End Region

    ''' <summary>
    ''' objInfo must not be Nothing. Parts are compared in declaration order, and the method returns
    ''' at the first one that differs.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean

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

            If MiddleServerInf.Equals(.MiddleServerInf) = False Then
                Return False
            End If

            If AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then
                Return False
            End If

        End With

        Return True

    End Function

    Public Function GetUserMaxEntryCount() As Integer

        Dim result As Integer
        ' The simplified mode alone decides which numeric field supplies the user limit.
        Dim simpleAuthMode As CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode

        ' A mode value outside these cases leaves result at its default of 0.
        Select Case simpleAuthMode
            Case CAuthSetting.EAuthModeSimple.None,
                 CAuthSetting.EAuthModeSimple.TrackAccount,
                 CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                result = 0
            Case CAuthSetting.EAuthModeSimple.UserAuth
                ' With user authentication only, all of MaxEntry belongs to users. For example,
                ' "500" gives 500.
                result = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode, users get only the assigned share, not the full
                ' capability.
                result = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                result = 0
        End Select

        Return result

    End Function

    ''' <summary>
    ''' This only acts in UserAuthAndTrack mode. AssignedAuthUser is forced into the range min to
    ''' max, so with min 0 and max 100 a stored "150" becomes "100". The min test runs first, so if
    ''' min exceeds max, a value below min is raised to min.
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(min As Integer, max As Integer)

        Dim simpleAuthMode As CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode
        If simpleAuthMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Return

        ' AssignedAuthUser is stored as text and must parse as an integer, otherwise
        ' Convert.ToInt32 throws.
        Dim currentValue = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        If currentValue < min Then
            currentValue = min
        ElseIf currentValue > max Then
            currentValue = max
        End If

        ' The clamped value is written back as text, replacing the stored setting.
        Me.AuthSetting.AuthMode.AssignedAuthUser = currentValue.ToString()

    End Sub

    Public Function GetTrackMaxEntryCount() As Integer

        Dim result As Integer
        Dim simpleAuthMode As CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode

        Select Case simpleAuthMode
            Case CAuthSetting.EAuthModeSimple.None
                result = 0

            Case CAuthSetting.EAuthModeSimple.TrackAccount,
                 CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ' In either track-only mode, all of MaxEntry belongs to tracks.
                result = Convert.ToInt32(Me.AuthCapability.MaxEntry)

            Case CAuthSetting.EAuthModeSimple.UserAuth
                result = 0

            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' The track limit is what is left after the user share. For example, MaxEntry
                ' "1000" and AssignedAuthUser "300" give 700, so the user and track limits
                ' together add up to MaxEntry.
                Dim maxTrack = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim assignedAuth = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

                ' If AssignedAuthUser exceeds MaxEntry, the result is negative. Clamping it with
                ' UpdateAssignedAuthUserCount to a maximum of MaxEntry keeps the result at zero or
                ' above.
                result = maxTrack - assignedAuth

            Case CAuthSetting.EAuthModeSimple.ErrorMode
                result = 0
        End Select

        Return result

    End Function

End Class

''' <summary>
''' Groups a device's user-authentication data into one XML-serializable object: auth settings,
''' registered users, track entries, the device's auth capability, a middle-server record and a
''' custom pattern setting. Copy and Equals walk the six members one by one. GetUserMaxEntryCount
''' and GetTrackMaxEntryCount derive, from the simple authentication mode, how many user and track
''' entries may be registered. In the combined user-and-track mode the capability's MaxEntry is
''' shared: AssignedAuthUser is the user part and the remainder goes to tracks.
''' UpdateAssignedAuthUserCount clamps that shared value, which both counting methods read.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CAuthentication

#Region "プロパティ"

    ''' <summary>
    ''' Fields are created with New so the getters return usable objects. XmlSerializer replaces
    ''' only the members present in the XML.
    ''' </summary>
    Private myAuthSetting As New UserAuth.CAuthSetting
    Private myUserCollection As New UserAuth.CUserInfoCollection
    Private myTrackCollection As New UserAuth.CTrackInfoCollection
    Private myAuthCapability As New UserAuth.CAuthCapability
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting

    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property

    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = Value
        End Set
    End Property

#End Region

#Region "初期化メソッド"

    ''' <summary>
    ''' Does nothing beyond the field initializers. A public parameterless constructor is what
    ''' XmlSerializer needs to create the object.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "データ複製用メソッド"

    ''' <summary>
    ''' Returns a new object whose six members are each member's own Copy. Every member must be
    ''' non-Nothing.
    ''' </summary>
    Public Function Copy() As CAuthentication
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

    ''' <summary>
    ''' Stops at the first member whose Equals reports a difference. objInfo must not be Nothing,
    ''' because its members are read unchecked.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Me.AuthSetting.Equals(.AuthSetting) = False Then Return False
            If Me.UserCollection.Equals(.UserCollection) = False Then Return False
            If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False
            If Me.AuthCapability.Equals(.AuthCapability) = False Then Return False
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' 設定可能な最大ユーザー登録件数を計算する。
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        ' Stays 0 for every mode that has no per-user entries.
        Dim iUserMaxEntryCount As Integer

        ' Only the two user modes give a nonzero limit. UserAuth gets the device's whole MaxEntry,
        ' while UserAuthAndTrack gets only the share stored in AssignedAuthUser.
        Select Case Me.AuthSetting.SimpleAuthenticateMode

            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                iUserMaxEntryCount = 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                iUserMaxEntryCount = 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                iUserMaxEntryCount = 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                iUserMaxEntryCount = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            ' In the combined mode the user limit is the assigned share, not MaxEntry. For
            ' example, MaxEntry 1000 with AssignedAuthUser "300" gives 300 here and leaves 700 for
            ' GetTrackMaxEntryCount. AssignedAuthUser is held as text (it is written back with
            ' ToString), so non-numeric text makes Convert.ToInt32 throw.
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ''--- Redmine #1185
                iUserMaxEntryCount = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                iUserMaxEntryCount = 0
            ' Unknown mode values fall back to 0, the same as ErrorMode.
            Case Else
                iUserMaxEntryCount = 0

        End Select

        Return iUserMaxEntryCount

    End Function

    ''' <summary>
    ''' ユーザー認証と部課制認証の設定の場合、認証ユーザー割当数を min～max の範囲に補正する。
    ''' </summary>
    ''' <remarks>ユーザー認証と部課制認証の設定以外の場合は何もしない。</remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        ' Only the combined mode stores a user share, so in any other mode AssignedAuthUser is
        ' left untouched.
        If Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If

        Dim count As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        ' min is tested first, so when min exceeds max a value below min ends at min. With min 1
        ' and max 500: "0" becomes "1", "800" becomes "500", and "250" stays.
        If count < min Then
            count = min
        ElseIf count > max Then
            count = max
        End If

        ' The value is written back as text even when it was in range, so a stored "007" comes
        ' back as "7".
        Me.AuthSetting.AuthMode.AssignedAuthUser = count.ToString

    End Sub
    ''' <summary>
    ''' 設定可能な最大部課制登録件数を計算する。
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Stays 0 through Case Else and in the modes without track entries.
        Dim iParamSupportDepertmentCode As Integer

        Dim maxEntry As Integer
        Dim assignUserMaxEntryCount As Integer

        ' Mirrors GetUserMaxEntryCount: the two track-only modes get the whole MaxEntry, and the
        ' user-only mode gets 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                iParamSupportDepertmentCode = 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                iParamSupportDepertmentCode = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                iParamSupportDepertmentCode = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                iParamSupportDepertmentCode = 0
            ' The track share is what remains of MaxEntry after the assigned user share. For
            ' example, MaxEntry 1000 with AssignedAuthUser "300" gives 700, so the two counts add
            ' up to MaxEntry. If AssignedAuthUser exceeds MaxEntry the result is negative;
            ' clamping first with UpdateAssignedAuthUserCount, using a min of 0 or more and a max
            ' of MaxEntry, keeps it at or above 0.
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                '--- Redmine #1185
                maxEntry = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                assignUserMaxEntryCount = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                iParamSupportDepertmentCode = maxEntry - assignUserMaxEntryCount

            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                iParamSupportDepertmentCode = 0
            Case Else
        End Select

        Return iParamSupportDepertmentCode
    End Function
#End Region

End Class

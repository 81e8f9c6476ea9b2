' Gathers the device's authentication data into one XML-serializable object: the mode setting, the
' user and track collections, the capability, MiddleServerInf and the custom-pattern setting. It
' also works out how many user and track entries the current mode allows. SimpleAuthenticateMode
' decides the split. In UserAuthAndTrack mode AssignedAuthUser slots go to users and the rest of
' MaxEntry to tracks. TrackAccount and TrackPasswordOnly give all of MaxEntry to tracks, and
' UserAuth gives all of it to users. UpdateAssignedAuthUserCount keeps the user share within
' caller bounds, and CompareWithout_AssignUser_N_MaxEntry works like Equals but sends AuthSetting
' and AuthCapability through their CompareWithout_ methods.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth

''' <summary>
''' 認証設定
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV613.Device")> _
Public Class CAuthentication
    ''' <summary>
    ''' 認証・部門管理
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
    ''' <summary>
    ''' The setter stores the given reference as is; every counting method below reads AuthSetting
    ''' and AuthCapability, so neither may be set to Nothing.
    ''' </summary>
    Public Property AuthSetting() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting)
            myAuthSetting = value
        End Set
        Get
            Return myAuthSetting
        End Get
    End Property

    ''' <summary>
    ''' ユーザー認証
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserCollection As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
    Public Property UserCollection() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection)
            myUserCollection = value
        End Set
        Get
            Return myUserCollection
        End Get
    End Property

    ''' <summary>
    ''' 部門管理
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackCollection As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection
    Public Property TrackCollection() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection)
            myTrackCollection = value
        End Set
        Get
            Return myTrackCollection
        End Get
    End Property

    ''' <summary>
    ''' 認証能力
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthCapability As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthCapability
    Public Property AuthCapability() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthCapability
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthCapability)
            myAuthCapability = value
        End Set
        Get
            Return myAuthCapability
        End Get
    End Property

    ''' <summary>
    ''' 中継サーバー情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myMiddleServerInf As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CMiddleServerInf
    Public Property MiddleServerInf() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CMiddleServerInf
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CMiddleServerInf)
            myMiddleServerInf = value
        End Set
        Get
            Return myMiddleServerInf
        End Get
    End Property

    ''' <summary>
    ''' 認証カスタムパターンについて
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthCustomPatternSetting As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthCustomPatternSetting
    Public Property AuthCustomPatternSetting() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthCustomPatternSetting
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = value
        End Set
        Get
            Return myAuthCustomPatternSetting
        End Get
    End Property

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>ディープコピー</returns>
    ''' <remarks>ディープコピー</remarks>
    Public Function Copy() As CAuthentication
        ' Each of the six members is replaced by its own Copy, so the result shares no member
        ' instance with Me.
        Dim _copy As New CAuthentication
        _copy.AuthSetting = Me.AuthSetting.Copy
        _copy.UserCollection = Me.UserCollection.Copy
        _copy.TrackCollection = Me.TrackCollection.Copy
        _copy.AuthCapability = Me.AuthCapability.Copy
        _copy.MiddleServerInf = Me.MiddleServerInf.Copy
        _copy.AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
        Return _copy
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing; False is returned at the first of the six members that
        ' differs.
        With objInfo
            If Not Me.AuthSetting.Equals(.AuthSetting) Then Return False
            If Not Me.UserCollection.Equals(.UserCollection) Then Return False
            If Not Me.TrackCollection.Equals(.TrackCollection) Then Return False
            If Not Me.AuthCapability.Equals(.AuthCapability) Then Return False
            If Not Me.MiddleServerInf.Equals(.MiddleServerInf) Then Return False
            If Not Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' ユーザー認証の最大数を返します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only two modes give a nonzero result: UserAuth returns the whole MaxEntry and
        ' UserAuthAndTrack returns only the AssignedAuthUser share. Every other mode returns 0,
        ' including values outside the listed cases.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                'ユーザー認証の最大数を返す場合は使用されない
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuth
                ' With MaxEntry 1000 in UserAuth mode the result is 1000, matching
                ' GetTrackMaxEntryCount, which gives tracks 0 in this mode.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' ユーザー認証割り当て数を更新（設定可能アカウント数に対する数）
    ''' </summary>
    ''' <param name="min">設定可能アカウント数</param>
    ''' <param name="max">最大登録数</param>
    ''' <remarks></remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Outside UserAuthAndTrack mode the call changes nothing.
        If Me.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Dim assignedAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            ' The lower bound is tested first and the upper one only in the Else branch, so if min
            ' exceeds max the result is min. Example with min 10 and max 50: a current 5 becomes
            ' 10, 60 becomes 50 and 30 stays 30.
            If assignedAuthUser < min Then
                assignedAuthUser = min
            Else
                If assignedAuthUser > max Then
                    assignedAuthUser = max
                End If
            End If
            ' The clamped count is written back as text, the form in which GetUserMaxEntryCount
            ' and GetTrackMaxEntryCount read it through Convert.ToInt32.
            Me.AuthSetting.AuthMode.AssignedAuthUser = assignedAuthUser.ToString
        End If
    End Sub

    ''' <summary>
    ''' 部門管理の最大数を返します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTrackMaxEntryCount() As Integer
        ' maxEntryCount starts at 0, so a mode value that matches no case returns 0.
        Dim maxEntryCount As Integer
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                maxEntryCount = 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                ' Both track modes give all of MaxEntry to tracks; for example MaxEntry 1000 gives
                ' 1000.
                maxEntryCount = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                maxEntryCount = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuth
                maxEntryCount = 0
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim _maxCount As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim _userCount As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' Tracks get whatever users have not been assigned: MaxEntry 1000 with
                ' AssignedAuthUser 200 gives 800, so this result and GetUserMaxEntryCount add up
                ' to MaxEntry. The difference is negative if AssignedAuthUser exceeds MaxEntry;
                ' UpdateAssignedAuthUserCount prevents that only when the max it is given is at
                ' most MaxEntry.
                maxEntryCount = _maxCount - _userCount
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                maxEntryCount = 0
        End Select
        Return maxEntryCount
    End Function

    ''' <summary>
    ''' 比較
    ''' AuthSetting.AuthMode.AssignedAuthUser 無し
    ''' AuthCapability.MaxEntry            無し
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompareWithout_AssignUser_N_MaxEntry(ByVal objInfo As CAuthentication) As Boolean
        ' Uses the same order and early False as Equals. Only AuthSetting and AuthCapability go
        ' through their CompareWithout_ methods; the other four members still use Equals. objInfo
        ' must not be Nothing.
        With objInfo
            If Not Me.AuthSetting.CompareWithout_AssignedAuthUser(.AuthSetting) Then Return False
            If Not Me.UserCollection.Equals(.UserCollection) Then Return False
            If Not Me.TrackCollection.Equals(.TrackCollection) Then Return False
            If Not Me.AuthCapability.CompareWithout_MaxEntry(.AuthCapability) Then Return False
            If Not Me.MiddleServerInf.Equals(.MiddleServerInf) Then Return False
            If Not Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) Then Return False
        End With
        Return True
    End Function
End Class

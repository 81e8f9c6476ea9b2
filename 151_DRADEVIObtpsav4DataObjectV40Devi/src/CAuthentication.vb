' Gathers the authentication data into one object serialized to XML: the auth settings, the user
' and tracking account collections, the capability limits and middle server details. Copy and
' Equals delegate to each member in a fixed order, as in the other data classes. The count methods
' read SimpleAuthenticateMode to split the capacity in AuthCapability.MaxEntry. Pure user
' authentication gives all of it to users, the tracking modes give all of it to tracking accounts,
' and the combined mode gives AssignedAuthUser to users and the rest to tracking.
' UpdateAssignedAuthUserCount clamps that split value, and with a max no greater than MaxEntry it
' keeps the tracking count from going negative.
Imports System.Xml.Serialization

''' <summary>
''' 認証関連情報
''' </summary>
<XmlType(Namespace:="DataObjectV40.Device")> _
Public Class CAuthentication

    ''' <summary>
    ''' Every member starts as a new instance, so the count methods can read AuthSetting and
    ''' AuthCapability on a fresh object. Replacing either with Nothing makes them throw.
    ''' </summary>
    Private myAuthSetting As New Device.UserAuth.CAuthSetting

    ''' <summary>認証設定</summary>
    Public Property AuthSetting() As Device.UserAuth.CAuthSetting
        Get
            Return (myAuthSetting)
        End Get
        Set(ByVal value As Device.UserAuth.CAuthSetting)
            myAuthSetting = value
        End Set
    End Property


    Private myUserCollection As New Device.UserAuth.CUserInfoCollection

    ''' <summary>ユーザーコレクション</summary>
    Public Property UserCollection() As Device.UserAuth.CUserInfoCollection
        Get
            Return (myUserCollection)
        End Get
        Set(ByVal value As Device.UserAuth.CUserInfoCollection)
            myUserCollection = value
        End Set
    End Property

    Private myTrackCollection As New Device.UserAuth.CTrackInfoCollection

    ''' <summary>アカウントコレクション</summary>
    Public Property TrackCollection() As Device.UserAuth.CTrackInfoCollection
        Get
            Return (myTrackCollection)
        End Get
        Set(ByVal value As Device.UserAuth.CTrackInfoCollection)
            myTrackCollection = value
        End Set
    End Property

    Private myAuthCapability As New Device.UserAuth.CAuthCapability

    ''' <summary>認証性能情報</summary>
    Public Property AuthCapability() As Device.UserAuth.CAuthCapability
        Get
            Return (myAuthCapability)
        End Get
        Set(ByVal value As Device.UserAuth.CAuthCapability)
            myAuthCapability = value
        End Set
    End Property

    Private myMiddleServerInf As New Device.UserAuth.CMiddleServerInf

    ''' <summary>ミドルサーバー情報</summary>
    Public Property MiddleServerInf() As Device.UserAuth.CMiddleServerInf
        Get
            Return (myMiddleServerInf)
        End Get
        Set(ByVal value As Device.UserAuth.CMiddleServerInf)
            myMiddleServerInf = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new instance and gives it each member's Copy result in place of the default
    ''' instances.
    ''' </summary>
    Public Function Copy() As CAuthentication
        Dim ret As New CAuthentication
        With ret
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
            .MiddleServerInf = Me.MiddleServerInf.Copy
        End With
        Return (ret)
    End Function

    ''' <summary>
    ''' 認証関連情報が同一であるかどうか
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' Passing Nothing throws when .AuthSetting is read. Members are compared in declaration
        ' order, and the first mismatch returns False.
        With objInfo
            If Not Me.AuthSetting.Equals(.AuthSetting) Then
                Return (False)
            ElseIf Not Me.UserCollection.Equals(.UserCollection) Then
                Return (False)
            ElseIf Not Me.TrackCollection.Equals(.TrackCollection) Then
                Return (False)
            ElseIf Not Me.AuthCapability.Equals(.AuthCapability) Then
                Return (False)
            ElseIf Not Me.MiddleServerInf.Equals(.MiddleServerInf) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

    ''' <summary>
    ''' Userアカウント数を得る。
    ''' </summary>
    ''' <returns>Userアカウント数</returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the two user-authentication modes give users a count. Counts pass through
        ' Convert.ToInt32, so text that is not numeric throws rather than becoming 0.
        Select Case AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(AuthCapability.MaxEntry)

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In combined mode the user share is the assigned part of the split, not the full
                ' capacity. For example, MaxEntry "1000" with AssignedAuthUser "300" gives 300
                ' here.
                Return Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)

            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0

            ' Any mode value not listed above also gives no user accounts.
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Userアカウント数を調整する。
    ''' </summary>
    ''' <param name="min">Userアカウント数(Min)</param>
    ''' <param name="max">Userアカウント数(Max)</param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Only the combined mode has a split to adjust, and every other mode leaves
        ' AssignedAuthUser unchanged.
        If AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Exit Sub
        End If

        Dim num As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
        ' The lower bound is checked first, so with min 1 and max 1000 a value of 0 becomes 1 and
        ' 1200 becomes 1000. If min exceeds max, a value below min becomes min even though it is
        ' above max.
        If (num < min) Then
            num = min
        ElseIf (num > max) Then
            num = max
        End If
        ' The clamped value is stored back as plain decimal text, for example "1000".
        AuthSetting.AuthMode.AssignedAuthUser = num.ToString
    End Sub

    ''' <summary>
    ''' Trackが作成可能なアカウント数を得る。
    ''' </summary>
    ''' <returns>作成可能なアカウント数</returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' An Integer starts at 0, so a mode that matches no Case also returns 0.
        Dim result As Integer

        Select Case AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                result = 0
                Exit Select

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ' In both tracking modes, tracking accounts get the whole capacity.
                result = Convert.ToInt32(AuthCapability.MaxEntry)
                Exit Select

            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                result = Convert.ToInt32(AuthCapability.MaxEntry)
                Exit Select

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                result = 0
                Exit Select

            ' The tracking share is what remains after the users' share. For example, MaxEntry
            ' 1000 and AssignedAuthUser 300 give 700. If AssignedAuthUser is above MaxEntry the
            ' result is negative, for example 1000 - 1200 = -200.
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim max As Integer = Convert.ToInt32(AuthCapability.MaxEntry)
                Dim count As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                result = (max - count)
                Exit Select

            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                result = 0
                Exit Select
        End Select

        Return result
    End Function

End Class

' Groups a device's six authentication-related settings objects and derives from them how many
' user and track entries may be created. Copy rebuilds each member through its own Copy, and
' Equals stops at the first member whose Equals fails. GetUserMaxEntryCount and
' GetTrackMaxEntryCount both branch on AuthSetting.SimpleAuthenticateMode and read
' AuthCapability.MaxEntry and AuthSetting.AuthMode.AssignedAuthUser. In the combined mode, the two
' results therefore split MaxEntry between users and tracks, and UpdateAssignedAuthUserCount keeps
' that split inside bounds given by the caller.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary>認証設定</summary>
<XmlTypeAttribute(NAMESPACE:="DataObjectV65.Device")> Public Class CAuthentication
    ''' <summary>認証設定</summary>
    Private myAuthSetting As UserAuth.CAuthSetting = New UserAuth.CAuthSetting
    ''' <summary>認証設定</summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return (Me.myAuthSetting)
        End Get
        Set(ByVal value As UserAuth.CAuthSetting)
            ' No check is made on the assigned value. Copy, Equals and both count methods
            ' dereference AuthSetting, so it must never be left as Nothing.
            Me.myAuthSetting = value
        End Set
    End Property
    ''' <summary>ユーザー管理設定情報コレクション</summary>
    Private myUserCollection As UserAuth.CUserInfoCollection = New UserAuth.CUserInfoCollection
    ''' <summary>ユーザー管理設定情報コレクション</summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return (Me.myUserCollection)
        End Get
        Set(ByVal value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = value
        End Set
    End Property
    ''' <summary>部門管理設定情報コレクション</summary>
    Private myTrackCollection As UserAuth.CTrackInfoCollection = New UserAuth.CTrackInfoCollection
    ''' <summary>部門管理設定情報コレクション</summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return (Me.myTrackCollection)
        End Get
        Set(ByVal value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = value
        End Set
    End Property
    ''' <summary>認証ユーザー情報/世代管理情報において取り扱い可能な最大数</summary>
    Private myAuthCapability As UserAuth.CAuthCapability = New UserAuth.CAuthCapability
    ''' <summary>認証ユーザー情報/世代管理情報において取り扱い可能な最大数</summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return (Me.myAuthCapability)
        End Get
        Set(ByVal value As UserAuth.CAuthCapability)
            Me.myAuthCapability = value
        End Set
    End Property
    ''' <summary>中間サーバー情報/世代管理情報</summary>
    Private myMiddleServerInf As UserAuth.CMiddleServerInf = New UserAuth.CMiddleServerInf
    ''' <summary>中間サーバー情報/世代管理情報</summary>
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return (Me.myMiddleServerInf)
        End Get
        Set(ByVal value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = value
        End Set
    End Property
    ''' <summary>任意認証の規則 </summary>
    Private myAuthCustomPatternSetting As UserAuth.CAuthCustomPatternSetting = New UserAuth.CAuthCustomPatternSetting
    ''' <summary>任意認証の規則 </summary>
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return (Me.myAuthCustomPatternSetting)
        End Get
        Set(ByVal value As UserAuth.CAuthCustomPatternSetting)
            Me.myAuthCustomPatternSetting = value
        End Set
    End Property
    ''' <summary>
    ''' COPY
    ''' </summary>
    ''' <returns>COPY後オブジェクト</returns>
    Public Function Copy() As CAuthentication
        ' Every default member of the new object is replaced by the matching member's own Copy,
        ' and each child decides how deep that copy goes.
        Dim myAuth As CAuthentication = New CAuthentication
        With myAuth
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
            .MiddleServerInf = Me.MiddleServerInf.Copy
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
        End With
        Return myAuth
    End Function
    ''' <summary>
    ''' オブジェクト比較
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>判定結果</returns>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing, since its members are read without a check. The first
        ' differing member ends the comparison.
        With objInfo
            If (Not Me.AuthSetting.Equals(.AuthSetting)) Then
                Return (False)
            End If
            If (Not Me.UserCollection.Equals(.UserCollection)) Then
                Return (False)
            End If
            If (Not Me.TrackCollection.Equals(.TrackCollection)) Then
                Return (False)
            End If
            If (Not Me.AuthCapability.Equals(.AuthCapability)) Then
                Return (False)
            End If
            If (Not Me.MiddleServerInf.Equals(.MiddleServerInf)) Then
                Return (False)
            End If
            If (Not Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting)) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function
    ''' <summary> ユーザー認証管理で作成可能なユーザー数の取得
    ''' </summary>
    ''' <returns>ユーザー数</returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only UserAuth and UserAuthAndTrack allow users. UserAuth offers the whole MaxEntry,
        ' while UserAuthAndTrack offers only the part recorded in AssignedAuthUser. Example: with
        ' MaxEntry 1000 and AssignedAuthUser "300", the result is 1000 in UserAuth mode and 300 in
        ' UserAuthAndTrack mode.
        Select Case (Me.AuthSetting.SimpleAuthenticateMode)
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0 ' 利用なしの場合、ユーザーは作成できない
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0 ' 部門管理の場合ユーザーは作成できない
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0 ' 部門管理の場合ユーザーは作成できない
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' AssignedAuthUser is written back as text by UpdateAssignedAuthUserCount, and
                ' Convert.ToInt32 throws if the value is not an integer.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            ' ErrorMode and any unlisted mode both give 0.
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary> ユーザー認証管理で作成可能なユーザー数の更新
    ''' </summary>
    ''' <param name="min">最小値</param>
    ''' <param name="max">最大値</param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Clamping applies only in UserAuthAndTrack mode, the one mode where AssignedAuthUser
        ' feeds both counts; in every other mode the stored value is left untouched.
        If (Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack) Then Return

        Dim value As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        ' min is tested before max, so if min exceeds max, a low value ends at min. Example: with
        ' min 0 and max 500, "800" becomes "500", while "250" is stored back unchanged.
        If (value < min) Then
            value = min
        ElseIf (value > max) Then
            value = max
        End If

        Me.AuthSetting.AuthMode.AssignedAuthUser = value.ToString
    End Sub
    ''' <summary> 部門管理で作成可能なユーザー数の取得
    ''' </summary>
    ''' <returns>部門数</returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Mirrors GetUserMaxEntryCount: the two track modes get the full MaxEntry, UserAuth gets
        ' none, and UserAuthAndTrack gets whatever the users leave over.
        Select Case (Me.AuthSetting.SimpleAuthenticateMode)
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0 ' 利用なしの場合、ユーザーは作成できない
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim value As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim user As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' Example: MaxEntry 1000 and AssignedAuthUser "300" leave 700. The result goes
                ' negative if AssignedAuthUser exceeds MaxEntry; clamping with a max no higher
                ' than MaxEntry keeps it at zero or above.
                Return (value - user)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                ' There is no Case Else, so a mode not listed here reaches End Function and
                ' returns the Integer default, 0.
                Return 0
        End Select
    End Function

End Class

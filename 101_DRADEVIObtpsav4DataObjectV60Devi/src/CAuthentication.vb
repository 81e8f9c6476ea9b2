' Holds a device's authentication configuration as six parts (auth settings, user collection,
' track collection, capability, middle server data and custom pattern setting), each exposed
' through a read/write property that XmlSerializer writes under the DataObjectV60.Device
' namespace. Copy and Equals walk the six parts in the same fixed order and hand the work to each
' part's own Copy or Equals. GetUserMaxEntryCount and GetTrackMaxEntryCount both branch on
' AuthSetting.SimpleAuthenticateMode and read AuthCapability.MaxEntry and
' AuthSetting.AuthMode.AssignedAuthUser. UpdateAssignedAuthUserCount clamps AssignedAuthUser and
' so changes what both counting methods return.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth

''' <summary>
''' 機器認証設定管理クラス
''' </summary>
''' <history>
''' </history>
<XmlType(Namespace:="DataObjectV60.Device")> _
Public Class CAuthentication

#Region " Fields "

    ''' <summary>
    ''' Every part starts as a freshly created default instance, so a new object already has a value
    ''' in each part when Copy, Equals or the counting methods read it.
    ''' </summary>
    Private myAuthSetting As New CAuthSetting
    Private myUserCollection As New CUserInfoCollection
    Private myTrackCollection As New CTrackInfoCollection
    Private myAuthCapability As New CAuthCapability
    Private myMiddleServerInf As New CMiddleServerInf
    Private myAuthCustomPatternSetting As New CAuthCustomPatternSetting

#End Region

#Region " Properties "

    ''' <summary>
    ''' 機器認証設定情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthSetting() As CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As CAuthSetting)
            ' The setter stores the value as given, with no check; Copy and Equals later call into
            ' every part, so each property should hold a usable instance.
            Me.myAuthSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー情報コレクション Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' 認証カード情報コレクション Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器認証能力情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthCapability() As CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    ''' <summary>
    ''' 中継サーバー情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MiddleServerInf() As CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal Value As CMiddleServerInf)
            Me.myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>
    ''' 認証のカスタム設定 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthCustomPatternSetting() As CAuthCustomPatternSetting
        Get
            Return Me.myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As CAuthCustomPatternSetting)
            Me.myAuthCustomPatternSetting = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' インスタンス複製処理
    ''' </summary>
    ''' <returns>複製されたインスタンスを返す</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthentication
        ' The clone starts with its own default parts, and each one is then overwritten with the
        ' result of calling Copy on the matching part of this object.
        Dim aCloneData As New CAuthentication
        With aCloneData
            '----------------------------------------------------------------------
            ' 機器認証設定情報 Setting
            '----------------------------------------------------------------------
            .AuthSetting = Me.AuthSetting.Copy
            '----------------------------------------------------------------------
            ' ユーザー情報コレクション Setting
            '----------------------------------------------------------------------
            .UserCollection = Me.UserCollection.Copy
            '----------------------------------------------------------------------
            ' 認証カード情報コレクション Setting
            '----------------------------------------------------------------------
            .TrackCollection = Me.TrackCollection.Copy
            '----------------------------------------------------------------------
            ' 機器認証能力情報 Setting
            '----------------------------------------------------------------------
            .AuthCapability = Me.AuthCapability.Copy
            '----------------------------------------------------------------------
            ' 中継サーバー情報 Setting
            '----------------------------------------------------------------------
            .MiddleServerInf = Me.MiddleServerInf.Copy
            '----------------------------------------------------------------------
            ' 認証のカスタム設定Setting
            '----------------------------------------------------------------------
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
        End With
        Return aCloneData
    End Function

    ''' <summary>
    ''' インスタンス比較処理
    ''' </summary>
    ''' <param name="objInfo">比較インスタンス</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo is not checked for Nothing, so a Nothing argument raises NullReferenceException
        ' at the first part. Parts are compared in field order, and the first mismatch returns
        ' False without comparing the parts after it.
        With objInfo
            '----------------------------------------------------------------------
            ' 機器認証設定情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.AuthSetting.Equals(.AuthSetting)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' ユーザー情報コレクション Compare
            '----------------------------------------------------------------------
            If Not (Me.UserCollection.Equals(.UserCollection)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 認証カード情報コレクション Compare
            '----------------------------------------------------------------------
            If Not (Me.TrackCollection.Equals(.TrackCollection)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器認証能力情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.AuthCapability.Equals(.AuthCapability)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 中継サーバー情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.MiddleServerInf.Equals(.MiddleServerInf)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 認証のカスタム設定Compare
            '----------------------------------------------------------------------
            If Not (Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting)) Then
                Return False
            End If
        End With
        ' Reached only when all six parts reported equal.
        Return True
    End Function

    ''' <summary>
    ''' 機器認証にてユーザ最大登録件数を取得する
    ''' </summary>
    ''' <returns>最大登録件数</returns>
    ''' <remarks></remarks>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the two user modes can produce a nonzero count. Every other mode, including
        ' ErrorMode and any mode not listed, leaves the count at 0.
        Dim retValue As Integer
        ' 選択されている認証にて登録件数最大値を判断する 
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                retValue = 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                retValue = 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ' パスワードのみの場合ユーザを登録することができない
                retValue = 0
            ' In UserAuth the whole capacity in MaxEntry goes to users. Convert.ToInt32 throws if
            ' the value cannot be read as a whole number.
            Case CAuthSetting.EAuthModeSimple.UserAuth
                retValue = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
            ' In UserAuthAndTrack the capacity is split: users get the AssignedAuthUser share and
            ' GetTrackMaxEntryCount gives tracks the rest. For example, MaxEntry 1000 and
            ' AssignedAuthUser 300 give 300 here and 700 for tracks.
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' アカウントトラック認証の場合
                retValue = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                retValue = 0
            Case Else
                retValue = 0
        End Select
        Return retValue
    End Function

    ''' <summary>
    ''' アカウントトラック認証の場合、ユーザー認証に割り当て済の数の範囲を制約する
    ''' </summary>
    ''' <param name="min">最小値</param>
    ''' <param name="max">最大値</param>
    ''' <remarks></remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' AssignedAuthUser acts as a split of the capacity only in UserAuthAndTrack, so in every
        ' other mode the value is left untouched.
        If (Me.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack) Then
            Exit Sub
        End If

        ' The stored value is parsed with Convert.ToInt32, which throws before any clamping if the
        ' value cannot be read, and is written back with ToString at the end.
        Dim currentValue As Integer = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        ' Clamps to the range min..max. With min 0 and max 1000, 1200 becomes 1000, -5 becomes 0
        ' and 300 stays 300. min is tested first, so if min exceeds max, a value below min ends at
        ' min.
        If currentValue < min Then
            currentValue = min
        ElseIf currentValue > max Then
            currentValue = max
        End If
        ' The value is written back even when no clamping happened. Clamping to 0..MaxEntry keeps
        ' the track remainder in GetTrackMaxEntryCount at 0 or more.
        Me.AuthSetting.AuthMode.AssignedAuthUser = currentValue.ToString
    End Sub

    ''' <summary>
    ''' 機器認証にて認証カード情報の最大登録件数を取得する
    ''' </summary>
    ''' <returns>最大登録件数</returns>
    ''' <remarks></remarks>
    Public Function GetTrackMaxEntryCount() As Integer
        ' currentValue is never assigned, so it keeps the Integer default 0, and the Else branch
        ' returns 0 like the other modes without a count.
        Dim currentValue As Integer
        Dim retValue As Integer
        ' 選択されている認証にて認証カード件数最大値を判断する 
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                retValue = 0
            ' Both track-only modes give the whole capacity to tracks, matching the 0 that
            ' GetUserMaxEntryCount returns for these modes.
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                retValue = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                retValue = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
            ' UserAuth gives tracks nothing, because the whole capacity goes to users.
            Case CAuthSetting.EAuthModeSimple.UserAuth
                retValue = 0
            ' Returns at once with capacity minus the user share: MaxEntry 1000 and
            ' AssignedAuthUser 300 give 700. If AssignedAuthUser is larger, say 1200, the result
            ' is -200. Calling UpdateAssignedAuthUserCount(0, MaxEntry) first keeps it at 0 or
            ' more.
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim maxEntry As Integer = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim authUserCount As Integer = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return (maxEntry - authUserCount)
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                retValue = 0
            Case Else
                retValue = currentValue
        End Select
        ' Every branch except UserAuthAndTrack, which returns early, ends here.
        Return retValue
    End Function

#End Region

End Class

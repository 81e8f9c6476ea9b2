''' <summary>
''' 認証
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CAuthentication
    ''' <summary>
    ''' All five parts are created with the object. Copy, Equals and the count methods below read
    ''' them directly and expect them to be non-null.
    ''' </summary>
    Private myAuthSetting As New UserAuth.CAuthSetting              '認証設定
    Private myUserCollection As New UserAuth.CUserInfoCollection    'ユーザ情報
    Private myTrackCollection As New UserAuth.CTrackInfoCollection  'ユーザ情報(部門)
    Private myAuthCapability As New UserAuth.CAuthCapability        '機器能力(認証)
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf      '中間サーバ設定

    ''' <summary> 認証設定</summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property
    ''' <summary> ユーザ情報</summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property
    ''' <summary>ユーザ情報(部門)</summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property
    ''' <summary> 機器能力(認証)</summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property
    ''' <summary>中間サーバ設定</summary>
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製した自身のインスタンス</returns>
    Public Overloads Function Copy() As CAuthentication
        Dim ret As New CAuthentication

        With ret
            ' Each part is replaced by its own Copy result instead of sharing the source's
            ' reference.
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
            .MiddleServerInf = Me.MiddleServerInf.Copy
        End With

        Return ret
    End Function

    ''' <summary>
    ''' データを比較する
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>データが等しい場合、true</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean

        ' objInfo must not be Nothing, and the first differing part ends the comparison.
        With objInfo
            If (Me.AuthSetting.Equals(.AuthSetting) = False) Then Return False                          ' 認証設定
            If (Me.UserCollection.Equals(.UserCollection) = False) Then Return False                    'ユーザ情報
            If (Me.TrackCollection.Equals(.TrackCollection) = False) Then Return False                  'ユーザ情報(部門)
            If (Me.AuthCapability.Equals(.AuthCapability) = False) Then Return False                    '機器能力(認証)
            If (Me.MiddleServerInf.Equals(.MiddleServerInf) = False) Then Return False                  '中間サーバ設定
        End With
        Return True

    End Function

    ''' <summary>
    ''' ユーザ情報最大登録数
    ''' </summary>
    ''' <returns>ユーザ情報最大登録数</returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the user-authentication modes give a user count. UserAuth takes the device
        ' capability MaxEntry, UserAuthAndTrack takes the share assigned to users in
        ' AssignedAuthUser, and every other mode, including ErrorMode, gives 0. Convert.ToInt32
        ' throws if the stored value can't be converted.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                ''認証なしは0を返す
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ''AuthCapability.MaxEntryは部門の最大数であるため、0を返す
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ''AuthCapability.MaxEntryは部門認証のみであるため、0を返す
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ''ユーザ情報最大登録数である
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            ' Example: with MaxEntry 1000 and AssignedAuthUser 300 this returns 300, and
            ' GetTrackMaxEntryCount returns the remaining 700.
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ''ユーザ情報最大登録数は該当コード値に依存
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                ''認証なしは0を返す
                Return 0
        End Select

        '認証なしは0を返す
        Return 0
    End Function

    ''' <summary>
    ''' ユーザー情報登録数の最小値と最大値の間に値を制限する
    ''' </summary>
    ''' <param name="min">最小値</param>
    ''' <param name="max">最大値</param>
    ''' <remarks></remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Clamping applies only in UserAuthAndTrack, the one mode where AssignedAuthUser decides
        ' the user count. In any other mode the value is left as it is.
        If (Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack) Then
            Exit Sub
        End If

        ' Example with min 1 and max 1000: 1200 becomes 1000, 0 becomes 1, and 300 stays 300. If
        ' min is greater than max, a value below min becomes min.
        Dim countAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        If (countAuthUser < min) Then
            countAuthUser = min
        ElseIf (countAuthUser > max) Then
            countAuthUser = max
        End If

        ' The value is stored back as a string, which GetUserMaxEntryCount and
        ' GetTrackMaxEntryCount convert again with Convert.ToInt32.
        Me.AuthSetting.AuthMode.AssignedAuthUser = countAuthUser.ToString()
    End Sub

    ''' <summary>
    ''' 部門登録最大数
    ''' </summary>
    ''' <returns>部門登録最大数</returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' This mirrors GetUserMaxEntryCount. The track modes get the whole MaxEntry, pure user
        ' authentication gets 0, and UserAuthAndTrack gets whatever the users don't take. A mode
        ' not listed leaves the Select without a Return, and the function then returns Integer's
        ' default of 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                ''認証なしは0を返す
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ''部門認証時MaxEntryは部門登録最大数なのでそのまま返す
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ''認証パスワード設定時（ユーザー情報無）MaxEntryは部門登録最大数なのでそのまま返す
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ''ユーザー認証時、部門認証は0を返す
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ''ユーザー情報及び認証パスワード設定時は登録最大数に依存
                Dim userMaxEntryCount As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim userAssiginedCount As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return userMaxEntryCount - userAssiginedCount
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                ''認証なしは0を返す
                Return 0
        End Select
    End Function

End Class

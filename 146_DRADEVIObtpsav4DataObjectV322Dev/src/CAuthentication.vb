' Bundles a device's authentication data and derives registration limits from it. That data covers
' basic settings, user and track collections, capability limits and external server information.
' The simple authentication mode in the settings decides how the capability's MaxEntry is split.
' It goes entirely to users or entirely to tracks, or, in the combined user-and-track mode,
' AssignedAuthUser goes to users and the rest to tracks. UpdateAssignedAuthUserCount keeps that
' user share within bounds supplied by the caller, and both limit getters read the share back, so
' a clamp done first is reflected in their results.
#Region " Option "
Option Strict On
Option Explicit On
#End Region

#Region " Impors "
#End Region

''' <summary>
''' 認証情報クラス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CAuthentication
#Region " Field "
    ''' <summary>認証基本設定</summary>
    Private myAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
    ''' <summary>ユーザリスト</summary>
    Private myUserCollection As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
    ''' <summary>トラックリスト</summary>
    Private myTrackCollection As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
    ''' <summary>認証能力</summary>
    Private myAuthCapability As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthCapability
    '''<summary>外部サーバ情報</summary>
    Private myMiddleServerInf As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CMiddleServerInf
#End Region

#Region " Constructor "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region " Property "
    ''' <summary>認証基本設定を取得／設定します</summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            ' Returns the stored settings object itself; changes through it, such as to
            ' AssignedAuthUser, feed straight into the limit calculations below.
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property

    ''' <summary>ユーザリストを取得／設定します</summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property

    ''' <summary>トラックリストを取得／設定します</summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    ''' <summary>認証能力を取得／設定します</summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    ''' <summary>外部サーバ情報を取得／設定します</summary>
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' コピー作成
    ''' </summary>
    ''' <returns>複製オブジェクト</returns>
    Public Function Copy() As CAuthentication
        ' Each member is replaced by the result of its own Copy, not by this object's references.
        Dim objCopy As New CAuthentication
        With objCopy
            .AuthSetting = Me.myAuthSetting.Copy
            .UserCollection = Me.myUserCollection.Copy
            .TrackCollection = Me.myTrackCollection.Copy
            .AuthCapability = Me.myAuthCapability.Copy
            .MiddleServerInf = Me.myMiddleServerInf.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 同値比較
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns>同値の場合は、true を返す</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' Needs a non-Nothing argument and returns at the first of the five members that differs.
        With objInfo
            If Me.myAuthSetting.Equals(.AuthSetting) = False Then Return False
            If Me.myUserCollection.Equals(.UserCollection) = False Then Return False
            If Me.myTrackCollection.Equals(.TrackCollection) = False Then Return False
            If Me.myAuthCapability.Equals(.AuthCapability) = False Then Return False
            If Me.myMiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' ユーザ認証資料の最大登録数取得用
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the two modes that include user authentication give a nonzero limit; every other
        ' mode, including a value not listed, yields 0.
        Select Case Me.myAuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' In plain user mode the whole capacity goes to users.
                Return Convert.ToInt32(Me.myAuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode users get only their assigned share: AssignedAuthUser "300"
                ' gives 300 even when MaxEntry is 1000.
                Return Convert.ToInt32(Me.myAuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' ユーザ+バーコードが選択されている場合に、MAXよりバーコードの最大登録数を変更する場合
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Outside the combined mode the call changes nothing.
        If Me.myAuthSetting.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            ' Convert.ToInt32 turns a Nothing string into 0 and throws FormatException for text
            ' that is not a number.
            Dim cnt As Integer = Convert.ToInt32(Me.myAuthSetting.AuthMode.AssignedAuthUser)
            ' Clamps into min..max. Example: with min 1 and max 1000, a stored "1500" becomes
            ' "1000" and "0" becomes "1", while "300" stays "300".
            If cnt < min Then
                cnt = min
            ElseIf cnt > max Then
                cnt = max
            End If
            ' Written back as text, because AssignedAuthUser holds a String.
            myAuthSetting.AuthMode.AssignedAuthUser = cnt.ToString
        End If
    End Sub
    ''' <summary>
    ''' Counterpart of GetUserMaxEntryCount: the two track-only modes get the whole MaxEntry, and
    ''' plain user mode gets 0. There is no Case Else, so a mode not listed leaves the Select and
    ''' the function returns Integer's default of 0.
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        Select Case Me.myAuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.myAuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.myAuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim cnt As Integer = Convert.ToInt32(Me.myAuthCapability.MaxEntry)
                Dim UserCnt As Integer = Convert.ToInt32(Me.myAuthSetting.AuthMode.AssignedAuthUser)
                ' Gives the remainder after the user share. MaxEntry 1000 and AssignedAuthUser 300
                ' give 700, so this result and GetUserMaxEntryCount add up to MaxEntry. An
                ' assigned count above MaxEntry makes the result negative, which a prior
                ' UpdateAssignedAuthUserCount call with max equal to MaxEntry keeps from
                ' happening.
                Return cnt - UserCnt
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function
#End Region

End Class ' CAuthentication

' Bundles the device's user-authentication data: the auth setting, the user and track collections,
' the device's authentication capability and the middle-server settings. Copy and Equals walk
' these five parts in a fixed order and delegate to each part. The remaining methods combine
' AuthSetting.SimpleAuthenticateMode with AuthCapability.MaxEntry and
' AuthSetting.AuthMode.AssignedAuthUser to decide how many users and how many tracks may be
' registered. In the combined user-and-track mode, UpdateAssignedAuthUserCount clamps the user
' share, and GetTrackMaxEntryCount gives tracks whatever remains of the capacity.
Imports System.Xml.Serialization

''' <summary>
''' ユーザー認証を一括して扱うためのクラスです
''' </summary>
''' <remarks>This V4.6</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV401.Device")> _
Public Class CAuthentication

    '==================================================================================================
    ' nested types
    '==================================================================================================

    '==================================================================================================
    ' member variables
    '   (名前の先頭に "my" をつける、public変数では宣言せず property 経由で使用すること)
    '==================================================================================================
    Private myAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
    ''' <summary>
    ''' Every part is created up front, so the count methods can read AuthSetting and AuthCapability
    ''' on a new instance without Nothing checks.
    ''' </summary>
    Private myUserCollection As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection
    Private myTrackCollection As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection
    Private myAuthCapability As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthCapability
    Private myMiddleServerInf As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CMiddleServerInf

    '==================================================================================================
    ' properties
    '   (member variable には直接アクセスせず property 経由で読み書きすること)
    '==================================================================================================
    ''' <summary>
    ''' ユーザー認証の情報
    ''' </summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            ' Returns the stored setting by reference; the mode and the assigned-user value that
            ' the count methods read come from here.
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' 管理しているアカウント
    ''' </summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            ' Returns the stored user collection by reference.
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' 管理している部課
    ''' </summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            ' Returns the stored track collection by reference.
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' ユーザー認証能力
    ''' </summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            ' Returns the stored capability by reference; its MaxEntry is the total limit that the
            ' count methods divide up.
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property
    ''' <summary>
    ''' 中間サーバー設定の情報
    ''' </summary>
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            ' Returns the stored middle-server settings by reference.
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = Value
        End Set
    End Property


    '==================================================================================================
    ' methods
    '==================================================================================================
    '--------------------------------------------------------------------------------------------------
    ' constructor / destructor
    '--------------------------------------------------------------------------------------------------


    '--------------------------------------------------------------------------------------------------
    ' public methods
    '--------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' クラスの内容をコピーした、新しいインスタンスを返します。
    ''' </summary>
    ''' <returns>生成したコピー</returns>
    ''' <remarks>This V4.6</remarks>
    Public Function Copy() As CAuthentication  'V1.1

        Dim objInfo As CAuthentication  'V1.1
        objInfo = New CAuthentication  'V1.1

        With objInfo
            ' Each part is copied through its own Copy; a part set to Nothing raises
            ' NullReferenceException.
            .AuthSetting = Me.AuthSetting.Copy
            .UserCollection = Me.UserCollection.Copy
            .TrackCollection = Me.TrackCollection.Copy
            .AuthCapability = Me.AuthCapability.Copy
            .MiddleServerInf = Me.MiddleServerInf.Copy
        End With

        Return objInfo
    End Function

    ''' <summary>
    ''' クラスの内容を比較します。object.Equals()をオーバーロードします。
    ''' </summary>
    ''' <remarks>This V4.6</remarks>
#If _RELEASE_VERSION = "Trunk" Then
    ''' <summary>
    ''' Both build branches declare the same signature.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean  'V1.1
#Else   '_RELEASE_VERSION = "ArrowsRe2.0"
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean  'V1.1 'V2.0 ADD
#End If

        ' There is no Nothing check: a Nothing argument raises NullReferenceException. Otherwise
        ' the first differing part returns False.
        With objInfo
            If (Me.AuthSetting.Equals(.AuthSetting) = False) Then Return False
            If (Me.UserCollection.Equals(.UserCollection) = False) Then Return False
            If (Me.TrackCollection.Equals(.TrackCollection) = False) Then Return False
            If (Me.AuthCapability.Equals(.AuthCapability) = False) Then Return False
            If (Me.MiddleServerInf.Equals(.MiddleServerInf) = False) Then Return False
        End With

        Return True
    End Function
    ''' <summary>
    ''' 登録可能なユーザー数の最大数を取得する.
    ''' </summary>
    ''' <returns>登録できる最大数</returns>
    ''' <remarks>AssignedAuthUserの事を内包した#53327にてインターフェース上から見えてくる</remarks>
#If _RELEASE_VERSION = "Trunk" Then
    Public Function GetUserMaxEntryCount() As Integer
#Else   '_RELEASE_VERSION = "ArrowsRe2.0"
    Public Function GetUserMaxEntryCount() As Integer   'V1.1 ADD 'V1.2 DEL
#End If
        ' Only the two user-auth modes allow users; every track-only, off or error mode returns 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' In plain user mode the whole device capacity goes to users.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode users get only the assigned share. Convert.ToInt32 raises
                ' FormatException on non-numeric text.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                ' 未定義
                Debug.Assert(False, "ここには到達しない")
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' ユーザー認証中ユーザー認証の割当数の設定を更新します.
    ''' </summary>
    ''' <param name="min">割当数の下限値</param>
    ''' <param name="max">割当数の上限値</param>
    ''' <remarks>This V4.6</remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Only the combined user-and-track mode has an assigned user count; every other mode
        ' leaves AssignedAuthUser untouched.
        If (Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack) Then
            ' ユーザー認証中でない
        Else
            ' ユーザー認証中である
            Dim assigned As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            ' Clamps into [min, max]; for example, min 10 and max 500 turn "800" into "500" and
            ' "5" into "10". If min exceeds max, this test wins and the result is min.
            If (assigned < min) Then
                assigned = min
            ElseIf (assigned > max) Then
                assigned = max
            Else
                ' 上限～下限なので問題なし
            End If
            ' Writes the value back even when it is already in range, which normalizes the text,
            ' for example "007" becomes "7".
            Me.AuthSetting.AuthMode.AssignedAuthUser = assigned.ToString
        End If
    End Sub
    ''' <summary>
    ''' 登録可能なトラックの数の最大数を取得する
    ''' </summary>
    ''' <returns>登録できる最大数</returns>
#If _RELEASE_VERSION = "Trunk" Then
    Public Function GetTrackMaxEntryCount() As Integer
#Else   '_RELEASE_VERSION = "ArrowsRe2.0"
    Public Function GetTrackMaxEntryCount() As Integer   'V1.1 ADD 'V2.0 DEL
#End If
        ' Mirror image of GetUserMaxEntryCount: the track modes get the capacity and plain user
        ' mode gets 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ' Both track-only modes give the full device capacity to tracks.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim nCapMax As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim nUserAssigned As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' Tracks get the capacity left after the user share; MaxEntry 1000 with
                ' AssignedAuthUser "300" gives 700. Calling UpdateAssignedAuthUserCount with max
                ' at or below MaxEntry keeps this value from going below 0.
                Return nCapMax - nUserAssigned
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                ' There is no Case Else, so an undefined mode falls out of the Select and the
                ' function returns its default value 0.
                Return 0
        End Select
    End Function

    '--------------------------------------------------------------------------------------------------
    ' protected methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' private methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' event handlers
    '--------------------------------------------------------------------------------------------------
End Class

' Holds a device's authentication data as five parts (setting, user and track collections,
' capability, middle-server info) and derives entry limits from them. Copy and Equals walk the
' five parts in the same order, each delegating to that part's own Copy or Equals. The limit
' methods first read SimpleAuthenticateMode from the setting, then take MaxEntry from the
' capability, AssignedAuthUser from the setting, or both. UpdateAssignedAuthUserCount clamps
' AssignedAuthUser, so later limit calls see a value in the caller's range.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CAuthentication

    ''' <summary>
    ''' Each part starts as a new instance, so a fresh object, or one deserialized by XmlSerializer
    ''' without that element, has a value in every part. Copy and Equals rely on this, since they
    ''' call into every part.
    ''' </summary>
    Private myAuthSetting As New CAuthSetting()
    Public Property AuthSetting() As CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property

    Private myUserCollection As New CUserInfoCollection()
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    Private myTrackCollection As New CTrackInfoCollection()
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    Private myAuthCapability As New CAuthCapability()
    Public Property AuthCapability() As CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    Private myMiddleServerInf As New CMiddleServerInf()
    Public Property MiddleServerInf() As CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>ディープコピーされたオブジェクト</returns>
    Public Function Copy() As CAuthentication
        ' Each part of the result is the object that part's Copy returns, not this object's
        ' reference.
        Dim retObj As New CAuthentication
        With retObj
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
        End With
        Return retObj
    End Function

    ''' <summary>
    ''' プロパティの比較
    ''' </summary>
    ''' <returns>True 一致した場合 False 一致しなかった場合</returns>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing. Parts are checked in declaration order, and the first
        ' mismatch returns False without evaluating the rest.
        With objInfo
            If (Me.AuthSetting.Equals(objInfo.AuthSetting) = False) Then Return False
            If (Me.UserCollection.Equals(objInfo.UserCollection) = False) Then Return False
            If (Me.TrackCollection.Equals(objInfo.TrackCollection) = False) Then Return False
            If (Me.AuthCapability.Equals(objInfo.AuthCapability) = False) Then Return False
            If (Me.MiddleServerInf.Equals(objInfo.MiddleServerInf) = False) Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' ユーザー登録可能上限を返す
    ''' </summary>
    ''' <returns>ユーザーの登録可能上限。本体設定されている認証方式及びモデルによって決定される。</returns>
    Public Function GetUserMaxEntryCount() As Integer
        '制限する認証方式の場合


        Select Case Me.AuthSetting.SimpleAuthenticateMode
            ' Only UserAuth and UserAuthAndTrack give a nonzero limit. In UserAuthAndTrack the
            ' user limit is the assigned count, so with MaxEntry 100 and AssignedAuthUser "20"
            ' users get 20 and GetTrackMaxEntryCount gives tracks the other 80.
            Case CAuthSetting.EAuthModeSimple.None
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuth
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
    ''' 指定された範囲に運転者設定数を自動補正する。
    ''' </summary>
    ''' <remarks>条件に合わない場合は本体設定、モデル設定は変更されない。</remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        '制限する認証方式の場合

        If Me.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            ' The stored count is left untouched in every other mode; only UserAuthAndTrack reads
            ' AssignedAuthUser in the limit methods.
            Exit Sub
        Else
            Dim num As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

            ' With min 1 and max 10, "15" becomes "10" and "0" becomes "1". The min test runs
            ' first, so when min exceeds max, min 5, max 3 and "4" gives "5".
            If num < min Then
                num = min
            ElseIf num > max Then
                num = max
            End If

            ' The count is written back as text even when already in range, so "007" is stored as
            ' "7".
            Me.AuthSetting.AuthMode.AssignedAuthUser = num.ToString

        End If


    End Sub

    ''' <summary>
    ''' アカウント登録最大数を返す
    ''' </summary>
    ''' <returns>運転者設定された数、利用可能最大運転者数を引いた数
    ''' </returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' This Select has no Case Else, so a mode value not listed falls through and the function
        ' returns Integer's default 0, like the explicit zero cases.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' The track limit is what MaxEntry leaves after the assigned users, e.g. 100 - 20
                ' = 80. Nothing clamps it, so an assigned count above MaxEntry yields a negative
                ' number.
                Dim maxEntry As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim assignedUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

                Return maxEntry - assignedUser
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select

    End Function
End Class

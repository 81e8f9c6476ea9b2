' Holds a device's authentication state as one XML-serializable object: the authentication setting
' and its VLAN counterpart, registered users, tracking accounts, the authentication capability and
' middle-server data, each starting as a new empty instance. Copy builds a fresh instance from
' each part's own Copy, and Equals checks the parts one by one and stops at the first mismatch.
' The three count methods read the simple authentication mode from AuthSetting and split the
' capability's MaxEntry between authenticated users and tracking accounts. In the combined mode
' GetTrackMaxEntryCount subtracts AssignedAuthUser, so it reflects any clamping done by
' UpdateAssignedAuthUserCount only after that method has run.
Option Strict On
Option Explicit On

''' <summary> デバイス認証情報 </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device")> _
Public Class CAuthentication

#Region " 認証設定情報 "
    ' プロパティ の宣言
    Private myAuthSetting As New UserAuth.CAuthSetting
    ''' <summary> 認証設定情報 </summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal value As UserAuth.CAuthSetting)
            Me.myAuthSetting = value
        End Set
    End Property
#End Region

#Region " 認証設定情報(VLAN) "
    ''' <summary>The authentication setting on the device's second (VLAN) network.</summary>
    Public Property AuthSettingVLAN() As New UserAuth.CAuthSetting
#End Region

#Region " デバイスユーザー情報コレクション "
    ' プロパティ の宣言
    Private myUserCollection As New UserAuth.CUserInfoCollection
    ''' <summary> デバイスユーザー情報コレクション </summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = value
        End Set
    End Property
#End Region

#Region " ユーザー追跡情報コレクション "
    ' プロパティ の宣言
    Private myTrackCollection As New UserAuth.CTrackInfoCollection
    ''' <summary> ユーザー追跡情報コレクション </summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = value
        End Set
    End Property
#End Region

#Region " 認証機能情報 "
    ' プロパティ の宣言
    Private myAuthCapability As New UserAuth.CAuthCapability
    ''' <summary> 認証機能情報 </summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal value As UserAuth.CAuthCapability)
            Me.myAuthCapability = value
        End Set
    End Property
#End Region

#Region " ミドルサーバー情報 "
    '20110517 add start
    ' プロパティ の宣言
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = value
        End Set
    End Property
    '20110517 add end
#End Region


#Region " 複製メソッド"
    ''' <summary> 複製メソッド </summary>
    ''' <returns> 複製されたオブジェクト  </returns>
    Public Function Copy() As CAuthentication
        ' The new instance's default members are replaced by clones from each member's Copy;
        ' UserCollectionVLAN, AuthCustomPatternSetting and ThreeWayFunctionSetting are not
        ' assigned, so the copy keeps their fresh defaults.
        Dim objCopy As New CAuthentication

        With objCopy
            .AuthSetting = Me.AuthSetting.Copy()
            .AuthSettingVLAN = Me.AuthSettingVLAN.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            '20110517 add start
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            '20110517 add end
        End With

        Return objCopy
    End Function
#End Region

#Region " デバイス認証情報の比較メソッド "
    ''' <summary>デバイス認証情報の比較メソッド</summary>
    ''' <param name="objInfo">比較対象のオブジェクトのインスタンス</param>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing, because reading its properties inside the With block throws
        ' NullReferenceException; the order is setting, users, tracks, capability, middle server,
        ' and the VLAN and bulk-maintenance members take no part.
        With objInfo
            If Not (Me.myAuthSetting.Equals(.AuthSetting)) Then
                Return False
            End If
            If Not (Me.myUserCollection.Equals(.UserCollection)) Then
                Return False
            End If
            If Not (Me.myTrackCollection.Equals(.TrackCollection)) Then
                Return False
            End If
            If Not (Me.myAuthCapability.Equals(.AuthCapability)) Then
                Return False
            End If
            '20110517 add start
            If Not (Me.myMiddleServerInf.Equals(.MiddleServerInf)) Then
                Return False
            End If
            '20110517 add end
            Return True
        End With
    End Function
#End Region

#Region " 各種データ数取得メソッド "
    ''' <summary> ユーザー最大登録可能数取得 </summary>
    ''' <returns> ユーザー最大登録可能数 </returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the users-only and combined modes allow registered users, and every other mode,
        ' including ErrorMode and unknown values, gives 0; with MaxEntry 100 and AssignedAuthUser
        ' "30", UserAuth gives 100 while UserAuthAndTrack gives 30.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary> ユーザー最大登録可能数更新 </summary>
    ''' <param name="min"> ユーザー最小登録可能数(UserModeのMaxEntry) </param>
    ''' <param name="max"> ユーザー最大登録可能数(認証機能情報のMaxEntry - UserModeのAssignedTrackAccount) </param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Only the combined user-and-track mode is clamped; in every other mode AssignedAuthUser
        ' is left untouched.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' AssignedAuthUser holds text, so Convert.ToInt32 throws FormatException if it is
                ' not a number.
                Dim assignedAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

                ' With min 10 and max 60, a stored 5 becomes 10, 80 becomes 60 and 30 stays; min
                ' is tested first, so if min exceeds max a value below min ends at min, above max.
                If (assignedAuthUser < min) Then
                    assignedAuthUser = min
                ElseIf (assignedAuthUser > max) Then
                    assignedAuthUser = max
                End If

                ' Written back as text even when the value did not change.
                Me.AuthSetting.AuthMode.AssignedAuthUser = assignedAuthUser.ToString()
        End Select
    End Sub

    ''' <summary> トラック登録可能数取得 </summary>
    ''' <returns> ユーザー最大登録可能数 </returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Track capacity is the complement of user capacity: track-only modes get all of MaxEntry,
        ' UserAuth gets 0, and the combined mode gets what AssignedAuthUser leaves. With no Case
        ' Else, an unmatched mode returns Integer's default of 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0    '20081219 UserAuthの時は０にする（PageScottと同様）
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim maxEntry As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim assignedAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

                ' With MaxEntry 100 and AssignedAuthUser "30" this gives 70; if AssignedAuthUser
                ' exceeds MaxEntry the result is negative, and clamping with a max no larger than
                ' MaxEntry keeps it at zero or above.
                Return maxEntry - assignedAuthUser
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function
#End Region

#Region " Bulk maintenance (004) "
    ''' <summary>The users on the device's second (VLAN) network.</summary>
    Public Property UserCollectionVLAN() As New UserAuth.CUserInfoCollection
    ''' <summary>
    ''' Starts as a new instance and, like UserCollectionVLAN, is neither cloned by Copy nor
    ''' compared by Equals.
    ''' </summary>
    Public Property AuthCustomPatternSetting() As New UserAuth.Parameter.CAuthCustomPatternSetting
    ''' <summary>Whether the device limits functions three ways (colour, black, off) per user.</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property ThreeWayFunctionSetting() As Boolean
#End Region

End Class

' Holds the user-authentication data (auth settings, user and track collections, registration
' capability, middle-server info and custom pattern setting) and derives registration limits from
' it. Construction, Copy and Equals delegate member by member, like the other containers here. The
' three extra methods all branch on AuthSetting.SimpleAuthenticateMode. In UserAuthAndTrack mode
' the user limit is AuthSetting.AuthMode.AssignedAuthUser and the track limit is
' AuthCapability.MaxEntry minus that number. Calling UpdateAssignedAuthUserCount first therefore
' keeps both limits inside the range it is given.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

#Region "CAuthentication"
''' <summary>
''' ユーザー認証情報
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device")> _
Public Class CAuthentication
    ''' <summary>
    ''' Each of these six fields is created in the constructor and dereferenced without checks by
    ''' Copy, Equals and the limit methods, so none may be set to Nothing before those run.
    ''' </summary>
    Private myAuthSetting As UserAuth.CAuthSetting
    Private myUserCollection As UserAuth.CUserInfoCollection
    Private myTrackCollection As UserAuth.CTrackInfoCollection
    Private myAuthCapability As UserAuth.CAuthCapability
    Private myMiddleServerInf As UserAuth.CMiddleServerInf
    Private myAuthCustomPatternSetting As UserAuth.CAuthCustomPatternSetting
    ''' <summary>
    ''' 認証設定情報
    ''' </summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' ユーザー一覧
    ''' </summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' チャック一覧
    ''' </summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' 認証データの登録個数の上限
    ''' </summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property
    ''' <summary>
    ''' 【ミドルサーバー】
    ''' </summary>
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return Me.myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            Me.myMiddleServerInf = Value
        End Set
    End Property
    ''' <summary>
    ''' 認証カスタムパターン設定
    ''' </summary>
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return Me.myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthCustomPatternSetting)
            Me.myAuthCustomPatternSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' create instance
    ''' </summary>
    Public Sub New()
        Me.myAuthSetting = New UserAuth.CAuthSetting()
        Me.myUserCollection = New UserAuth.CUserInfoCollection()
        Me.myTrackCollection = New UserAuth.CTrackInfoCollection()
        Me.myAuthCapability = New UserAuth.CAuthCapability()
        Me.myMiddleServerInf = New UserAuth.CMiddleServerInf()
        Me.myAuthCustomPatternSetting = New UserAuth.CAuthCustomPatternSetting()
    End Sub

    ''' <summary>
    ''' create copy of instance
    ''' </summary>
    ''' <returns>copy of instance data</returns>
    Public Overloads Function Copy() As CAuthentication
        ' The six empty parts built by New are replaced with each part's own Copy, so how far the
        ' result is detached from this object depends on those Copy methods.
        Dim dstCopy As New CAuthentication()

        With dstCopy
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With

        Copy = dstCopy
    End Function
    ''' <summary>
    ''' compare data
    ''' </summary>
    ''' <param name="objInfo">object to compare</param>
    ''' <returns>True:data is match.<br/>
    ''' False:data is not match.</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing, since the With block dereferences it. Parts are compared in
        ' field order, and the first mismatch returns False without checking the rest.
        With objInfo
            If (Me.AuthSetting.Equals(.AuthSetting) = False) Then
                Return False
            End If
            If (Me.UserCollection.Equals(.UserCollection) = False) Then
                Return False
            End If
            If (Me.TrackCollection.Equals(.TrackCollection) = False) Then
                Return False
            End If
            If (Me.AuthCapability.Equals(.AuthCapability) = False) Then
                Return False
            End If
            If (Me.MiddleServerInf.Equals(.MiddleServerInf) = False) Then
                Return False
            End If
            If (Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' ユーザー情報の登録可能数を取得します。
    ''' </summary>
    ''' <returns>登録可能なユーザー数</returns>
    Public Function GetUserMaxEntryCount() As Integer

        ' Only the two modes that carry users return a non-zero count; the track-only modes, None
        ' and ErrorMode return 0. For example, UserAuth with MaxEntry 500 gives 500, while
        ' UserAuthAndTrack with AssignedAuthUser "200" gives 200 whatever MaxEntry is.
        Select Case (Me.AuthSetting.SimpleAuthenticateMode)
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' AssignedAuthUser is written as text by UpdateAssignedAuthUserCount.
                ' Convert.ToInt32 turns Nothing into 0 and throws FormatException or
                ' OverflowException for text that is not a valid Int32.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select

        ' Mode values not named in the cases fall through to 0.
        Return 0
    End Function

    ''' <summary>
    ''' 割り当てられたユーザーの人数が範囲の最小値・最大値内であることの保証。
    ''' </summary>
    ''' <param name="min"> 範囲最小数</param>
    ''' <param name="max"> 範囲最大数を</param>
    ''' <remarks> 割り当てられた上限ユーザーの人数を変更する人が範囲であればOK。</remarks>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        ' In every other mode AssignedAuthUser is left exactly as it was, neither parsed nor
        ' rewritten.
        If (Me.AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack) Then
            Return
        End If

        Dim count As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        ' The lower bound is tested first, so if min exceeds max the result is min. With min 1 and
        ' max 100, a stored "150" becomes 100 and "0" becomes 1; with min 10 and max 5, "7"
        ' becomes 10.
        If count < min Then
            count = min
        ElseIf max < count Then
            count = max
        End If

        ' The value is written back even when unchanged, which also normalizes the text; for
        ' example, "050" is stored as "50".
        Me.AuthSetting.AuthMode.AssignedAuthUser = count.ToString()
    End Sub

    ''' <summary>
    ''' チャック情報の登録可能数を取得します。
    ''' </summary>
    ''' <returns>登録可能なトラック数</returns>
    Public Function GetTrackMaxEntryCount() As Integer

        ' This mirrors GetUserMaxEntryCount: the two track modes get the full MaxEntry, UserAuth
        ' gets 0, and the mixed mode gets what the assigned users leave over.
        Select Case (Me.AuthSetting.SimpleAuthenticateMode)
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim max As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim count As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' There is no lower bound here. MaxEntry 1000 with 300 assigned users gives 700,
                ' but an assigned count above MaxEntry gives a negative value unless
                ' UpdateAssignedAuthUserCount was first called with a max no larger than MaxEntry.
                Return (max - count)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select

        Return 0
    End Function
End Class
#End Region

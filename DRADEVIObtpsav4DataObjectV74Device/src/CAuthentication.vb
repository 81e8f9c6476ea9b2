' Bundles the authentication parts (settings, user table, track table, capability, middle-server
' data and password-pattern setting) and derives entry limits from them. The selected
' SimpleAuthenticateMode decides how AuthCapability.MaxEntry is shared. The user-only mode gives
' it all to users, the two track modes give it all to tracks, and the combined mode gives
' AssignedAuthUser to users and the rest to tracks. UpdateAssignedAuthUserCount keeps that split
' inside a caller-given range. CompareWithout_AssignUser_N_MaxEntry compares two instances,
' swapping in other comparison methods for the settings and capability parts.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

''' <summary>
''' 認証情報
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CAuthentication
    ' public
    '   定数宣言
    '   列挙定数宣言
    '   Dim(変数型) (Dim変数宣言)
    ' Private/Friend
    '   定数宣言
    '   Dim(変数型) (Dim変数宣言)
    '   列挙定数宣言

    ''' <summary>
    '''  認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AuthSetting As CAuthSetting

    ''' <summary>
    '''  ユーザーテーブル
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UserCollection As CUserInfoCollection

    ''' <summary>
    '''  トラック
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TrackCollection As CTrackInfoCollection

    ''' <summary>
    ''' 認証機能設定保持
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AuthCapability As CAuthCapability

    ''' <summary>
    ''' ミドルサーバー情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MiddleServerInf As CMiddleServerInf

    ''' <summary>
    ''' パスワード条件保持
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AuthCustomPatternSetting As CAuthCustomPatternSetting

#Region " Constructor "
    ''' <summary>
    ''' デフォルトのコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Copy, Equals and the count methods read these parts without Nothing checks, so each one
        ' starts as a new instance. XmlSerializer also runs this constructor, so any part missing
        ' from the XML keeps this default.
        Me.AuthSetting = New CAuthSetting
        Me.UserCollection = New CUserInfoCollection
        Me.TrackCollection = New CTrackInfoCollection
        Me.AuthCapability = New CAuthCapability
        Me.MiddleServerInf = New CMiddleServerInf
        Me.AuthCustomPatternSetting = New CAuthCustomPatternSetting
    End Sub
#End Region

    ' Public
    '   定数宣言
    '   列挙定数宣言
    '   Dim(変数型) (Dim変数宣言)

#Region "方法"
    ' Public
    '   Copy()
    '   Equals(Boolean)

    ' Private/Friend
    '   定数宣言
    '   Dim(変数型) (Dim変数宣言)
    '   列挙定数宣言

#Region "Copy"
    ''' <summary>コピーします</summary>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthentication
        ' The defaults made by New are each overwritten with what the matching part's Copy
        ' returns.
        Dim objInfo As New CAuthentication
        objInfo.AuthSetting = Me.AuthSetting.Copy
        objInfo.UserCollection = Me.UserCollection.Copy
        objInfo.TrackCollection = Me.TrackCollection.Copy
        objInfo.AuthCapability = Me.AuthCapability.Copy
        objInfo.MiddleServerInf = Me.MiddleServerInf.Copy
        objInfo.AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
        Return objInfo
    End Function
#End Region

#Region "Equals"
    ''' <summary>同等であるかを返します</summary>
    ''' <remarks>
    ''' undefined!!は事前に値を正規化しておく必要があります
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        Dim objResult As Boolean
        ' objInfo must not be Nothing. The six parts are compared in order, and the first mismatch
        ' decides False.
        With objInfo
            If Me.AuthSetting.Equals(.AuthSetting) = False Then
                objResult = False
            ElseIf Me.UserCollection.Equals(.UserCollection) = False Then
                objResult = False
            ElseIf Me.TrackCollection.Equals(.TrackCollection) = False Then
                objResult = False
            ElseIf Me.AuthCapability.Equals(.AuthCapability) = False Then
                objResult = False
            ElseIf Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then
                objResult = False
            ElseIf Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then
                objResult = False
            Else
                objResult = True
            End If
        End With
        Return objResult
    End Function

    ''' <summary>
    ''' 標準ユーザー認証(本体DB)とトラックアカウント認証を組合せた場合の標準ユーザー認証の数を返します
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer
        ' Sets the return value to 0 (Nothing for Integer), which is what a mode not listed below
        ' returns when the Select falls through.
        GetUserMaxEntryCount = Nothing

        Select Case AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuth
                ' In the user-only mode, all of MaxEntry goes to users.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode, the user share is AssignedAuthUser. It is kept as text, so
                ' text that is not a number makes Convert.ToInt32 throw a FormatException.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' 標準ユーザー認証(本体DB)とトラックアカウント認証を組合せた場合の標準ユーザー認証の数を更新します
    ''' </summary>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' 一度カスタム値を正規値に変換する
        If (Me.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack) Then
            ' Clamps the stored share into min..max and writes it back as text. For example, with
            ' min 1 and max 999, "1200" becomes "999" and "0" becomes "1". min is tested first, so
            ' any value below min ends as min. Other modes leave AssignedAuthUser untouched.
            Dim value As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            If (value < min) Then
                value = min
            ElseIf (value > max) Then
                value = max
            End If
            Me.AuthSetting.AuthMode.AssignedAuthUser = value.ToString()
        End If
    End Sub

    ''' <summary>
    ''' トラックアカウント認証の管理可能数を返します
    ''' </summary>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Unlike GetUserMaxEntryCount, there is no initial assignment here, but a mode outside the
        ' cases still returns 0, the Integer default.
        Select Case AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' Tracks get whatever the users don't. MaxEntry 1000 with AssignedAuthUser "300"
                ' gives 700, so this method and GetUserMaxEntryCount add up to MaxEntry in this
                ' mode. Calling UpdateAssignedAuthUserCount with a max no higher than MaxEntry
                ' keeps this result from going negative.
                Dim maxValue As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim assignedUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return maxValue - assignedUser
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' 標準ユーザー認証(本体DB)とトラックアカウント認証を組合せた場合の標準ユーザー認証の数が
    ''' 最大数変わる場合があるため
    ''' 標準ユーザー認証(本体DB)とトラックアカウント認証を組合せた場合の標準ユーザー認証の数
    ''' MaxEntryを除外したバージョン
    ''' </summary>
    Public Function CompareWithout_AssignUser_N_MaxEntry(ByVal objInfo As CAuthentication) As Boolean
        ' Same order and early exit as Equals. The settings and capability parts are compared
        ' through their CompareWithout_ methods instead of Equals, while the other four parts
        ' still use Equals.
        Dim objResult As Boolean
        With objInfo
            If Me.AuthSetting.CompareWithout_AssignedAuthUser(.AuthSetting) = False Then
                objResult = False
            ElseIf Me.UserCollection.Equals(.UserCollection) = False Then
                objResult = False
            ElseIf Me.TrackCollection.Equals(.TrackCollection) = False Then
                objResult = False
            ElseIf Me.AuthCapability.CompareWithout_MaxEntry(.AuthCapability) = False Then
                objResult = False
            ElseIf Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then
                objResult = False
            ElseIf Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then
                objResult = False
            Else
                objResult = True
            End If
        End With
        Return objResult
    End Function
#End Region

#End Region

End Class

' Holds an authentication setting made of four parameter blocks plus an edit-state flag, and
' derives display modes from two of those blocks. The derived properties read the
' AuthMode.AuthType and TrackMode.TrackType strings and map each pairing to EAuthMode,
' EAuthModeSimple or ETrackModeSimple, with ErrorMode for pairings they do not list.
' TrackWithAuthentication writes back into TrackMode, so it changes what the other derived
' properties return. Copy and Equals work on the stored blocks, while the derived properties are
' marked XmlIgnore and are never serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Constraints
Namespace UserAuth
''' <summary>
''' XmlType sets the XML type name to AuthSetting and, unlike the constraint classes, names no
''' namespace.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="AuthSetting")> Public Class CAuthSetting
#Region "メンバー定数"
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' A new instance starts as Registered, so IsError and IsEdited both return False until the
    ''' flag is changed.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
    ''' <summary>
    ''' Each block is created at construction, and Copy, Equals and the derived properties rely on
    ''' that when they dereference the blocks without checks.
    ''' </summary>
    Private myCommonMode As Parameter.CCommonMode = New Parameter.CCommonMode
    Private myAuthMode As Parameter.CAuthMode = New Parameter.CAuthMode
    Private myTrackMode As Parameter.CTrackMode = New Parameter.CTrackMode
    Private myPublicUserSetting As Parameter.CAuthUserSetting = New Parameter.CAuthUserSetting
#End Region

#Region "プロパティ"
    ''' <summary>編集状態フラグ</summary>
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As CEnumDefine.EEditFlag)
            myEditFlag = value
        End Set
    End Property
    ''' <summary>共通設定情報</summary>
    Public Property CommonMode() As Parameter.CCommonMode
        Get
            Return Me.myCommonMode
        End Get
        Set(ByVal value As Parameter.CCommonMode)
            Me.myCommonMode = value
        End Set
    End Property
    ''' <summary>認証モード設定情報</summary>
    Public Property AuthMode() As Parameter.CAuthMode
        Get
            Return Me.myAuthMode
        End Get
        Set(ByVal value As Parameter.CAuthMode)
            Me.myAuthMode = value
        End Set
    End Property
    ''' <summary>トラッキングモード設定情報</summary>
    Public Property TrackMode() As Parameter.CTrackMode
        Get
            Return Me.myTrackMode
        End Get
        Set(ByVal value As Parameter.CTrackMode)
            Me.myTrackMode = value
        End Set
    End Property
    ''' <summary>パブリックユーザー情報</summary>
    Public Property PublicUserSetting() As Parameter.CAuthUserSetting
        Get
            Return Me.myPublicUserSetting
        End Get
        Set(ByVal value As Parameter.CAuthUserSetting)
            Me.myPublicUserSetting = value
        End Set
    End Property
#End Region

#Region "コンストラクタ・デストラクタ"
#End Region

#Region "メソッド"
    ''' <summary>ディープコピー</summary>
    ''' <returns>CAuthSetting</returns>
    ''' <remarks>インスタンスをコピーする</remarks>
    Public Function Copy() As CAuthSetting
        Dim dstCls As CAuthSetting = New CAuthSetting
        With dstCls
            ' The flag is an enum value, so assignment copies it; the four blocks go through their
            ' own Copy so the result shares no block with this instance.
            .EditFlag = EditFlag

            'Common
            .CommonMode = Me.CommonMode.Copy
            'AuthMode
            .AuthMode = Me.AuthMode.Copy
            'TrackMode
            .TrackMode = Me.TrackMode.Copy
            'PublicUser
            .PublicUserSetting = Me.PublicUserSetting.Copy

        End With
        Return dstCls
    End Function
    ''' <summary>対象と等しいかを返す</summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>対象の値と等しい場合は true、それ以外は false</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
        ' objInfo must not be Nothing. EditFlag is not compared, so a Modified setting and a
        ' Registered one with equal blocks count as equal.
        With objInfo
            If Not Me.CommonMode.Equals(.CommonMode) Then Return False
            If Not Me.AuthMode.Equals(.AuthMode) Then Return False
            If Not Me.TrackMode.Equals(.TrackMode) Then Return False
            If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Enum定義"
    ''' <summary>設定されている認証モード</summary>
    Public Enum EAuthMode
        None = 0
        Device = 1
        Server = 2
        DeviceTrack = 3
        DeviceTrackWith = 4
        ServerTrack = 5
        ServerTrackWith = 6
        TrackAccount = 7
        TrackPasswordOnly = 8
        MiddleServer = 9
        ''' <summary>
        ''' AuthenticateMode returns this for any AuthType or TrackType pairing it has no case for.
        ''' </summary>
        ErrorMode = 10
    End Enum
    ''' <summary>設定されている認証モード(簡易設定用)</summary>
    Public Enum EAuthModeSimple
        None = 0
        UserAuth = 1
        UserAuthAndTrack = 2
        TrackAccount = 3
        TrackPasswordOnly = 4
        MiddleServer = 5
        ''' <summary>
        ''' SimpleAuthenticateMode returns this in the same way for pairings it does not list.
        ''' </summary>
        ErrorMode = 6
    End Enum

    ''' <summary>設定されているトラッキングモード(簡易設定用)</summary>
    Public Enum ETrackModeSimple
        ''' <summary>
        ''' None is also what SimpleTrackMode returns when no case matches, because it is the enum's
        ''' 0 value.
        ''' </summary>
        None = 0
        Account = 1
        Password = 2
    End Enum
#End Region

#Region "トラッキングモード用Attribute"
    ''' <summary>ユーザー認証でトラッキングを行うか</summary>
    ''' <value>True ユーザー認証でトラッキングを行う</value>
    ''' <returns>True ユーザー認証でトラッキングを行う</returns>
    ''' <remarks>ユーザー認証でトラッキングを行う場合にtrueが返ります</remarks>
    <System.Xml.Serialization.XmlIgnore()> Public Property TrackWithAuthentication() As String
        Get
            ' When AuthType is "None" the result is "False", even if TrackType holds
            ' "OnWithUserAuthentication".
            If (Me.AuthMode.AuthType.Equals("None") = True) Then
                Return Boolean.FalseString
            End If

            ' Returns Boolean.TrueString or Boolean.FalseString, the text "True" or "False", which
            ' IsTrackWithAuthentication converts back with CBool.
            If (Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True) Then
                Return Boolean.TrueString
            Else : Return Boolean.FalseString
            End If
        End Get
        Set(ByVal value As String)
            ' The setter changes nothing while AuthType is "None" or while TrackType is "None" or
            ' "Password"; only the other track types are rewritten.
            If (Me.AuthMode.AuthType.Equals("None") = True) Then
                Exit Property
            End If

            If (Me.TrackMode.TrackType.Equals("None") = True) Then Exit Property
            If (Me.TrackMode.TrackType.Equals("Password") = True) Then Exit Property
            ' Convert.ToBoolean accepts "True" or "False" in any letter case and throws
            ' FormatException for other text. Example: with AuthType "Device" and TrackType
            ' "AccountPassword", the value "True" sets TrackType to "OnWithUserAuthentication",
            ' and "False" from that state sets it back to "AccountPassword". With AuthType
            ' "MiddleServer" the setter still rewrites TrackType.
            If (Convert.ToBoolean(value) = True) Then
                Me.TrackMode.TrackType = "OnWithUserAuthentication"
            Else : Me.TrackMode.TrackType = "AccountPassword"
            End If
        End Set
    End Property

    ''' <summary>ユーザー認証でトラッキングを行うか</summary>
    ''' <value>True ユーザー認証でトラッキングを行う</value>
    ''' <returns>True ユーザー認証でトラッキングを行う</returns>
    ''' <remarks>ユーザー認証でトラッキングを行う場合にtrueが返ります</remarks>
    <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property IsTrackWithAuthentication() As Boolean
        Get
            ' Relies on the getter returning only "True" or "False", both of which CBool parses.
            Return CBool(Me.TrackWithAuthentication)
        End Get
    End Property
    ''' <summary>現在の設定状況から認証モードの取得</summary>
    ''' <returns>認証モード</returns>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property AuthenticateMode() As EAuthMode
        Get
            ' AuthType is matched first and TrackType second. For example, "Server" with
            ' "OnWithUserAuthentication" gives ServerTrackWith, while "Device" with "Password"
            ' gives ErrorMode because password-only tracking is listed only under "None".
            Select Case Me.AuthMode.AuthType
                Case "None"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthMode.None
                        Case "AccountPassword"
                            Return EAuthMode.TrackAccount
                        Case "Password"
                            Return EAuthMode.TrackPasswordOnly
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select
                Case "Device"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthMode.Device
                        Case "AccountPassword"
                            Return EAuthMode.DeviceTrack
                        Case "OnWithUserAuthentication"
                            Return EAuthMode.DeviceTrackWith
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select
                Case "Server"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthMode.Server
                        Case "AccountPassword"
                            Return EAuthMode.ServerTrack
                        Case "OnWithUserAuthentication"
                            Return EAuthMode.ServerTrackWith
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select
                ' MiddleServer returns without looking at TrackType, so every TrackType maps to
                ' the same mode.
                Case "MiddleServer"
                    Return EAuthMode.MiddleServer
                Case Else
                    Return EAuthMode.ErrorMode
            End Select
        End Get
    End Property

    ''' <summary>現在の設定状況から簡易表示用のトラッキングモードの取得</summary>
    ''' <returns>簡易表示用のトラッキングモード</returns>
    ''' <remarks>現在設定されている認証モードに応じて、"None"、"Account"、"Password"で返ります</remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
        Get
            ' Derived from SimpleAuthenticateMode rather than from the raw strings, so the two
            ' properties stay consistent; UserAuthAndTrack maps to Account whether TrackType was
            ' "AccountPassword" or "OnWithUserAuthentication".
            Select Case Me.SimpleAuthenticateMode
                Case EAuthModeSimple.ErrorMode, EAuthModeSimple.None
                    Return ETrackModeSimple.None
                Case EAuthModeSimple.TrackAccount
                    Return ETrackModeSimple.Account
                Case EAuthModeSimple.TrackPasswordOnly
                    Return ETrackModeSimple.Password
                ' MiddleServer has no case here, so the getter ends without a Return and yields
                ' ETrackModeSimple's default 0, which is None.
                Case EAuthModeSimple.UserAuth
                    Return ETrackModeSimple.None
                Case EAuthModeSimple.UserAuthAndTrack
                    Return ETrackModeSimple.Account
            End Select
        End Get
    End Property

    ''' <summary>現在の設定状況から簡易表示用の認証モードの取得</summary>
    ''' <returns>簡易表示用の認証モード</returns>
    ''' <remarks>現在設定されている認証モードに応じて、"None"、"UserAuth"、"UserAuthAndTrack"、"TrackAccount"、"TrackPasswordOnly"、"MiddleServer"、"ErrorMode"で返ります</remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
        Get
            ' Follows the same mapping as AuthenticateMode but collapsed: "Device" and "Server"
            ' fold into UserAuth or UserAuthAndTrack, and the two track types that
            ' AuthenticateMode keeps apart both give UserAuthAndTrack.
            Select Case Me.AuthMode.AuthType
                Case "None"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple.None
                        Case "AccountPassword"
                            Return EAuthModeSimple.TrackAccount
                        Case "Password"
                            Return EAuthModeSimple.TrackPasswordOnly
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select
                Case "Device"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple.UserAuth
                        Case "AccountPassword"
                            Return EAuthModeSimple.UserAuthAndTrack
                        Case "OnWithUserAuthentication"
                            Return EAuthModeSimple.UserAuthAndTrack
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select
                Case "Server"
                    Select Case Me.TrackMode.TrackType
                        Case "None"
                            Return EAuthModeSimple.UserAuth
                        Case "AccountPassword"
                            Return EAuthModeSimple.UserAuthAndTrack
                        Case "OnWithUserAuthentication"
                            Return EAuthModeSimple.UserAuthAndTrack
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select
                Case "MiddleServer"
                    Return EAuthModeSimple.MiddleServer
                Case Else
                    Return EAuthModeSimple.ErrorMode
            End Select
        End Get
    End Property

    ''' <summary>同じ認証モードかの判定</summary>
    ''' <param name="target">比較対象</param>
    ''' <returns>True : 同じモードである</returns>
    ''' <remarks><c>False</c>トラッキングモードが、AccountパスワードかユーザーでのOn</remarks>
    Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
        ' target must not be Nothing. An exact match of both strings returns True first, as with
        ' "Device"/"None" against "Device"/"None".
        If ((Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) = True) AndAlso _
            (Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) = True)) Then
            Return True
        End If
        ' Otherwise two settings still count as the same when this one uses an AuthType other than
        ' "None" or "MiddleServer" and tracks with "AccountPassword" or
        ' "OnWithUserAuthentication", and the target's AuthType is not "None" and it tracks with
        ' either of those two. Example: "Device"/"AccountPassword" against
        ' "Server"/"OnWithUserAuthentication" gives True.
        If ((Me.AuthMode.AuthType.Equals("None") = False) And _
            ((Me.AuthMode.AuthType.Equals("MiddleServer") = False))) Then
            If ((Me.TrackMode.TrackType.Equals("AccountPassword") = True) OrElse _
                (Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True)) Then
                ' Only "None" is excluded for the target, so a target with "MiddleServer" and one
                ' of those track types also matches.
                If ((target.AuthMode.AuthType.Equals("None")) = False) Then
                    If ((target.TrackMode.TrackType.Equals("AccountPassword") = True) OrElse _
                        (target.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True)) Then
                        Return True
                    End If
                End If
            End If
        End If
        ' Every other pairing returns False, such as "Device"/"None" against "Server"/"None".
        Return False
    End Function


    ''' <summary>
    ''' Compares the collapsed simple modes, so it is looser than IsSameAuthMode: "Device"/"None"
    ''' against "Server"/"None" gives True here because both map to UserAuth. Two different unlisted
    ''' pairings both give ErrorMode, so they also compare equal.
    ''' </summary>
    Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
        If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "編集フラグ状態によりエラー判定"
    ''' <summary>
    ''' Reads only EditFlag: OnError and OnErrorDuplicate count as errors, and every other flag
    ''' value does not.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' True only for Modified; Registered and the error flags give False.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

#Region "XML化対応"
#End Region

End Class
End Namespace

' Aggregates a device's authentication settings from five sub-objects plus an edit flag: common
' mode, authentication mode, tracking mode, guest-user setting and user-and-track. It serializes
' under the XML type name AuthSetting. Copy clones each sub-object through its own Copy, while
' Equals compares the five sub-objects but not the edit flag. The XmlIgnore properties derive all
' their views from two strings, AuthMode.AuthType and TrackMode.TrackType: a detailed EAuthMode, a
' collapsed EAuthModeSimple, a track enum built on the collapsed one, and a "True"/"False" toggle
' that reads and rewrites TrackType. IsSameAuthMode and IsSameAuthModeForDetailWrite compare two
' settings on those same strings with different looseness, and IsError and IsEdited read the edit
' flag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Namespace UserAuth
<XmlType("AuthSetting")> _
Public Class CAuthSetting

    ''' <summary>
    ''' Every member is produced by AuthenticateMode: one for each AuthType and TrackType pair it
    ''' recognises, plus ErrorMode for all other pairs.
    ''' </summary>
    Public Enum EAuthMode
        None
        Device
        Server
        DeviceTrack
        DeviceTrackWith
        ServerTrack
        ServerTrackWith
        TrackAccount
        TrackPasswordOnly
        MiddleServer
        ErrorMode
    End Enum

    ''' <summary>
    ''' Coarser than EAuthMode. SimpleAuthenticateMode folds Device and Server into UserAuth, and
    ''' folds both tracking flavours into UserAuthAndTrack.
    ''' </summary>
    Public Enum EAuthModeSimple
        None
        UserAuth
        UserAuthAndTrack
        TrackAccount
        TrackPasswordOnly
        MiddleServer
        ErrorMode
    End Enum

    ''' <summary>
    ''' Result type of SimpleTrackMode, which derives it from EAuthModeSimple.
    ''' </summary>
    Public Enum ETrackModeSimple
        None
        Account
        Password
    End Enum

#Region "Declaration"
    ''' <summary>
    ''' Editフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private myEditFlag As EEditFlag = EEditFlag.Registered

#Region "各種フィールド"
    ''' <summary>
    ''' Common（Mode設定）
    ''' </summary>
    ''' <remarks></remarks>
    Private myCommonMode As CCommonMode = New CCommonMode

    ''' <summary>
    ''' 認証機能
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthMode As CAuthMode = New CAuthMode

    ''' <summary>
    ''' トラック機能（部門管理）
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackMode As CTrackMode = New CTrackMode

    ''' <summary>
    ''' ゲストユーザー機能
    ''' </summary>
    ''' <remarks></remarks>
    Private myPublicUserSetting As CAuthUserSetting = New CAuthUserSetting

    ''' <summary>
    ''' User
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserAndTrack As CUserAndTrack = New CUserAndTrack
#End Region

#End Region

#Region "Property"
    ''' <summary>
    ''' Edit Flag
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditFlag() As EEditFlag
        Get
            ' Starts as Registered, for which IsError and IsEdited both return False.
            Return myEditFlag
        End Get
        Set(ByVal Value As EEditFlag)
            myEditFlag = Value
        End Set
    End Property

#Region "各種プロパティ"
    ''' <summary>
    ''' Common(Mode設定)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CommonMode() As CCommonMode
        Get
            Return myCommonMode
        End Get
        Set(ByVal Value As CCommonMode)
            ' Copy, Equals and the derived properties call straight into this object, so it must
            ' not be set to Nothing.
            myCommonMode = Value
        End Set
    End Property

    ''' <summary>
    ''' 認証機能設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthMode() As CAuthMode
        Get
            Return myAuthMode
        End Get
        Set(ByVal Value As CAuthMode)
            myAuthMode = Value
        End Set
    End Property

    ''' <summary>
    ''' トラック機能設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>パスワードのみの選択時は DeviceLevelTrackの場合と同設定</remarks>
    Public Property TrackMode() As CTrackMode
        Get
            Return myTrackMode
        End Get
        Set(ByVal Value As CTrackMode)
            ' TrackType on this object, together with AuthMode.AuthType, is the only input to
            ' every derived property below. The TrackWithAuthentication setter writes it.
            myTrackMode = Value
        End Set
    End Property

    ''' <summary>
    ''' ゲストユーザー機能
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PublicUserSetting() As CAuthUserSetting
        Get
            Return myPublicUserSetting
        End Get
        Set(ByVal Value As CAuthUserSetting)
            myPublicUserSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' User
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserAndTrack() As CUserAndTrack
        Get
            Return myUserAndTrack
        End Get
        Set(ByVal Value As CUserAndTrack)
            myUserAndTrack = Value
        End Set
    End Property

#End Region
#End Region

#Region "Function"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthSetting
        Dim rtnObj As New CAuthSetting
        With rtnObj
            ' EditFlag is copied even though Equals ignores it, so the clone keeps the same edit
            ' state as the source.
            .EditFlag = Me.EditFlag

            ' Common(Mode設定)
            .CommonMode = Me.CommonMode.Copy

            ' 認証設定
            .AuthMode = Me.AuthMode.Copy

            ' トラック設定
            .TrackMode = Me.TrackMode.Copy

            ' ゲストユーザー設定
            .PublicUserSetting = Me.PublicUserSetting.Copy

            ' ユーザ設定
            .UserAndTrack = Me.UserAndTrack.Copy

        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
        ' objInfo must not be Nothing. EditFlag is left out, so a Modified setting equals a
        ' Registered one with the same sub-objects.
        With objInfo

            ' Common
            If Not Me.CommonMode.Equals(.CommonMode) Then Return False

            ' 認証設定
            If Not Me.AuthMode.Equals(.AuthMode) Then Return False

            ' トラック設定
            If Not Me.TrackMode.Equals(.TrackMode) Then Return False

            ' ゲストユーザー設定
            If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then Return False

            ' User
            If Not Me.UserAndTrack.Equals(.UserAndTrack) Then Return False

        End With

        ' 全てが同じだった場合
        Return True
    End Function

#Region "Code Label発行時の部門管理有効ボタン用"

    ''' <summary>
    ''' Not serialized; the state it exposes lives in TrackMode.TrackType.
    ''' </summary>
    <XmlIgnore()>
    Public Property TrackWithAuthentication() As String
        Get
            ' With authentication "None" the toggle reads "False" even when TrackType is
            ' "OnWithUserAuthentication". Results are Boolean.TrueString or Boolean.FalseString,
            ' that is "True" or "False".
            If Me.AuthMode.AuthType.Equals("None") Then Return Boolean.FalseString

            If Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                Return Boolean.TrueString
            Else
                Return Boolean.FalseString
            End If

        End Get
        Set(ByVal Value As String)
            '認証をNoneの場合トラックボタンを無効にする
            If Me.AuthMode.AuthType.Equals("None") Then Exit Property
            ' Tracking off and password-only tracking have no with-authentication variant, so the
            ' incoming value is ignored and TrackType stays as it is.
            If Me.TrackMode.TrackType.Equals("None") Then Exit Property
            If Me.TrackMode.TrackType.Equals("Password") Then Exit Property

            ' Convert.ToBoolean accepts "True" or "False" in any letter case, treats Nothing as
            ' False, and throws FormatException on other text. For example, with AuthType "Device"
            ' and TrackType "AccountPassword", setting "True" makes TrackType
            ' "OnWithUserAuthentication", and setting "False" later turns it back to
            ' "AccountPassword".
            If Convert.ToBoolean(Value) Then
                Me.TrackMode.TrackType = "OnWithUserAuthentication"
            Else
                Me.TrackMode.TrackType = "AccountPassword"
            End If

        End Set
    End Property

    <XmlIgnore()>
    Public ReadOnly Property IsTrackWithAuthentication() As Boolean
        Get
            ' The "True"/"False" string from the getter is turned into a Boolean by Visual Basic's
            ' implicit conversion.
            Return Me.TrackWithAuthentication
        End Get
    End Property

#End Region


    <XmlIgnore()>
    Public ReadOnly Property AuthenticateMode As EAuthMode

            ''' <summary>
            ''' 認証モに対するトラック情報をenumで返す
            ''' </summary>
        Get
            ' Pairs not listed fall to ErrorMode. Examples are "None" with
            ' "OnWithUserAuthentication", "Device" with "Password", or any AuthType outside the
            ' four handled.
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

                Case "MiddleServer"
                    ' MiddleServer maps to a single value whatever TrackType holds.
                    Return EAuthMode.MiddleServer

                Case Else
                    Return EAuthMode.ErrorMode
            End Select
        End Get

    End Property

    ' 20120913 合成ロジックの追加 Start ------------------------->

    <XmlIgnore()>
    Public ReadOnly Property SimpleTrackMode As ETrackModeSimple

            ''' <summary>
            ''' 簡素化された認証モードに対するトラック情報をenumで返す
            ''' </summary>

        Get
            Dim selected As EAuthModeSimple

            ' Built on SimpleAuthenticateMode rather than the raw strings, so it inherits that
            ' property's folding of Device and Server and of both tracking flavours.
            selected = Me.SimpleAuthenticateMode

            ' ErrorMode, None and UserAuth give None; TrackAccount and UserAuthAndTrack give
            ' Account; TrackPasswordOnly gives Password. Example: Server with
            ' OnWithUserAuthentication is UserAuthAndTrack, hence Account.
            Select Case selected
                Case EAuthModeSimple.ErrorMode
                    Return ETrackModeSimple.None
                Case EAuthModeSimple.None
                    Return ETrackModeSimple.None
                Case EAuthModeSimple.TrackAccount
                    Return ETrackModeSimple.Account
                Case EAuthModeSimple.TrackPasswordOnly
                    Return ETrackModeSimple.Password
                Case EAuthModeSimple.UserAuth
                    Return ETrackModeSimple.None
                Case EAuthModeSimple.UserAuthAndTrack
                    Return ETrackModeSimple.Account
            End Select
        End Get

    End Property

    <XmlIgnore()>
    Public ReadOnly Property SimpleAuthenticateMode As EAuthModeSimple

            ''' <summary>
            ''' 簡素化された認証モードに対するトラック情報をenumで返す
            ''' </summary>
        Get
            ' Follows the same branches as AuthenticateMode, but Device and Server share results,
            ' and AccountPassword and OnWithUserAuthentication both give UserAuthAndTrack. Device
            ' with AccountPassword and Server with OnWithUserAuthentication therefore map to the
            ' same value.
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

    ''' <summary>
    ''' 認証モードの比較(Barcode Label発行用)
    ''' </summary>
    ''' <param name="target"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
        '認証方法が同じ場合
        If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
            Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
            ' target must not be Nothing. Identical AuthType and TrackType strings always match
            ' here, including None and MiddleServer pairs.
            Return True
        End If

        'ない場合、None,middleserver以外のAccountPassword or OnWithUserAuthenticationであれば合っているとみなす
        If Not Me.AuthMode.AuthType.Equals("None") And Not Me.AuthMode.AuthType.Equals("MiddleServer") Then
            ' Otherwise any authenticated mode with either tracking flavour matches another such
            ' mode, so Device+AccountPassword against Server+OnWithUserAuthentication gives True.
            ' Both sides exclude None and MiddleServer.
            If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                If Not target.AuthMode.AuthType.Equals("None") AndAlso Not target.AuthMode.AuthType.Equals("MiddleServer") Then
                    If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                        Return True
                    End If
                End If
            End If
        End If

        ' Every other pair counts as different. An example is Device with None against Server with
        ' None, which IsSameAuthModeForDetailWrite treats as the same because both simplify to
        ' UserAuth.
        Return False

    End Function

    ''' <summary>
    ''' 認証モードの比較(Detail Setting Write用)
    ''' </summary>
    ''' <param name="target"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean

        ' Compares the collapsed modes. Two settings that both fall to ErrorMode, such as two
        ' unrecognised AuthType strings, therefore count as the same.
        If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
            Return True
        End If

        Return False

    End Function

    ' 20120913 合成ロジックの追加 End <-------------------------

    ''' <summary>
    ''' 変更を捨てているかを判定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' OnError and OnErrorDuplicate count as errors; any other flag, including the default
        ' Registered, does not.
        Select Case Me.myEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 変更されているかを判定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Only Modified counts as edited, so OnError and the other flags give False here.
        Select Case Me.myEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region
End Class
End Namespace

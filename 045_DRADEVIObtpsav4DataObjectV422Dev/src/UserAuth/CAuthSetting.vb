' Holds one authentication setting as a serializable group of six parts (common mode, auth mode,
' track mode, public-user functions, per-user/per-account output permission and print setting),
' plus an edit flag used by the UI. Copy and Equals walk the same six parts; Copy also carries the
' edit flag, but Equals ignores it. The display-only properties derive a mode class from the pair
' AuthMode.AuthType and TrackMode.TrackType, matched as exact, case-sensitive strings, and
' SimpleTrackMode builds on SimpleAuthenticateMode. Two comparison methods decide whether two
' settings fall in the same mode class, each with its own grouping rule, and IsError and IsEdited
' read the edit flag.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace UserAuth
'''<summary>
''' 認証設定の電文項目を格納するための設定情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType("AuthSetting")> _
Public Class CAuthSetting
    ''' <summary>
    ''' 編集状態を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As Common.CEnumDefine.EEditFlag)
            myEditFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as Registered, so a newly built object reports neither IsError nor IsEdited until the
    ''' flag is changed.
    ''' </summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag = Registered

    ''' <summary>
    ''' [公通][有料]ユーザ認証モード を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CommonMode() As CCommonMode
        Get
            Return myCommonMode
        End Get
        Set(ByVal value As CCommonMode)
            myCommonMode = value
        End Set
    End Property
    ''' <summary>
    ''' Each part is created up front, so a fresh instance can be copied, compared or classified at
    ''' once; Copy, Equals and the mode properties dereference these parts directly and rely on no
    ''' setter having stored Nothing.
    ''' </summary>
    Private myCommonMode As New CCommonMode

    ''' <summary>
    ''' ユーザ認証モードを取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthMode() As CAuthMode
        Get
            Return myAuthMode
        End Get
        Set(ByVal value As CAuthMode)
            myAuthMode = value
        End Set
    End Property
    Private myAuthMode As New CAuthMode

    ''' <summary>
    ''' トラックモードを取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackMode() As CTrackMode
        Get
            Return myTrackMode
        End Get
        Set(ByVal value As CTrackMode)
            myTrackMode = value
        End Set
    End Property
    Private myTrackMode As New CTrackMode

    ''' <summary>
    ''' 利用可機能（公開ユーザー設定）を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PublicUserSetting() As CAuthUserSetting
        Get
            Return myPublicUserSetting
        End Get
        Set(ByVal value As CAuthUserSetting)
            myPublicUserSetting = value
        End Set
    End Property
    Private myPublicUserSetting As New CAuthUserSetting

    ''' <summary>
    ''' ユーザー毎・アカウント毎の出力を許可する／許可しないの設定を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserAndTrack() As CUserAndTrack
        Get
            Return myUserAndTrack
        End Get
        Set(ByVal value As CUserAndTrack)
            myUserAndTrack = value
        End Set
    End Property
    Private myUserAndTrack As New CUserAndTrack

    ''' <summary>
    ''' 認証モードのプリント設定を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
        Get
            Return myAuthAndPrintSetting
        End Get
        Set(ByVal value As CAuthAndPrintSetting)
            myAuthAndPrintSetting = value
        End Set
    End Property
    Private myAuthAndPrintSetting As New CAuthAndPrintSetting

    ''' <summary>
    ''' クラスの新しいインスタンスを初期化します
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' このオブジェクトのコピーを返します
    ''' </summary>
    ''' <returns>コピーされたオブジェクト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthSetting
        ' Builds a new instance in which each part is replaced by the object returned from that
        ' part's own Copy, instead of sharing this object's part instances; the edit flag is
        ' carried over as a plain enum value.
        Dim objTarget As New CAuthSetting

        With objTarget
            .EditFlag = Me.EditFlag 'UI用
            .CommonMode = Me.CommonMode.Copy
            .AuthMode = Me.AuthMode.Copy
            .TrackMode = Me.TrackMode.Copy
            .PublicUserSetting = Me.PublicUserSetting.Copy
            .UserAndTrack = Me.UserAndTrack.Copy
            .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
        End With

        Return objTarget
    End Function

    ''' <summary>
    ''' このオブジェクトの内容を指定されたオブジェクトと比較します
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>同じ場合にTrue</returns>
    ''' <remarks></remarks>
    Public Function Equals(objInfo As CAuthSetting) As Boolean
        ' Compares the six parts in a fixed order and returns False at the first mismatch.
        ' EditFlag is not compared, so a copy whose flag changed but whose values did not still
        ' counts as equal. objInfo must be non-Nothing because its parts are read directly.
        With objInfo
            If Me.CommonMode.Equals(.CommonMode) = False Then
                Return False
            ElseIf Me.AuthMode.Equals(.AuthMode) = False Then
                Return False
            ElseIf Me.TrackMode.Equals(.TrackMode) = False Then
                Return False
            ElseIf Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                Return False
            ElseIf Me.UserAndTrack.Equals(.UserAndTrack) = False Then
                Return False
            ElseIf Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' 認証・トラックの設定状態を取得・設定します(表示用)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public Property TrackWithAuthentication() As String
        Get
            ' Reports "True" only when AuthType is not "None" and TrackType is
            ' "OnWithUserAuthentication". For example, Device + OnWithUserAuthentication gives
            ' "True", while Server + AccountPassword gives "False". XmlIgnore keeps this and the
            ' other derived properties out of the XML; without it, XmlSerializer would write this
            ' property and, on reading, call the setter, which rewrites TrackMode.TrackType.
            If AuthMode.AuthType.Equals("None") Then
                Return Boolean.FalseString
            ElseIf TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                Return Boolean.TrueString
            Else
                Return Boolean.FalseString
            End If
        End Get

        Set(ByVal value As String)
            ' 変更できるのはModeがDevice or Serverのときのみ
            If AuthMode.AuthType.Equals("None") OrElse AuthMode.AuthType.Equals("MiddleServer") Then
                ' A change is made only when AuthType is neither "None" nor "MiddleServer" and
                ' TrackType is neither "None" nor "Password". Otherwise the value is dropped
                ' without error.
                Return
            End If
            If TrackMode.TrackType.Equals("None") Then
                Return
            End If
            If TrackMode.TrackType.Equals("Password") Then
                Return
            End If

            ' Convert.ToBoolean accepts "True"/"False" in any letter case (the getter's own
            ' output), treats Nothing as False and throws FormatException for other text. True
            ' switches tracking to OnWithUserAuthentication and False to AccountPassword, so this
            ' setter only toggles between those two tracked variants.
            If Convert.ToBoolean(value) Then
                ' 認証をかけない
                TrackMode.TrackType = "OnWithUserAuthentication"
            Else
                TrackMode.TrackType = "AccountPassword"
                ' 認証をかける
            End If
        End Set
    End Property

    ''' <summary>
    ''' 認証・トラックの設定状態を取得します(表示用)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property IsTrackWithAuthentication() As Boolean
        Get
            ' CBool parses the "True"/"False" text from TrackWithAuthentication, so both
            ' properties always agree.
            Return CBool(TrackWithAuthentication)
        End Get
    End Property

    ''' <summary>
    ''' 認証モード詳細を取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property AuthenticateMode() As EAuthMode
        Get
            ' Maps the exact AuthType/TrackType pair to one detailed mode; any pair outside the
            ' table, including one with different letter case, yields ErrorMode. For example,
            ' "None" + "Password" gives TrackPasswordOnly, while "Device" + "Password" has no
            ' entry and gives ErrorMode.
            Select Case AuthMode.AuthType
                Case "None"
                    Select Case TrackMode.TrackType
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
                    Select Case TrackMode.TrackType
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
                    Select Case TrackMode.TrackType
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
                    ' MiddleServer ignores TrackType entirely.
                    Return EAuthMode.MiddleServer
                Case Else
                    Return EAuthMode.ErrorMode
            End Select
        End Get
    End Property
    ''' <summary>
    ''' ErrorMode marks a pair outside the mapping tables, in place of an exception.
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
    ''' トラックモード詳細を取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
        Get
            ' Derived from SimpleAuthenticateMode rather than from the raw strings, and every
            ' EAuthModeSimple member is handled, so each pair lands in exactly one branch. For
            ' example, Server + OnWithUserAuthentication gives UserAuthAndTrack and then Account,
            ' while MiddleServer or ErrorMode gives None.
            Select Case SimpleAuthenticateMode
                Case EAuthModeSimple.None, EAuthModeSimple.UserAuth, EAuthModeSimple.MiddleServer, EAuthModeSimple.ErrorMode
                    Return ETrackModeSimple.None
                Case EAuthModeSimple.UserAuthAndTrack, EAuthModeSimple.TrackAccount
                    Return ETrackModeSimple.Account
                Case EAuthModeSimple.TrackPasswordOnly
                    Return ETrackModeSimple.Password
            End Select
        End Get
    End Property
    Public Enum ETrackModeSimple
        None
        Account
        Password
    End Enum

    ''' <summary>
    ''' 認証モード詳細を取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
        Get
            ' Uses the same table as AuthenticateMode, except that Device and Server collapse
            ' together: TrackType None gives UserAuth, and AccountPassword or
            ' OnWithUserAuthentication both give UserAuthAndTrack. So Device + AccountPassword and
            ' Server + OnWithUserAuthentication classify alike here but differ in
            ' AuthenticateMode.
            Select Case AuthMode.AuthType
                Case "None"
                    Select Case TrackMode.TrackType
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
                    Select Case TrackMode.TrackType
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
                    Select Case TrackMode.TrackType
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
    ''' 同じ認証モード分類かどうかを返します
    ''' </summary>
    ''' <param name="target"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
        ' Common::AuthTypeとTrackTypeの組み合わせでモードを設定するため、
        ' Readでの取得値では設定時にセットされる文字列と異なる場合があり、注意が必要
        ' (例：一部機種での[Account and Password]設定時、Common::AuthType="Server"とCommon::TrackType="AccountPassword"
        '      で設定されるが、Readで取得した値はCommon::AuthType="Device"とCommon::TrackType="AccountPassword"となる)
        ' よって、本メソッドで同一と判断されたモード名称でも一致していない場合が有る為、Writeでは常に全設定値を転送する

        If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) _
        AndAlso Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
            Return True
        Else
            ' When the strings differ, the two still count as the same class if this object has an
            ' AuthType other than None and MiddleServer with AccountPassword or
            ' OnWithUserAuthentication tracking, and the target has an AuthType other than None
            ' with one of those same two TrackTypes. The test is one-sided: the target may be
            ' MiddleServer, but this object may not. For example, Server + AccountPassword against
            ' Device + OnWithUserAuthentication gives True, while Device + None against Server +
            ' None gives False.
            If Not Me.AuthMode.AuthType.Equals("None") _
            And Not Me.AuthMode.AuthType.Equals("MiddleServer") Then
                If Me.TrackMode.TrackType.Equals("AccountPassword") _
                OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then

                    If Not target.AuthMode.AuthType.Equals("None") Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") _
                        OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then

                            ' 本メソッドでの同一分類判定
                            Return True
                        End If
                    End If
                End If
            End If

            ' Reached for every other differing pair, such as any mismatch involving TrackType
            ' None or Password.
            Return False
        End If
    End Function

    ''' <summary>
    ''' メニュー詳細設定画面の書込み処理において、同じ認証モード分類かどうかを返します
    ''' </summary>
    ''' <param name="target">比較対象</param>
    ''' <returns>同じ認証モードの場合、True</returns>
    ''' <remarks></remarks>
    Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
        ' ValueAuthenticateModeとして、認証モードとトラックモードの組み合わせを別途(2024年問題等で)定義し、同一性を判断する事に問題は発生していない為
        ' VB6版のIsSameAuthModeメソッドは廃止し、SimpleAuthenticateModeでの比較によるメソッドへ変更を行う

        If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
            ' Groups by SimpleAuthenticateMode, so Device + None and Server + None match here
            ' (both are UserAuth), although IsSameAuthMode rejects them. Two pairs that both
            ' classify as ErrorMode also match each other.
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' パラメータ変換でエラーが発生したかを返します
    ''' </summary>
    ''' <returns>エラーが発生した場合、True</returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' OnError and OnErrorDuplicate are the only flags that count as an error; every other
        ' flag, including the default Registered, returns False.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されたかを返します
    ''' </summary>
    ''' <returns>編集された場合、True</returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Only Modified counts as edited; this reads the field directly, the same value the
        ' EditFlag property exposes.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
End Class
End Namespace

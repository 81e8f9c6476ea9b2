' Holds a device's user-authentication and tracking settings as XML-serializable data objects,
' plus middle-server information and a typed list of middle-server controls. CAuthSetting combines
' sub-setting objects, each created with New when an instance is built. Its Copy and Equals pass
' down into each sub-object's own Copy and Equals. Several XmlIgnore properties derive a mode enum
' from three strings: AuthMode.AuthType, TrackMode.TrackType and AuthMode.MiddleServerUse. The
' comparison helpers build on these derived modes. Two edit flags, one for content and one for
' server settings, are kept apart from the content; IsError, IsEdited and their server versions
' read them. CMiddleServerInf and CMiddleServerList follow the same Copy and Equals pattern.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' 認証設定
    ''' </summary>
    <XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting

#Region "EAuthMode"

        ''' <summary>
        ''' 内部処理用Enum VC上では使用無し
        ''' </summary>
        Public Enum EAuthMode
            None
            Device
            Server
            DeviceTrack
            DeviceTrackWith
            ServerTrack
            ServerTrackWith
            ''' <summary>
            ''' AuthenticateMode returns this when AuthType is "None" and TrackType is
            ''' "AccountPassword" or "UserSelect".
            ''' </summary>
            TrackAccount
            TrackPasswordOnly
            ''' <summary>
            ''' AuthenticateMode returns this whenever MiddleServerUse is "On", whatever AuthType
            ''' and TrackType hold, and also when AuthType itself is "MiddleServer".
            ''' </summary>
            MiddleServer
            DeviceServer
            DeviceServerTrack
            DeviceServerTrackWith
            ''' <summary>
            ''' AuthenticateMode returns this for any AuthType or TrackType string that none of its
            ''' cases lists.
            ''' </summary>
            ErrorMode
        End Enum

        ''' <summary>
        ''' A coarser form of EAuthMode, returned by SimpleAuthenticateMode. Device, Server and
        ''' DeviceAndServer all fold into UserAuth when there is no tracking and into
        ''' UserAuthAndTrack when there is.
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
        ''' Derived only by SimpleTrackMode from SimpleAuthenticateMode; Account covers both pure
        ''' account tracking and user authentication with tracking.
        ''' </summary>
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

#End Region

#Region "編集状態"

        ''' <summary>
        ''' Starts as Registered. IsError and IsEdited read this field directly, and Copy carries it
        ''' over, but Equals ignores it.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

#End Region

#Region "BoxOperation"
        ''' <summary>
        ''' Values used for BoxOperation; a new instance starts with BoxOperation_Public.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"
#End Region

#Region "CommonMode"

        Private myCommonMode As New CCommonMode
        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As CCommonMode)
                myCommonMode = Value
            End Set
        End Property

#End Region

#Region "AuthMode"
        ''' <summary>
        ''' AuthType and MiddleServerUse on this object drive every derived mode property below. Its
        ''' server-related fields are compared by IsSameServerSetting.
        ''' </summary>
        Private myAuthMode As New CAuthMode
        Public Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As CAuthMode)
                myAuthMode = Value
            End Set
        End Property

#End Region

#Region "TrackMode"
        ''' <summary>
        ''' TrackType combines with AuthMode.AuthType to select the derived modes; the
        ''' TrackWithAuthentication setter rewrites it.
        ''' </summary>
        Private myTrackMode As New CTrackMode
        Public Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As CTrackMode)
                myTrackMode = Value
            End Set
        End Property

#End Region

#Region "PublicUserSetting"
        Private myPublicUserSetting As New CAuthUserSetting
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property

#End Region

#Region "UserAndTrack"
        Private myUserAndTrack As New CUserAndTrack
        Public Property UserAndTrack() As CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal Value As CUserAndTrack)
                myUserAndTrack = Value
            End Set
        End Property

#End Region

#Region "AuthAndPrint"
        Private myAuthAndPrintSetting As New CAuthAndPrintSetting
        Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal Value As CAuthAndPrintSetting)
                myAuthAndPrintSetting = Value
            End Set
        End Property

#End Region

#Region "BoxOperation"
        ''' <summary>
        ''' Equals calls String.Equals on this value, so it must not be Nothing when Equals runs on
        ''' this instance.
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal Value As String)
                myBoxOperation = Value
            End Set
        End Property

#End Region

#Region "PrintEasyAuthentication"
        Private myPrintEasyAuthentication As New CPrintEasyAuthentication
        Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(ByVal Value As CPrintEasyAuthentication)
                myPrintEasyAuthentication = Value
            End Set
        End Property

#End Region

#Region "AuthDataSearch"
        Private myAuthDataSearch As New CAuthDataSearch
        Public Property AuthDataSearch() As CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal Value As CAuthDataSearch)
                myAuthDataSearch = Value
            End Set
        End Property

#End Region

#Region "ServerEditFlag"

        ''' <summary>
        ''' サーバ認証設定編集状態
        ''' </summary>
        Dim myServerEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' サーバ認証設定編集状態
        ''' </summary>
        Public Property ServerEditFlag() As EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myServerEditFlag = Value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' Builds a new instance and fills it by calling Copy on each sub-setting object, so the
        ''' copy shares no sub-objects with this one. The two edit flags and BoxOperation are plain
        ''' values and are assigned directly. If any sub-object is Nothing, the call to its Copy
        ''' throws.
        ''' </summary>
        Public Function Copy() As CAuthSetting

            ' The constructor already creates default sub-objects; each of them is replaced below.
            Dim objTarget As New CAuthSetting

            ''編集状態
            objTarget.EditFlag = EditFlag

            ''CommonMode
            objTarget.CommonMode = CommonMode.Copy()

            ''AuthMode
            objTarget.AuthMode = AuthMode.Copy()

            ''TrackMode
            objTarget.TrackMode = TrackMode.Copy()

            ''PublicUserSetting
            objTarget.PublicUserSetting = PublicUserSetting.Copy()

            ''UserAndTrack
            objTarget.UserAndTrack = UserAndTrack.Copy()

            ''AuthAndPrint
            objTarget.AuthAndPrintSetting = AuthAndPrintSetting.Copy()

            ''BoxOperation
            objTarget.BoxOperation = BoxOperation

            ''PrintEasyAuthentication
            objTarget.PrintEasyAuthentication = PrintEasyAuthentication.Copy

            ''AuthDataSearch
            objTarget.AuthDataSearch = AuthDataSearch.Copy()

            ''ServerEditFlag
            objTarget.ServerEditFlag = ServerEditFlag

            Return objTarget

        End Function

        ''' <summary>
        ''' データオブジェクトの内容が一致しているかを確認する
        ''' </summary>
        ''' <param name="objInfo">比較するデータ</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function [Equals](ByVal objInfo As CAuthSetting) As Boolean
            '各プロパティを比較する
            With objInfo

                '編集状態は比較対象外とし、内容のみを比較する

                If CommonMode.Equals(.CommonMode) = False Then Return False
                ' Each check calls the sub-object's own Equals and returns at the first mismatch,
                ' so later properties are not examined once one differs.
                If AuthMode.Equals(.AuthMode) = False Then Return False
                If TrackMode.Equals(.TrackMode) = False Then Return False
                If PublicUserSetting.Equals(.PublicUserSetting) = False Then Return False
                If UserAndTrack.Equals(.UserAndTrack) = False Then Return False
                If AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then Return False
                ' BoxOperation is a String, so this comparison is ordinal and case-sensitive:
                ' "public" would not match "Public".
                If BoxOperation.Equals(.BoxOperation) = False Then Return False
                If PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then Return False
                If AuthDataSearch.Equals(.AuthDataSearch) = False Then Return False

                'サーバ認証設定は比較対象外とする

            End With

            ' Reached only when all nine properties matched; EditFlag and ServerEditFlag never
            ' affect the result.
            Return True

        End Function

        ''' <summary>
        ''' TrackWithAuthentication
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' Returns a Boolean string rather than a Boolean. When AuthType is "None", the
                ' result is "False" whatever TrackType holds.
                If Me.AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                ElseIf Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse Me.TrackMode.TrackType.Equals("UserSelect") Then
                    Return Boolean.TrueString
                Else
                    Return Boolean.FalseString
                End If
            End Get
            Set(ByVal Value As String)
                ' The setter does nothing when there is no user authentication, or when tracking
                ' is off or password-only, so only account-based track types are rewritten. For
                ' example, with AuthType "Device" and TrackType "UserSelect", setting "False"
                ' turns TrackType into "AccountPassword".
                If Me.AuthMode.AuthType.Equals("None") Then Exit Property
                If Me.TrackMode.TrackType.Equals("None") OrElse Me.TrackMode.TrackType.Equals("Password") Then Exit Property
                ' Convert.ToBoolean accepts "True" or "False" in any letter case and throws
                ' FormatException for other text.
                If Convert.ToBoolean(Value) Then
                    Me.TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    Me.TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CType parses the string from TrackWithAuthentication. For example, AuthType
                ' "Server" with TrackType "OnWithUserAuthentication" gives True.
                Return CType(TrackWithAuthentication, Boolean)
            End Get
        End Property

        ''' <summary>
        ''' 認証モード
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse "On" wins over every AuthType and TrackType pair. Otherwise the
                ' result is a two-level lookup, first on AuthType and then on TrackType, with
                ' ErrorMode for any unlisted string.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthMode.MiddleServer
                Else
                    Select Case Me.AuthMode.AuthType
                        Case "None"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return EAuthMode.None
                                Case "AccountPassword", "UserSelect"
                                    Return EAuthMode.TrackAccount
                                ' Password-only tracking is accepted only under AuthType "None";
                                ' under Device, Server or DeviceAndServer, "Password" falls to
                                ' ErrorMode. Under "None", "OnWithUserAuthentication" also gives
                                ' ErrorMode.
                                Case "Password"
                                    Return EAuthMode.TrackPasswordOnly
                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select
                        Case "Device"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return EAuthMode.Device

                                ' Select Case takes the first matching case, so Device with
                                ' UserSelect yields DeviceTrack.
                                Case "AccountPassword", "UserSelect"
                                    Return EAuthMode.DeviceTrack
                                Case "OnWithUserAuthentication"
                                    Return EAuthMode.DeviceTrackWith
                                Case "UserSelect"
                                    Return EAuthMode.DeviceTrackWith
                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select
                        Case "Server"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return EAuthMode.Server
                                ' Server groups UserSelect with AccountPassword, so Server with
                                ' UserSelect gives ServerTrack.
                                Case "AccountPassword", "UserSelect"
                                    Return EAuthMode.ServerTrack
                                Case "OnWithUserAuthentication"
                                    Return EAuthMode.ServerTrackWith

                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select
                        Case "DeviceAndServer"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return EAuthMode.DeviceServer
                                Case "AccountPassword", "UserSelect"
                                    Return EAuthMode.DeviceServerTrack
                                Case "OnWithUserAuthentication"
                                    Return EAuthMode.DeviceServerTrackWith
                                Case Else
                                    Return EAuthMode.ErrorMode
                            End Select

                        ' Reached only when MiddleServerUse is not "On"; AuthType "MiddleServer"
                        ' also selects MiddleServer without looking at TrackType.
                        Case "MiddleServer"
                            Return EAuthMode.MiddleServer
                        Case Else
                            Return EAuthMode.ErrorMode
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' シンプル設定用トラック設定
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Derived from SimpleAuthenticateMode rather than from TrackType directly, so
                ' ErrorMode maps to None. For MiddleServer no case matches, and the getter returns
                ' the enum's default value, None.
                Select Case Me.SimpleAuthenticateMode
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
                    ' Every user-authentication mode with tracking reports Account, including
                    ' OnWithUserAuthentication and UserSelect.
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select
            End Get
        End Property

        ''' <summary>
        ''' シンプル設定用認証モード
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Follows AuthenticateMode but collapses the authentication target. Unlike
                ' AuthenticateMode, it does not accept UserSelect under AuthType "None"; that pair
                ' gives ErrorMode here.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple.MiddleServer
                Else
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
                                    ' Example: AuthType "Device" with TrackType "None" gives
                                    ' UserAuth, and Server or DeviceAndServer with "None" give the
                                    ' same.
                                    Return EAuthModeSimple.UserAuth
                                Case "AccountPassword"
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case "OnWithUserAuthentication"
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case "UserSelect"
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
                                Case "UserSelect"
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case Else
                                    Return EAuthModeSimple.ErrorMode
                            End Select
                        Case "DeviceAndServer"
                            Select Case Me.TrackMode.TrackType
                                Case "None"
                                    Return EAuthModeSimple.UserAuth
                                Case "AccountPassword"
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case "OnWithUserAuthentication"
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case "UserSelect"
                                    Return EAuthModeSimple.UserAuthAndTrack
                                Case Else
                                    Return EAuthModeSimple.ErrorMode
                            End Select
                        Case "MiddleServer"
                            Return EAuthModeSimple.MiddleServer
                        Case Else
                            Return EAuthModeSimple.ErrorMode
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' 認証モード比較
        ''' </summary>
        ''' <param name="target">比較対象</param>
        ''' <returns>True::同一 False::異なる</returns>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' An exact match of all three mode strings counts as the same mode; the comparison is
            ' ordinal and case-sensitive.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
               Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
               Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) _
             Then
                Return True
            End If
            ' Otherwise, Me must use device or server authentication without a middle server. The
            ' non-short-circuit And evaluates all three Equals calls.
            If Not Me.AuthMode.AuthType.Equals("None") And _
                    Not Me.AuthMode.AuthType.Equals("MiddleServer") And _
                    Not Me.AuthMode.MiddleServerUse.Equals("On") Then
                ' The tracking types AccountPassword and OnWithUserAuthentication are then treated
                ' as equivalent. For example, Me with Device/AccountPassword and MiddleServerUse
                ' not "On", against target Server/OnWithUserAuthentication, returns True. Only the
                ' target's AuthType is checked against "None"; its MiddleServerUse is not
                ' consulted.
                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                   Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If Not target.AuthMode.AuthType.Equals("None") Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                           target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If
                    End If
                End If
            End If
            ' Reached when the strings differ and the equivalence above does not apply, for
            ' example Me None/AccountPassword against target None/Password.
            Return False
        End Function

        ''' <summary>
        ''' Compares only the server-related fields of AuthMode, each with its own Equals, and stops
        ''' at the first difference. The mode strings and all other sub-settings are ignored, so
        ''' this method complements IsSameAuthMode.
        ''' </summary>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) Then
                Return False
            End If
            If Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) Then
                Return False
            End If
            If Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
                Return False
            End If
            If Not target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) Then
                Return False
            End If
            If Not target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) Then
                Return False
            End If
            If Not target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Compares the simple modes. For example, Device/AccountPassword and Server/UserSelect
        ''' count as the same because both give UserAuthAndTrack. Two settings that both give
        ''' ErrorMode also count as the same.
        ''' </summary>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            '表示的な判断方法が同じであればTrue
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 編集中にエラーが発生しているか調べる
        ''' </summary>
        ''' <returns>True:エラー検出 false:正常</returns>
        Public Function IsError() As Boolean

            Dim blnRet As Boolean

            ' Both OnError and OnErrorDuplicate count as errors. This reads only EditFlag;
            ' IsServerError checks ServerEditFlag.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    blnRet = True

                Case Else
                    blnRet = False

            End Select

            Return blnRet

        End Function

        ''' <summary>
        ''' 編集中に編集されているか調べる
        ''' </summary>
        ''' <returns>True:編集有り</returns>
        Public Function IsEdited() As Boolean

            ' Only Modified counts as edited; every other value returns False, so IsError and
            ' IsEdited are never both True.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 編集中にエラーが発生しているか調べる
        ''' </summary>
        ''' <returns>True:エラー検出 false:正常</returns>
        Public Function IsServerError() As Boolean

            ' Applies the IsError rule to ServerEditFlag, which Equals ignores but Copy carries
            ' over.
            Select Case myServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 編集中に編集されているか調べる
        ''' </summary>
        ''' <returns>True:編集有り</returns>
        Public Function IsServerEdited() As Boolean

            ' The server-side version of IsEdited, reading ServerEditFlag instead of EditFlag.
            Select Case myServerEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function
    End Class

    ''' <summary>
    ''' MiddleServer
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.UserAuth")> Public Class CMiddleServerInf

#Region " Language "

        ''' <summary>
        ''' Starts as a non-null string. Equals calls Language.Equals on it, which throws if the
        ''' value is set to Nothing.
        ''' </summary>
        Private myLanguage As String = ""
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

#End Region

#Region " MiddleServerList "

        Private myMiddleServerList As New CMiddleServerList
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property

#End Region

#Region " ScreenInf "

        Private myScreenInf As New CScreenInf
        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' Makes a deep copy: the list and the screen info are copied through their own Copy
        ''' methods, while Language, a String, is assigned directly.
        ''' </summary>
        Public Function Copy() As CMiddleServerInf

            Dim objTarget As New CMiddleServerInf

            objTarget.Language = Me.Language
            objTarget.MiddleServerList = Me.MiddleServerList.Copy
            objTarget.ScreenInf = Me.ScreenInf.Copy()

            Return objTarget

        End Function

        ''' <summary>
        ''' Compares Language ordinally, then the list element by element, then ScreenInf, stopping
        ''' at the first difference. objInfo must not be Nothing, because the With block reads its
        ''' members.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean

            With objInfo
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.MiddleServerList.Equals(.MiddleServerList) Then Return False
                If Not Me.ScreenInf.Equals(.ScreenInf) Then Return False
            End With

            Return True

        End Function


    End Class

    ''' <summary>
    ''' CMiddleServerControl
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.UserAuth")> Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase


#Region "Property"

        ''' <summary>
        ''' A typed indexer over CollectionBase's inner list. DirectCast throws InvalidCastException
        ''' if an element is not a CMiddleServerControl, and an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                Return DirectCast(List(index), CMiddleServerControl)
            End Get
            Set(ByVal Value As CMiddleServerControl)
                List(index) = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' Appends the value and returns the index where it was stored, which equals the Count
        ''' before the call.
        ''' </summary>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Returns -1 when the value is not in the list.
        ''' </summary>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first matching element; CollectionBase throws ArgumentException when the
        ''' value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CMiddleServerControl)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list that holds a Copy of each element in the same order, so changes to the
        ''' copy's controls do not reach this list. An element that is Nothing makes the loop throw.
        ''' </summary>
        Public Function Copy() As CMiddleServerList

            Dim objTarget As New CMiddleServerList

            For i As Integer = 0 To Count - 1
                objTarget.Add(Me.Item(i).Copy)
            Next

            Return objTarget

        End Function

        ''' <summary>
        ''' Two lists are equal when they have the same count and the elements at each index are
        ''' Equal, so order matters: the same controls in a different order compare unequal. A
        ''' Nothing argument returns False.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CMiddleServerList) As Boolean

            Dim i As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Count - 1
                ' Calls Equals on objInfo's element and passes Me's element as the argument, so
                ' objInfo's elements must not be Nothing.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True

        End Function

#End Region

    End Class
End Namespace

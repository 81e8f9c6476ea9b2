' Holds one device's user-authentication configuration as an edit state plus six setting objects,
' stored in XML under the type name AuthSetting. Two strings decide everything derived here,
' AuthMode.AuthType and TrackMode.TrackType: AuthenticateMode, SimpleAuthenticateMode and
' SimpleTrackMode classify that pair into enums, TrackWithAuthentication reads and rewrites
' TrackType, and IsSameAuthMode compares the pair between two settings. Copy and Equals hand each
' part to that part's own Copy and Equals. For export, the shared constructor fixes two ordered
' column-name lists. The header functions join those names with tabs, and the two record functions
' write values in exactly the same column order, so a header and its record must always change
' together.
Imports System.Text

Namespace UserAuth
    ''' <summary>
    ''' 認証機能の設定を保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="AuthSetting")> Public Class CAuthSetting
        ''' <summary>
        ''' Edit state of this setting as a whole. It starts at Registered, so a freshly built
        ''' instance is neither edited nor in error. IsError and IsEdited read this field and Copy
        ''' carries it over, but Equals never looks at it.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' データの編集状態を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Every part is created with the instance, so the getters never return Nothing on a new
        ''' object. Copy, Equals and the export functions call into the parts without a Nothing
        ''' check, so assigning Nothing through a setter makes those calls throw.
        ''' </summary>
        Private myCommonMode As Device.UserAuth.Parameter.CCommonMode = New Device.UserAuth.Parameter.CCommonMode
        ''' <summary>
        ''' 共通の設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommonMode() As Device.UserAuth.Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal value As Device.UserAuth.Parameter.CCommonMode)
                myCommonMode = value
            End Set
        End Property

        ''' <summary>
        ''' AuthType here is the first key of every classification. ServerSetting supplies the
        ''' function-limit columns, the ticket reuse time and the whole server list that
        ''' GetPackageDataExServerRecord writes.
        ''' </summary>
        Private myAuthMode As Device.UserAuth.Parameter.CAuthMode = New Device.UserAuth.Parameter.CAuthMode
        ''' <summary>
        ''' 認証の設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthMode() As Device.UserAuth.Parameter.CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal value As Device.UserAuth.Parameter.CAuthMode)
                myAuthMode = value
            End Set
        End Property

        ''' <summary>
        ''' TrackType is the second classification key; within this class only the
        ''' TrackWithAuthentication setter writes it.
        ''' </summary>
        Private myTrackMode As Device.UserAuth.Parameter.CTrackMode = New Device.UserAuth.Parameter.CTrackMode
        ''' <summary>
        ''' 部門の設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackMode() As Device.UserAuth.Parameter.CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal value As Device.UserAuth.Parameter.CTrackMode)
                myTrackMode = value
            End Set
        End Property

        ''' <summary>
        ''' Takes part only in Copy and Equals; neither export record writes a value from it.
        ''' </summary>
        Private myPublicUserSetting As Device.UserAuth.Parameter.CAuthUserSetting = New Device.UserAuth.Parameter.CAuthUserSetting
        ''' <summary>
        ''' パブリックユーザーの設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PublicUserSetting() As Device.UserAuth.Parameter.CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal value As Device.UserAuth.Parameter.CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Of this part only ColorManage is exported, as the 24th field of the data record.
        ''' </summary>
        Private myUserAndTrack As Device.UserAuth.Parameter.CUserAndTrack = New Device.UserAuth.Parameter.CUserAndTrack
        ''' <summary>
        ''' 認証方式が部門のときのユーザー情報の設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserAndTrack() As Device.UserAuth.Parameter.CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal value As Device.UserAuth.Parameter.CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        ''' <summary>
        ''' AuthAndPrintEnable and PublicUserJob are exported as the 26th and 27th fields; the two
        ''' columns after them are filled with constants, not with values from this object.
        ''' </summary>
        Private myAuthAndPrintSetting As Device.UserAuth.Parameter.CAuthAndPrintSetting = New Device.UserAuth.Parameter.CAuthAndPrintSetting
        ''' <summary>
        ''' 引き当て印刷機能設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthAndPrintSetting() As Device.UserAuth.Parameter.CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal value As Device.UserAuth.Parameter.CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthSetting
            ' Builds a new instance and overwrites each of its six default parts with the result
            ' of that part's own Copy, so none of the fresh defaults survive. EditFlag is an enum
            ' value and is assigned directly, so the result keeps the source's edit state. Every
            ' source part must be non-Nothing.
            Dim myObj As New CAuthSetting
            With myObj
                .EditFlag = EditFlag
                .CommonMode = CommonMode.Copy
                .AuthMode = AuthMode.Copy
                .TrackMode = TrackMode.Copy
                .PublicUserSetting = PublicUserSetting.Copy
                .UserAndTrack = UserAndTrack.Copy
                .AuthAndPrintSetting = AuthAndPrintSetting.Copy
            End With
            Return myObj
        End Function

        ''' <summary>
        ''' 自身と指定したオブジェクトのデータが等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Compares the six setting parts in a fixed order through their own Equals and returns
            ' False at the first difference. EditFlag is left out, so a Modified copy still equals
            ' its Registered source when the data match. objInfo must not be Nothing, since the
            ' first member access in the With block would throw. Because this is an Overloads
            ' taking CAuthSetting, it is chosen only when the argument's static type is
            ' CAuthSetting; calls through Object reach the inherited Object.Equals instead.
            With objInfo
                '共通の設定
                If CommonMode.Equals(.CommonMode) = False Then
                    Return False
                End If
                '認証の設定
                If AuthMode.Equals(.AuthMode) = False Then
                    Return False
                End If
                '部門の設定
                If TrackMode.Equals(.TrackMode) = False Then
                    Return False
                End If
                'パブリックユーザーの設定
                If PublicUserSetting.Equals(.PublicUserSetting) = False Then
                    Return False
                End If
                'ユーザーの設定
                If UserAndTrack.Equals(.UserAndTrack) = False Then
                    Return False
                End If
                '引き当て印刷機能設定
                If AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                    Return False
                End If
            End With
            ' Reached only when all six parts matched.
            Return True
        End Function

        ''' <summary>
        ''' 設定の種類を表す
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthMode
            ''' <summary>
            ''' 未使用
            ''' </summary>
            ''' <remarks></remarks>
            None
            ''' <summary>
            ''' 機器認証
            ''' </summary>
            ''' <remarks></remarks>
            Device
            ''' <summary>
            ''' サーバー認証
            ''' </summary>
            ''' <remarks></remarks>
            Server
            ''' <summary>
            ''' 機器部門管理
            ''' </summary>
            ''' <remarks></remarks>
            DeviceTrack
            ''' <summary>
            ''' 機器部門と認証を紐付け
            ''' </summary>
            ''' <remarks></remarks>
            DeviceTrackWith
            ''' <summary>
            ''' サーバー部門管理
            ''' </summary>
            ''' <remarks></remarks>
            ServerTrack
            ''' <summary>
            ''' サーバー部門と認証を紐付け
            ''' </summary>
            ''' <remarks></remarks>
            ServerTrackWith
            ''' <summary>
            ''' アカウントトラック
            ''' </summary>
            ''' <remarks></remarks>
            TrackAccount
            ''' <summary>
            ''' 部門パスワード
            ''' </summary>
            ''' <remarks></remarks>
            TrackPasswordOnly
            ''' <summary>
            ''' 中継サーバー認証
            ''' </summary>
            ''' <remarks></remarks>
            MiddleServer
            ''' <summary>
            ''' 数値をもとにクラス化すると、エラーになる値
            ''' </summary>
            ''' <remarks></remarks>
            ErrorMode
        End Enum

        ''' <summary>
        ''' 設定の種類を表す
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthModeSimple
            ''' <summary>
            ''' 未使用
            ''' </summary>
            ''' <remarks></remarks>
            None
            ''' <summary>
            ''' ユーザー認証
            ''' </summary>
            ''' <remarks></remarks>
            UserAuth
            ''' <summary>
            ''' ユーザー認証と部門管理設定
            ''' </summary>
            ''' <remarks></remarks>
            UserAuthAndTrack
            ''' <summary>
            ''' アカウントトラック
            ''' </summary>
            ''' <remarks></remarks>
            TrackAccount
            ''' <summary>
            ''' 部門パスワード
            ''' </summary>
            ''' <remarks></remarks>
            TrackPasswordOnly
            ''' <summary>
            ''' 中継サーバー認証
            ''' </summary>
            ''' <remarks></remarks>
            MiddleServer
            ''' <summary>
            ''' 数値をもとにクラス化すると、エラーになる値
            ''' </summary>
            ''' <remarks></remarks>
            ErrorMode
        End Enum

        ''' <summary>
        ''' 部門管理の種類を表す
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETrackModeSimple
            ''' <summary>
            ''' 未使用
            ''' </summary>
            ''' <remarks></remarks>
            None
            ''' <summary>
            ''' アカウントトラック
            ''' </summary>
            ''' <remarks></remarks>
            Account
            ''' <summary>
            ''' 部門パスワード
            ''' </summary>
            ''' <remarks></remarks>
            Password
        End Enum

        ''' <summary>
        ''' 設定名(View用)
        ''' </summary>
        ''' <value>On/Off文字列</value>
        ''' <returns>On/Off文字列</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property TrackWithAuthentication() As String
            Get
                ' Returns text rather than a Boolean: Boolean.TrueString or FalseString, that is
                ' "True" or "False". With no authentication the result is always False; otherwise
                ' only TrackType "OnWithUserAuthentication" gives True. Example: AuthType "Server"
                ' with "OnWithUserAuthentication" gives "True", and with "AccountPassword" gives
                ' "False". XmlIgnore keeps the property out of XML, so deserialization does not
                ' run the setter against partly loaded AuthMode and TrackMode. AuthType and
                ' TrackType must be non-Nothing, because String.Equals is called on them.
                If AuthMode.AuthType.Equals("None") = True Then
                    Return Boolean.FalseString
                Else
                    ' AccountPassword, Password and any unrecognized TrackType all read as False
                    ' here.
                    If TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
                        'ユーザー認証と部門管理設定
                        Return Boolean.TrueString
                    Else
                        Return Boolean.FalseString
                    End If
                End If
            End Get
            Set(ByVal Value As String)
                ' Each early exit leaves TrackType untouched and reports nothing to the caller, so
                ' an assignment through this property may silently have no effect.
                If AuthMode.AuthType.Equals("None") = True Then
                    '認証の設定が未使用
                    Exit Property
                End If
                ' The setter only switches between the two account-tracking forms; it never turns
                ' tracking on from None.
                If TrackMode.TrackType.Equals("None") = True Then
                    '部門管理の種類が未使用
                    Exit Property
                End If
                ' Password-only tracking is kept as it is and cannot be changed into an account
                ' form through this property.
                If TrackMode.TrackType.Equals("Password") = True Then
                    '部門管理の種類が部門パスワード
                    Exit Property
                End If
                ' Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
                ' white space, and returns False for Nothing. Any other text throws
                ' FormatException. The checks above have already run by then, so TrackType is
                ' still unchanged.
                If System.Convert.ToBoolean(Value) = True Then
                    ' Example: with AuthType "Device", TrackType "AccountPassword" and value
                    ' "True", TrackType becomes "OnWithUserAuthentication". AuthenticateMode then
                    ' moves from DeviceTrack to DeviceTrackWith, and the getter now returns
                    ' "True".
                    TrackMode.TrackType = "OnWithUserAuthentication"
                    'ユーザー認証と部門管理設定
                Else
                    ' Both branches overwrite whatever passed the checks, including a TrackType
                    ' that the classifiers would report as ErrorMode.
                    TrackMode.TrackType = "AccountPassword"
                    'アカウントトラック
                End If
            End Set
        End Property

        ''' <summary>
        ''' 設定名(View用)
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool converts the getter's text. The getter only ever yields "True" or "False",
                ' so the conversion itself does not fail.
                Return CBool(TrackWithAuthentication)
            End Get
        End Property

        ''' <summary>
        ''' 設定の種類を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' Classifies the AuthType/TrackType pair with nested Select Case. Every
                ' combination not listed, including an unknown AuthType, returns ErrorMode instead
                ' of raising an error, so callers must test for ErrorMode themselves.
                Select Case AuthMode.AuthType
                    ' Without authentication only the pure tracking forms are valid.
                    ' "OnWithUserAuthentication" is not listed here, so None combined with that
                    ' value is ErrorMode.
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
                    ' Device accepts no tracking and both account-tracking forms. Example: Device
                    ' with "AccountPassword" gives DeviceTrack, while Device with "Password" is
                    ' not listed and gives ErrorMode.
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
                    ' Server mirrors the Device branch with the Server members and likewise
                    ' rejects "Password".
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
                    ' MiddleServer returns its member whatever TrackType holds.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    ' An unknown AuthType ends here whatever TrackType is.
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property

        '20110929
        '-----------------------------------------------------------
        ''' <summary>
        ''' 設定名(ListView用)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Derived from SimpleAuthenticateMode rather than from TrackType, so a TrackType
                ' that is invalid for its AuthType reports None. Both account-tracking forms under
                ' user authentication collapse into Account. EAuthModeSimple.MiddleServer has no
                ' case, so the getter ends without Return and Visual Basic returns the type's
                ' default value, ETrackModeSimple.None.
                Select Case SimpleAuthenticateMode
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

        '20110929
        '-----------------------------------------------------------
        ''' <summary>
        ''' 設定名(ListView用)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Uses the same decision table as AuthenticateMode but merges Device and Server:
                ' no tracking gives UserAuth, and either account-tracking form gives
                ' UserAuthAndTrack. Example: Server with "OnWithUserAuthentication" and Device
                ' with "AccountPassword" both give UserAuthAndTrack, which makes them equal for
                ' IsSameAuthModeForDetailWrite.
                Select Case AuthMode.AuthType
                    ' The three tracking-only forms map one to one; any other TrackType without
                    ' authentication is ErrorMode.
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
                    ' The Device and Server branches give identical results here; only
                    ' AuthenticateMode keeps the two apart.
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
                    ' MiddleServer ignores TrackType, as it does in AuthenticateMode.
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

        '20110919
        '-----------------------------------------------------------
        ''' <summary>
        ''' 認証と部門の設定が同じかを判断する
        ''' </summary>
        ''' <param name="target">チェック対象</param>
        ''' <returns>True:同じ</returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' Two rules return True. The first is an exact match of both the AuthType and
            ' TrackType strings. The second holds when both sides use device or server
            ' authentication (neither None nor MiddleServer) and both track by account in either
            ' form, so Device versus Server and AccountPassword versus OnWithUserAuthentication do
            ' not matter. Example: Device with AccountPassword against Server with
            ' OnWithUserAuthentication gives True, but Device with None against Server with None
            ' gives False. target must not be Nothing.
            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) = True AndAlso _
                TrackMode.TrackType.Equals(target.TrackMode.TrackType) = True Then
                Return True
            Else
                'ユーザー認証と部門管理が有効な場合
                If AuthMode.AuthType.Equals("None") = False And _
                AuthMode.AuthType.Equals("MiddleServer") = False Then
                    ' Only the two account-tracking values qualify; None and Password fall through
                    ' to False.
                    If TrackMode.TrackType.Equals("AccountPassword") = True OrElse TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
                        ' The same two conditions are applied to target, so swapping the two
                        ' objects gives the same answer.
                        If target.AuthMode.AuthType.Equals("None") = False And _
                        target.AuthMode.AuthType.Equals("MiddleServer") = False Then
                            If target.TrackMode.TrackType.Equals("AccountPassword") = True OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
            ' Reached when neither rule held, for example MiddleServer against Device, or
            ' differing pairs where either side lacks account tracking.
            Return False
        End Function

        '20111021
        '-----------------------------------------------------------
        ''' <summary>
        ''' 認証種別が同じかを判断する
        ''' </summary>
        ''' <param name="target">チェック対象</param>
        ''' <returns>True:同じ</returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Coarser than IsSameAuthMode, because only the simplified class must match. Device
            ' with None against Server with None gives True here, since both are UserAuth, but
            ' False in IsSameAuthMode. Two settings that both classify as ErrorMode also compare
            ' True, whatever their strings.
            If SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            Else
                Return False
            End If
        End Function

        '20110907
        '-----------------------------------------------------------
        ''' <summary>
        ''' 編集フラグがエラーステータスかを判断する
        ''' </summary>
        ''' <returns>True:エラーステータス</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors. Every other state, Modified
            ' included, passes through the empty Case Else to False.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function

        '20110807
        '-----------------------------------------------------------
        ''' <summary>
        ''' 編集フラグがModifiedかを判断する
        ''' </summary>
        ''' <returns>True:修正した</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited; Appended, Deleted, Registered and both error states
            ' return False.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
            End Select
            Return False
        End Function

        '20110913
        '-----------------------------------------------------------
        ''' <summary>
        ''' CSVヘッダー用StringCollection
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' CSVヘッダー用StringCollection(外部サーバー認証)
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataExServerName As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' static
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' The shared constructor runs once, before the class is first used, so both lists are
            ' filled before any header or record function runs. The order of the names is the
            ' column order: GetPackageDataRecord appends its 29 values in the same sequence, so
            ' adding, removing or moving a name here needs the matching change there.
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            m_PackageDataName.Add("LimitAction")
            m_PackageDataName.Add("NoAuthPrintOn")
            m_PackageDataName.Add("NoAuthPullScanOn")
            m_PackageDataName.Add("LogOutSetting")
            m_PackageDataName.Add("LogOutDisplaySetting")
            m_PackageDataName.Add("AuthType")
            m_PackageDataName.Add("ListOn")
            m_PackageDataName.Add("AssignedAuthUser")
            m_PackageDataName.Add("PublicUser")
            m_PackageDataName.Add("PublicUserDefaultLogin")
            m_PackageDataName.Add("BoxAdmin")
            m_PackageDataName.Add("Copy")
            m_PackageDataName.Add("Scan")
            m_PackageDataName.Add("PrintSend")
            m_PackageDataName.Add("Fax")
            m_PackageDataName.Add("Box")
            m_PackageDataName.Add("Print")
            m_PackageDataName.Add("ScanToUsb")
            m_PackageDataName.Add("AddressManualInput")
            m_PackageDataName.Add("WebBrowser")
            m_PackageDataName.Add("EnableHomeAddress")
            m_PackageDataName.Add("SendAddressLimit")
            ' TrackType is column 23. It comes after the nine function-limit columns from Copy to
            ' WebBrowser and the two address columns.
            m_PackageDataName.Add("TrackType")
            m_PackageDataName.Add("ColorManage")
            m_PackageDataName.Add("ReusableTime")
            m_PackageDataName.Add("AuthAndPrintEnable")
            m_PackageDataName.Add("PublicUserJob")
            ' These last two columns have no property behind them: GetPackageDataRecord always
            ' writes "All" and "PrintStart" for them.
            m_PackageDataName.Add("AuthAndPrintAction")
            m_PackageDataName.Add("AuthDefaultAction")

            ' Sixteen columns for the per-server lines. GetPackageDataExServerRecord writes a
            ' deleted server as its index with every other field empty, so the column count stays
            ' the same.
            m_PackageDataExServerName = New System.Collections.Specialized.StringCollection
            m_PackageDataExServerName.Add("DefaultServer")
            m_PackageDataExServerName.Add("AuthServerIndex")
            m_PackageDataExServerName.Add("AuthServerName")
            m_PackageDataExServerName.Add("AuthServerType")
            m_PackageDataExServerName.Add("ActiveDirectoryDomain")
            m_PackageDataExServerName.Add("NtlmDomain")
            m_PackageDataExServerName.Add("NdsTree")
            m_PackageDataExServerName.Add("NdsContext")
            m_PackageDataExServerName.Add("LdapServerAddress")
            m_PackageDataExServerName.Add("LdapSslOn")
            m_PackageDataExServerName.Add("LdapPortNo")
            m_PackageDataExServerName.Add("LdapSslPortNo")
            m_PackageDataExServerName.Add("LdapAuthMethod")
            m_PackageDataExServerName.Add("LdapTimeOut")
            m_PackageDataExServerName.Add("LdapSearchBase")
            m_PackageDataExServerName.Add("LdapSearchAttribute")
        End Sub

        '20110913
        '-----------------------------------------------------------
        ''' <summary>
        ''' CSVヘッダーを取得
        ''' </summary>
        ''' <returns>CSVヘッダー</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Appends every name except the last, each followed by a tab, and then the last name
            ' alone, so n names give n-1 tabs and no trailing tab. The shared constructor always
            ' fills the list, so Count - 1 is a valid index here; an empty list would make that
            ' index -1 and throw.
            Dim myStr As New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                myStr.Append(m_PackageDataName.Item(i) & ControlChars.Tab)
            Next
            myStr.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return myStr.ToString
        End Function

        '20110913
        '-----------------------------------------------------------
        ''' <summary>
        ''' CSVヘッダーを取得(外部サーバー認証)
        ''' </summary>
        ''' <returns>CSVヘッダー</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageExServerHeader() As String
            ' Same join over the sixteen server column names; the result starts with
            ' DefaultServer, a tab and AuthServerIndex.
            Dim myStr As New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataExServerName.Count - 2
                myStr.Append(m_PackageDataExServerName.Item(i) & ControlChars.Tab)
            Next
            myStr.Append(m_PackageDataExServerName.Item(m_PackageDataExServerName.Count - 1))
            Return myStr.ToString
        End Function

        '20110913
        '-----------------------------------------------------------
        ''' <summary>
        ''' データレコードを取得
        ''' </summary>
        ''' <returns>データレコード</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Builds one tab-separated line whose 29 fields follow m_PackageDataName. Values are
            ' joined with the & operator, which turns a Nothing value into an empty field. The
            ' nested objects, including AuthMode.ServerSetting.FunctionLimit and
            ' ActiveDirectoryTicket, must still exist. The line has neither a trailing tab nor a
            ' line break.
            Dim myStr As New System.Text.StringBuilder

            '共通の設定
            myStr.Append(CommonMode.LimitAction & ControlChars.Tab)
            myStr.Append(CommonMode.NoAuthPrintOn & ControlChars.Tab)
            myStr.Append(CommonMode.NoAuthPullScanOn & ControlChars.Tab)
            ' An empty or Nothing LogOutSetting is exported as "Off" and is also written back into
            ' CommonMode, so this call changes the object's data when that field was empty.
            If String.IsNullOrEmpty(CommonMode.LogOutSetting) Then
                CommonMode.LogOutSetting = "Off"
            End If
            myStr.Append(CommonMode.LogOutSetting & ControlChars.Tab)
            myStr.Append(CommonMode.LogoutDisplaySetting & ControlChars.Tab)

            '認証の設定
            myStr.Append(AuthMode.AuthType & ControlChars.Tab)
            myStr.Append(AuthMode.ListOn & ControlChars.Tab)
            ' Nothing, an empty string and "0" are all exported as "1"; any other AssignedAuthUser
            ' value is written as stored.
            If AuthMode.AssignedAuthUser Is Nothing OrElse AuthMode.AssignedAuthUser.Length = 0 OrElse AuthMode.AssignedAuthUser = "0" Then
                myStr.Append("1" & ControlChars.Tab)
            Else
                myStr.Append(AuthMode.AssignedAuthUser & ControlChars.Tab)
            End If
            ' With AuthType "None" the PublicUser column is forced to "False", whatever value is
            ' stored.
            If AuthMode.AuthType = "None" Then
                myStr.Append(Boolean.FalseString & ControlChars.Tab)
            Else
                myStr.Append(AuthMode.PublicUser & ControlChars.Tab)
            End If
            myStr.Append(AuthMode.PublicUserDefaultLogin & ControlChars.Tab)
            myStr.Append(AuthMode.BoxAdmin & ControlChars.Tab)
            ' Nine function-limit values fill the columns Copy through WebBrowser in header order;
            ' the header's Fax column takes EnableFaxSend.
            With AuthMode.ServerSetting.FunctionLimit
                myStr.Append(.EnableCopy & ControlChars.Tab)
                myStr.Append(.EnableScan & ControlChars.Tab)
                myStr.Append(.EnablePrintSend & ControlChars.Tab)
                myStr.Append(.EnableFaxSend & ControlChars.Tab)
                myStr.Append(.EnableBox & ControlChars.Tab)
                myStr.Append(.EnablePrint & ControlChars.Tab)
                myStr.Append(.EnableScanToUsb & ControlChars.Tab)
                myStr.Append(.EnableAddressManualInput & ControlChars.Tab)
                myStr.Append(.EnableWebBrowser & ControlChars.Tab)
            End With
            ' Columns 21 and 22, just before TrackType.
            myStr.Append(AuthMode.EnableHomeAddress & ControlChars.Tab)
            myStr.Append(AuthMode.SendAddressLimit & ControlChars.Tab)

            '部門の設定
            myStr.Append(TrackMode.TrackType & ControlChars.Tab)

            'ユーザーの設定
            myStr.Append(UserAndTrack.ColorManage & ControlChars.Tab)
            ' An empty or Nothing ReusableTime is exported as "60". Neither branch appends a tab;
            ' the single tab after the If ends the field in both cases.
            If AuthMode.ServerSetting.ActiveDirectoryTicket.ReusableTime Is Nothing OrElse _
            AuthMode.ServerSetting.ActiveDirectoryTicket.ReusableTime.Length = 0 Then
                myStr.Append("60")
            Else
                myStr.Append(AuthMode.ServerSetting.ActiveDirectoryTicket.ReusableTime)
            End If
            myStr.Append(ControlChars.Tab)

            '引き当て印刷機能設定
            myStr.Append(AuthAndPrintSetting.AuthAndPrintEnable & ControlChars.Tab)
            myStr.Append(AuthAndPrintSetting.PublicUserJob & ControlChars.Tab)
            ' Constants for the AuthAndPrintAction and AuthDefaultAction columns; "PrintStart"
            ' closes the line without a tab.
            myStr.Append("All" & ControlChars.Tab)
            myStr.Append("PrintStart")

            Return myStr.ToString
        End Function

        '20110913
        '-----------------------------------------------------------
        ''' <summary>
        ''' データレコードを取得(外部認証サーバー)
        ''' </summary>
        ''' <returns>データレコード</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataExServerRecord() As String
            ' Writes one line for each server entry whose EditFlag is Deleted, Appended or
            ' Modified; Registered entries and any other state are skipped. Lines are separated by
            ' AppendLine, which adds Environment.NewLine before every line except the first, so
            ' the text has no leading or trailing break. An empty list, or one with no changed
            ' entry, gives an empty string. Fields follow m_PackageDataExServerName.
            Dim myStr As New System.Text.StringBuilder
            Dim IsDefault As String = "" '20111104

            With AuthMode.ServerSetting
                'デフォルト認証
                Dim [Default] As String = .DefaultServer
                ' IsDefault is reset before the loop and recomputed for each Appended or Modified
                ' row, so no row inherits the value of another row.
                IsDefault = Boolean.FalseString

                ' The loop stops one short of the end, and the last entry goes through the
                ' identical block after it. With a single entry the range is 0 To -1, so the loop
                ' does not run and only that block writes.
                For index As Integer = 0 To .AuthenticationServerInfoList.Count - 2
                    ' A deleted server keeps the row shape: an empty DefaultServer field, its
                    ' Index, and 14 empty fields made by 13 tabs, sixteen columns in all.
                    If .AuthenticationServerInfoList(index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ' Adding a break only when text already exists puts breaks between rows
                        ' and never before the first row.
                        If myStr.ToString().Length > 0 Then
                            myStr.AppendLine()
                        End If
                        myStr.Append(ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).Index & ControlChars.Tab)
                        myStr.Append(ControlChars.Tab)      'AuthServerName
                        myStr.Append(ControlChars.Tab)      'AuthServerType
                        myStr.Append(ControlChars.Tab)      'ActiveDirectoryDomain
                        myStr.Append(ControlChars.Tab)      'NtlmDomain
                        myStr.Append(ControlChars.Tab)      'NdsTree
                        myStr.Append(ControlChars.Tab)      'NdsContext
                        myStr.Append(ControlChars.Tab)      'LdapServerAddress
                        myStr.Append(ControlChars.Tab)      'LdapSslOn
                        myStr.Append(ControlChars.Tab)      'LdapPortNo
                        myStr.Append(ControlChars.Tab)      'LdapSslPortNo
                        myStr.Append(ControlChars.Tab)      'LdapAuthMethod
                        myStr.Append(ControlChars.Tab)      'LdapTimeOut
                        myStr.Append(ControlChars.Tab)      'LdapSearchBase
                        myStr.Append("")                    'LdapSearchAttribute
                    ' Appended and Modified entries are written in full with the same code; an
                    ' Appended row is not marked differently from a Modified one.
                    ElseIf .AuthenticationServerInfoList(index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    .AuthenticationServerInfoList(index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' Only an entry whose Index equals DefaultServer by String.Equals gets
                        ' "True" in its first field. DefaultServer must not be Nothing once an
                        ' Appended or Modified entry is reached, or this call throws.
                        If [Default].Equals(.AuthenticationServerInfoList(index).Index) Then
                            IsDefault = Boolean.TrueString
                        Else
                            IsDefault = Boolean.FalseString
                        End If
                        If myStr.ToString().Length > 0 Then
                            myStr.AppendLine()
                        End If
                        ' DefaultServer column, the first field of the row.
                        myStr.Append(IsDefault & ControlChars.Tab)  '20111104
                        myStr.Append(.AuthenticationServerInfoList(index).Index & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).ServerName & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).ServerType & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).ActiveDirectoryInfo.ActiveDirectoryDomain & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).NtlmInfo.NtlmDomain & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).NdsInfo.NdsTree & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).NdsInfo.NdsContext & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.ServerAddress & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.SslOn & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.PortNo & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.SslPortNo & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.AuthenticationMethod & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.TimeOut & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.SearchBase & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(index).LdapServerInfo.SearchAttribute)
                    End If
                Next
                ' Handles the final entry with the same rules as the loop body; the Count > 0
                ' guard keeps Count - 1 from reaching -1 on an empty list. Example: entries
                ' flagged Modified, Appended and Registered give two lines, the Registered entry
                ' being skipped, and only the line whose Index equals DefaultServer starts with
                ' "True".
                If .AuthenticationServerInfoList.Count > 0 Then
                    If .AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        If myStr.ToString().Length > 0 Then
                            myStr.AppendLine()
                        End If
                        myStr.Append(ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).Index & ControlChars.Tab)
                        myStr.Append(ControlChars.Tab)      'AuthServerName
                        myStr.Append(ControlChars.Tab)      'AuthServerType
                        myStr.Append(ControlChars.Tab)      'ActiveDirectoryDomain
                        myStr.Append(ControlChars.Tab)      'NtlmDomain
                        myStr.Append(ControlChars.Tab)      'NdsTree
                        myStr.Append(ControlChars.Tab)      'NdsContext
                        myStr.Append(ControlChars.Tab)      'LdapServerAddress
                        myStr.Append(ControlChars.Tab)      'LdapSslOn
                        myStr.Append(ControlChars.Tab)      'LdapPortNo
                        myStr.Append(ControlChars.Tab)      'LdapSslPortNo
                        myStr.Append(ControlChars.Tab)      'LdapAuthMethod
                        myStr.Append(ControlChars.Tab)      'LdapTimeOut
                        myStr.Append(ControlChars.Tab)      'LdapSearchBase
                        myStr.Append("")                    'LdapSearchAttribute
                    ElseIf .AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    .AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                        If [Default].Equals(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).Index) Then
                            IsDefault = Boolean.TrueString
                        Else
                            IsDefault = Boolean.FalseString
                        End If
                        If myStr.ToString().Length > 0 Then
                            myStr.AppendLine()
                        End If
                        myStr.Append(IsDefault & ControlChars.Tab)  '20111104
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).Index & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).ServerName & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).ServerType & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).ActiveDirectoryInfo.ActiveDirectoryDomain & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).NtlmInfo.NtlmDomain & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).NdsInfo.NdsTree & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).NdsInfo.NdsContext & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.ServerAddress & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.SslOn & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.PortNo & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.SslPortNo & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.AuthenticationMethod & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.TimeOut & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.SearchBase & ControlChars.Tab)
                        myStr.Append(.AuthenticationServerInfoList(.AuthenticationServerInfoList.Count - 1).LdapServerInfo.SearchAttribute)
                    End If
                End If
            End With
            Return myStr.ToString
        End Function
    End Class
End Namespace

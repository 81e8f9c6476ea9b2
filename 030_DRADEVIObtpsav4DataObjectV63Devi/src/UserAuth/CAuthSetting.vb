' Holds one device's authentication and account-track settings as an XML-serializable object
' graph: several sub-setting objects, a BoxOperation string, and edit-state flags for the main
' entry and six server areas. Copy builds an independent instance by calling each sub-object's own
' Copy, while Equals and the IsSame* functions compare two instances, each looking at a different
' slice of the settings. AuthMode.AuthType, TrackMode.TrackType and AuthMode.MiddleServerUse drive
' every derived property: AuthenticateMode, SimpleAuthenticateMode and
' SimpleAuthenticateMode_MideVan sort the combination into enums, and TrackWithAuthentication
' reads and rewrites TrackType. The Is*Error and Is*Edited functions turn each edit flag into a
' yes/no answer.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>認証項目</summary>
    <XmlType("AuthSetting")> _
    Public Class CAuthSetting
        ''' <summary>入力状態</summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>新規画面で使用する場合、ライセンス等の制御にて「管理」状態</summary>
        Private myCommonMode As New CCommonMode
        ''' <summary>
        ''' The sub-setting objects are created when the instance is built, so a fresh instance is
        ''' never left with Nothing here. When XmlSerializer finds no element for a property, it
        ''' keeps this initial object. Copy, Equals and the mode properties dereference these
        ''' objects without checks.
        ''' </summary>
        Private myAuthMode As New CAuthMode
        Private myTrackMode As New CTrackMode
        ''' <summary>
        ''' The public-user details are compared in Equals only under the public-user condition
        ''' described there.
        ''' </summary>
        Private myPublicUserSetting As New CAuthUserSetting

        Private myUserAndTrack As New CUserAndTrack
        Private myAuthAndPrintSetting As New CAuthAndPrintSetting
        ''' <summary>
        ''' Starts as BoxOperation_Public, so a new or deserialized instance without a BoxOperation
        ''' element reports "Public".
        ''' </summary>
        Private myBoxOperation As String = BoxOperation_Public
        Private myPrintEasyAuthentication As New CPrintEasyAuthentication
        Private myAuthDataSearch As New CAuthDataSearch
        Private myStrengthenAuthSetting As New CStrengthenAuthSetting

        ''' <summary>サーバー編集状態</summary>
        Private myServerEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>サーバー(詳細画面)編集状態</summary>
        Private myServerDetailEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>サーバー(下側)編集状態</summary>
        Private myServerDownEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>サーバー(外部サーバー)編集状態</summary>
        Private myExtensionServerEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>サーバー(ジョブ実行)編集状態</summary>
        Private myJobExecutionEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>サーバー(予備サーバー)編集状態</summary>
        Private myAlternateServerEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered

        ''' <summary>入力状態</summary>
        Public Property EditFlag As Common.CEnumDefine.EEditFlag
            Get
                ' EditFlag is a public read/write property without XmlIgnore, so it is written to
                ' and read from XML. Equals ignores it.
                Return myEditFlag
            End Get
            Set(value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>新規画面で使用する場合、ライセンス等の制御にて「管理」状態</summary>
        Public Property CommonMode As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(value As CCommonMode)
                myCommonMode = value
            End Set
        End Property

        ''' <summary>認証設定</summary>
        Public Property AuthMode As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(value As CAuthMode)
                myAuthMode = value
            End Set
        End Property

        ''' <summary>
        ''' TrackType on this object is read by every derived mode property. It is also the only
        ''' value that the TrackWithAuthentication setter rewrites.
        ''' </summary>
        Public Property TrackMode As CTrackMode

            Get
                Return myTrackMode
            End Get
            Set(value As CTrackMode)
                myTrackMode = value
            End Set
        End Property

        ''' <summary>認証設定(認証項目ユーザー情報(公開ユーザー)</summary>
        Public Property PublicUserSetting As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(value As CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Compared in Equals and deep-copied in Copy, like the other sub-settings.
        ''' </summary>
        Public Property UserAndTrack As CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(value As CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        Public Property AuthAndPrintSetting As CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(value As CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The two named values for BoxOperation. The property setter does not restrict itself to
        ''' them.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"

        ''' <summary>
        ''' Stored as free text. Equals compares it with String.Equals, which is ordinal and
        ''' case-sensitive, so "public" and "Public" differ, and this side must not be Nothing.
        ''' </summary>
        Public Property BoxOperation As String
            Get
                Return myBoxOperation
            End Get
            Set(value As String)
                myBoxOperation = value
            End Set
        End Property

        ''' <summary>
        ''' Each of these sub-settings is compared by its own Equals and duplicated by its own Copy.
        ''' Their internal rules live in those types.
        ''' </summary>
        Public Property PrintEasyAuthentication As CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(value As CPrintEasyAuthentication)
                myPrintEasyAuthentication = value
            End Set
        End Property

        Public Property AuthDataSearch As CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(value As CAuthDataSearch)
                myAuthDataSearch = value
            End Set
        End Property

        Public Property StrengthenAuthSetting As CStrengthenAuthSetting
            Get
                Return myStrengthenAuthSetting
            End Get
            Set(value As CStrengthenAuthSetting)
                myStrengthenAuthSetting = value
            End Set
        End Property

        ''' <summary>サーバー設定変更状態</summary>
        Public Property ServerEditFlag As Common.CEnumDefine.EEditFlag
            Get
                ' Unlike the five other server flags, this one has no XmlIgnore, so it survives
                ' serialization alongside EditFlag.
                Return myServerEditFlag
            End Get
            Set(value As Common.CEnumDefine.EEditFlag)
                myServerEditFlag = value
            End Set
        End Property


        ''コンストラクタ
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 項目の値複製
        ''' </summary>
        Public Function Copy() As CAuthSetting
            ' Builds a new instance and overwrites every field. The enum flags and the immutable
            ' BoxOperation string are copied by value, and each sub-setting is copied through its
            ' own Copy, so changing the copy's sub-objects does not reach this instance.
            Dim dst As New CAuthSetting
            With dst
                .EditFlag = EditFlag
                ' Each Copy call assumes the property is not Nothing. The field initializers
                ' guarantee this unless a caller has assigned Nothing.
                .CommonMode = CommonMode.Copy()
                .AuthMode = AuthMode.Copy()
                .TrackMode = TrackMode.Copy()
                .PublicUserSetting = PublicUserSetting.Copy()
                .UserAndTrack = UserAndTrack.Copy()
                .AuthAndPrintSetting = AuthAndPrintSetting.Copy()
                .BoxOperation = BoxOperation
                .PrintEasyAuthentication = PrintEasyAuthentication.Copy()
                .AuthDataSearch = AuthDataSearch.Copy()
                .StrengthenAuthSetting = StrengthenAuthSetting.Copy()
                ' All six server flags are copied, including the five marked XmlIgnore. A copy
                ' therefore keeps edit state that an XML round trip would reset to Registered.
                .ServerEditFlag = ServerEditFlag
                .ServerDetailEditFlag = ServerDetailEditFlag
                .ServerDownEditFlag = ServerDownEditFlag
                .ExtensionServerEditFlag = ExtensionServerEditFlag
                .JobExecutionEditFlag = JobExecutionEditFlag
                .AlternateServerEditFlag = AlternateServerEditFlag
            End With
            Return dst
        End Function

        ''' <summary>
        ''' 等価性評価
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Compares only setting content. EditFlag and the six server edit flags are not
            ' checked, so two instances that differ only in edit state are equal. The checks run
            ' in a fixed order and return False at the first difference, and objInfo must not be
            ' Nothing.
            With objInfo

                If Not CommonMode.Equals(.CommonMode) Then Return False

                If Not AuthMode.Equals(.AuthMode) Then Return False

                If Not TrackMode.Equals(.TrackMode) Then Return False

                ' PublicUserSetting is compared only when this side uses a public user and the
                ' other side's AuthType is Device, DeviceAndServer or DeviceAndExtServer. For
                ' example, if the other side has "Server", differing public-user details still
                ' allow True.
                If AuthMode.IsPublicUser Then
                    If (.AuthMode.AuthType = "Device" OrElse .AuthMode.AuthType = "DeviceAndServer" OrElse .AuthMode.AuthType = "DeviceAndExtServer") Then
                        If Not PublicUserSetting.Equals(.PublicUserSetting) Then Return False
                    End If
                End If

                If Not UserAndTrack.Equals(.UserAndTrack) Then Return False
                If Not AuthAndPrintSetting.Equals(.AuthAndPrintSetting) Then Return False
                ' Ordinal, case-sensitive string comparison with this side as the receiver.
                If Not BoxOperation.Equals(.BoxOperation) Then Return False
                If Not PrintEasyAuthentication.Equals(.PrintEasyAuthentication) Then Return False
                If Not AuthDataSearch.Equals(.AuthDataSearch) Then Return False
                If Not StrengthenAuthSetting.Equals(.StrengthenAuthSetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Exposes track-with-authentication as the strings Boolean.TrueString/FalseString
        ''' ("True"/"False"), derived from TrackType. XmlIgnore keeps it out of XML because
        ''' TrackMode already carries the underlying value.
        ''' </summary>
        <XmlIgnore()>
        Public Property TrackWithAuthentication As String
            Get
                ' 認証なし時はFalseを返す
                If AuthMode.AuthType.Equals("None") Then Return Boolean.FalseString
                ' Both OnWithUserAuthentication and UserSelect read as True. AccountPassword,
                ' Password and None read as False.
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse TrackMode.TrackType.Equals("UserSelect") Then
                    Return Boolean.TrueString
                Else
                    Return Boolean.FalseString
                End If

            End Get
            Set(value As String)
                ' 認証がnone時は何もしない
                If AuthMode.AuthType.Equals("None") Then Exit Property
                ' トラックがnone時は何もしない
                If TrackMode.TrackType.Equals("None") Then Exit Property
                ' トラックがpassword時は何もしない
                If TrackMode.TrackType.Equals("Password") Then Exit Property
                ' Convert.ToBoolean accepts "True"/"False" in any letter case, raises
                ' FormatException for other text, and gives False for Nothing. The setter writes
                ' only these two TrackType values, so setting True on a UserSelect track turns it
                ' into OnWithUserAuthentication, and setting False turns it into AccountPassword.
                If Convert.ToBoolean(value) Then
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Converts the getter's "True"/"False" string to Boolean through implicit
        ''' string-to-Boolean conversion, which compiles only with strict typing off. The result is
        ''' True exactly when TrackWithAuthentication returns TrueString.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property IsTrackWithAuthentication As Boolean
            Get
                Return TrackWithAuthentication
            End Get
        End Property


        ''' <summary>サーバー設定変更状態</summary>
        <XmlIgnore()>
        Public Property ServerDetailEditFlag As Common.CEnumDefine.EEditFlag
            Get
                ' Marked XmlIgnore, so after deserialization this flag is back at its initial
                ' Registered value. Only in-memory copies made by Copy keep it.
                Return myServerDetailEditFlag
            End Get
            Set(value As Common.CEnumDefine.EEditFlag)
                myServerDetailEditFlag = value
            End Set
        End Property

        ''' <summary>サーバー設定(下側)変更状態</summary>
        <XmlIgnore()>
        Public Property ServerDownEditFlag As Common.CEnumDefine.EEditFlag
            Get
                ' Also XmlIgnore. Within this class it is read only by IsServerDownError and
                ' IsServerDownEdited.
                Return myServerDownEditFlag
            End Get
            Set(value As Common.CEnumDefine.EEditFlag)
                myServerDownEditFlag = value
            End Set
        End Property

        ''' <summary>サーバー設定(外部サーバー)変更状態</summary>
        <XmlIgnore()>
        Public Property ExtensionServerEditFlag As Common.CEnumDefine.EEditFlag
            Get
                ' Also XmlIgnore. Within this class it is read only by IsExtensionServerError and
                ' IsExtensionServerEdited.
                Return myExtensionServerEditFlag
            End Get
            Set(value As Common.CEnumDefine.EEditFlag)
                myExtensionServerEditFlag = value
            End Set
        End Property

        ''' <summary>サーバー設定(ジョブ実行)編集状態</summary>
        <XmlIgnore()>
        Public Property JobExecutionEditFlag As Common.CEnumDefine.EEditFlag
            Get
                ' Also XmlIgnore. Within this class it is read only by IsJobExecutionError and
                ' IsJobExecutionEdited.
                Return myJobExecutionEditFlag
            End Get
            Set(value As Common.CEnumDefine.EEditFlag)
                myJobExecutionEditFlag = value
            End Set
        End Property

        ''' <summary>サーバー設定(予備サーバー)編集状態</summary>
        <XmlIgnore()>
        Public Property AlternateServerEditFlag As Common.CEnumDefine.EEditFlag
            Get
                ' Also XmlIgnore. Within this class it is read only by IsAlternateServerError and
                ' IsAlternateServerEdited.
                Return myAlternateServerEditFlag
            End Get
            Set(value As Common.CEnumDefine.EEditFlag)
                myAlternateServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Sorts the AuthType/TrackType pair into the detailed EAuthMode. Any pair not listed, such
        ''' as Device with Password, yields ErrorMode.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse "On" takes precedence over both strings, so AuthType "Device"
                ' with MiddleServerUse "On" still gives MiddleServer.
                If AuthMode.MiddleServerUse.Equals("On") Then Return EAuthMode.MiddleServer
                Select Case AuthMode.AuthType
                    Case "None"
                        ' With no user authentication, UserSelect is grouped with AccountPassword
                        ' as TrackAccount. OnWithUserAuthentication is not accepted here and falls
                        ' to ErrorMode.
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            Case "AccountPassword", "UserSelect"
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
                            ' Select Case takes the first Case that matches, so Device with
                            ' UserSelect yields DeviceTrack (3).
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
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' DeviceAndExtServer shares the DeviceServer family here, whereas
                    ' SimpleAuthenticateMode_MideVan gives it separate values.
                    Case "DeviceAndServer", "DeviceAndExtServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.DeviceServer
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.DeviceServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    ' Reached only when MiddleServerUse is not "On". An AuthType of "MiddleServer"
                    ' maps to the same result as that flag.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer

                    Case Else
                        Return EAuthMode.ErrorMode
                End Select

            End Get
        End Property

        ''' <summary>
        ''' Derives the track kind from SimpleAuthenticateMode rather than from TrackType directly.
        ''' For example, Device with OnWithUserAuthentication gives UserAuthAndTrack, which then
        ''' becomes Account.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' This local variable hides the myAuthMode field inside the getter. It holds the
                ' simple mode, not the CAuthMode object.
                Dim myAuthMode As EAuthModeSimple = SimpleAuthenticateMode
                ' MiddleServer has no Case. A getter that ends without Return yields the type's
                ' default, here ETrackModeSimple.None (0).
                Select Case myAuthMode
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

        ''' <summary>
        ''' Collapses device, server and combined authentication into UserAuth or UserAuthAndTrack.
        ''' The kind of authenticator drops out, and only whether tracking is also active remains.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                If AuthMode.MiddleServerUse.Equals("On") Then Return EAuthModeSimple.MiddleServer
                Select Case AuthMode.AuthType
                    Case "None"
                        ' Unlike AuthenticateMode, UserSelect is not accepted when AuthType is
                        ' None. None with UserSelect therefore gives ErrorMode here but
                        ' TrackAccount in AuthenticateMode.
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
                        ' Every tracking variant (AccountPassword, OnWithUserAuthentication,
                        ' UserSelect) collapses to UserAuthAndTrack. Password falls to ErrorMode.
                        Select Case TrackMode.TrackType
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
                    Case "Server"
                        Select Case TrackMode.TrackType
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

                    ' Same mapping as Device and Server, so all authenticated AuthTypes give
                    ' identical simple modes for the same TrackType.
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType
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

                    ' DeviceAndExtServer maps exactly like DeviceAndServer.
                    Case "DeviceAndExtServer"
                        Select Case TrackMode.TrackType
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

                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' A finer variant of SimpleAuthenticateMode. Device stays in the UserAuth values, while
        ''' Server, DeviceAndServer and DeviceAndExtServer each get their own pair of values. The
        ''' None, MiddleServer and error handling matches SimpleAuthenticateMode.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                If AuthMode.MiddleServerUse.Equals("On") Then Return EAuthModeSimple_MideVan.MiddleServer
                Select Case AuthMode.AuthType
                    Case "None"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.None
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple_MideVan.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    ' Server-only authentication becomes Server or TrackAndServer instead of
                    ' UserAuth. For example, Server with UserSelect gives TrackAndServer (7).
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.Server
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.TrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    ' DeviceAndServer with no track gives UserAuthAndServer (8), and any accepted
                    ' track gives UserAuthAndTrackAndServer (9).
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndServer
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case "MiddleServer"
                        Return EAuthModeSimple_MideVan.MiddleServer

                    ' Separated from DeviceAndServer here: None gives UserAuthAndExtServer (10),
                    ' and tracking gives UserAuthAndTrackAndExtServer (11).
                    Case "DeviceAndExtServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple_MideVan.UserAuthAndExtServer
                            Case "AccountPassword"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case "UserSelect"
                                Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                            Case Else
                                Return EAuthModeSimple_MideVan.ErrorMode
                        End Select

                    Case Else
                        Return EAuthModeSimple_MideVan.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Decides whether two settings count as the same authentication mode. It first checks for
        ''' an exact match of AuthType, TrackType and MiddleServerUse, then applies a looser rule
        ''' for user-authenticated account tracking.
        ''' </summary>
        Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

            ' All three strings must match exactly, compared ordinally. This side's values must
            ' not be Nothing.
            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
                AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                Return True
            End If

            ' The looser rule applies only when this side has user authentication: AuthType is
            ' neither None nor MiddleServer, and MiddleServerUse is not "On". The
            ' non-short-circuit And evaluates all three tests.
            If (Not AuthMode.AuthType.Equals("None") And _
                Not AuthMode.AuthType.Equals("MiddleServer") And _
                Not AuthMode.MiddleServerUse.Equals("On")) Then
                ' AccountPassword and OnWithUserAuthentication are interchangeable, and the other
                ' side's AuthType may differ, so Device/AccountPassword against
                ' Server/OnWithUserAuthentication returns True. UserSelect or Password on either
                ' side never passes this rule.
                If TrackMode.TrackType.Equals("AccountPassword") OrElse _
                    TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If Not target.AuthMode.AuthType.Equals("None") Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                            target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If
                    End If
                End If
            End If

            ' Reached when neither the exact match nor the account-track rule holds, e.g.
            ' Device/None against Server/None.
            Return False
        End Function

        ''' <summary>
        ''' Compares only the server-related fields of AuthMode and its ServerSetting, stopping at
        ''' the first difference. Track, box and the other sub-settings do not affect the result.
        ''' </summary>
        Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(AuthMode.ServerSetting.FunctionLimit) Then
                Return False
            End If
            If Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(AuthMode.ServerSetting.ServerReconnectSetting) Then
                Return False
            End If
            If Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(AuthMode.ServerSetting.ActiveDirectoryTicket) Then
                Return False
            End If
            If Not target.AuthMode.OverWriteUserInfo.Equals(AuthMode.OverWriteUserInfo) Then
                Return False
            End If
            If Not target.AuthMode.AuthenticationCash.Equals(AuthMode.AuthenticationCash) Then
                Return False
            End If
            If Not target.AuthMode.EnableHomeAddress.Equals(AuthMode.EnableHomeAddress) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' NoBalanceJobExecution is the only value that decides the result.
        ''' </summary>
        Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            If Not target.AuthMode.NoBalanceJobExecution.Equals(AuthMode.NoBalanceJobExecution) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Looser than IsSameAuthMode: any two settings with the same SimpleAuthenticateMode match.
        ''' Device/None and DeviceAndServer/None are both UserAuth and match, and two different
        ''' ErrorMode combinations also match.
        ''' </summary>
        Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            If SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 入力状態がエラー表示か
        ''' </summary>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors. Registered, Modified and any
            ' other value return False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 入力値が変更されているか
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited. An error flag is not an edit, so IsError and
            ' IsEdited are never both True for the same flag value.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(基本設定)入力状態がエラー表示か
        ''' </summary>
        Public Function IsServerError() As Boolean
            ' Same rule as IsError, applied to ServerEditFlag, the one server flag that survives
            ' XML serialization.
            Select Case myServerEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(基本設定)入力値が変更されているか
        ''' </summary>
        Public Function IsServerEdited() As Boolean
            ' Same rule as IsEdited, applied to ServerEditFlag.
            Select Case myServerEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(詳細画面)入力状態がエラー表示か
        ''' </summary>
        Public Function IsServerDetailError() As Boolean
            ' Same rule as IsError, applied to the XmlIgnore detail flag, which reads Registered
            ' after deserialization and so reports no error.
            Select Case myServerDetailEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(詳細画面)入力値が変更されているか
        ''' </summary>
        Public Function IsServerDetailEdited() As Boolean
            ' Same rule as IsEdited, applied to ServerDetailEditFlag.
            Select Case myServerDetailEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(下側)入力状態がエラー表示か
        ''' </summary>
        Public Function IsServerDownError() As Boolean
            ' Same error rule, applied to ServerDownEditFlag.
            Select Case myServerDownEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(下側)入力値が変更されているか
        ''' </summary>
        Public Function IsServerDownEdited() As Boolean
            ' Same edited rule, applied to ServerDownEditFlag.
            Select Case myServerDownEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(ジョブ実行)入力状態がエラー表示か
        ''' </summary>
        Function IsJobExecutionError() As Boolean
            ' Declared without an access modifier. Like other methods in a class, it is therefore
            ' Public.
            Select Case myJobExecutionEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(ジョブ実行)入力値が変更されているか
        ''' </summary>
        Function IsJobExecutionEdited() As Boolean
            ' Same edited rule, applied to JobExecutionEditFlag.
            Select Case myJobExecutionEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(外部サーバー)入力状態がエラー表示か
        ''' </summary>
        Public Function IsExtensionServerError() As Boolean
            ' Same error rule, applied to ExtensionServerEditFlag.
            Select Case myExtensionServerEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(外部サーバー)入力値が変更されているか
        ''' </summary>
        Public Function IsExtensionServerEdited() As Boolean
            ' Same edited rule, applied to ExtensionServerEditFlag.
            Select Case myExtensionServerEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(予備サーバー)入力状態がエラー表示か
        ''' </summary>
        Function IsAlternateServerError() As Boolean
            ' Same error rule, applied to AlternateServerEditFlag, again with default Public
            ' access.
            Select Case myAlternateServerEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' サーバー設定(予備サーバー)入力値が変更されているか
        ''' </summary>
        Function IsAlternateServerEdited() As Boolean
            ' Same edited rule, applied to AlternateServerEditFlag.
            Select Case myAlternateServerEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function


        ''' <summary>
        ''' Values count up from 0 in declaration order, so ErrorMode is 13. Inserting a member
        ''' shifts every later number.
        ''' </summary>
        Public Enum EAuthMode As Integer
            None = 0
            Device
            Server
            DeviceTrack
            DeviceTrackWith
            ServerTrack
            ServerTrackWith
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            DeviceServer
            DeviceServerTrack
            DeviceServerTrackWith

            ErrorMode
        End Enum


        ''' <summary>
        ''' None through MiddleServer are 0 to 5 and ErrorMode is 6. SimpleTrackMode switches on
        ''' these values.
        ''' </summary>
        Public Enum EAuthModeSimple As Integer
            None = 0
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer

            ErrorMode
        End Enum

        ''' <summary>
        ''' The first six members match EAuthModeSimple in name and number (0 to 5). The
        ''' server-specific values follow, and ErrorMode is 12, so the two enums can't be compared
        ''' by number past MiddleServer.
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan As Integer
            None = 0
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            Server
            TrackAndServer
            UserAuthAndServer
            UserAuthAndTrackAndServer
            UserAuthAndExtServer
            UserAuthAndTrackAndExtServer
            ErrorMode
        End Enum

        ''' <summary>
        ''' Produced only by SimpleTrackMode in this class. None (0) is also the value returned when
        ''' no Case there matches.
        ''' </summary>
        Public Enum ETrackModeSimple As Integer
            None = 0
            Account
            Password
        End Enum

    End Class

End Namespace

' Holds one device's user-authentication settings as an XML-serializable object, grouping
' sub-setting objects from the Parameter namespace with a box-operation string and a set of edit
' flags. Read-only properties turn the strings AuthMode.AuthType, TrackMode.TrackType and
' AuthMode.MiddleServerUse into the enums declared in the class, each with its own level of
' detail. Copy builds a new instance member by member, Equals compares the settings themselves,
' and the IsSame functions compare two instances on chosen parts only. The Is…Error and Is…Edited
' pairs each read one edit flag, so every settings area carries its own edit state.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace UserAuth

    ''' <summary>
    ''' The class is serialized under the XML type name AuthSetting; public read-write properties
    ''' without XmlIgnore go into that XML, while the derived modes and the server-detail,
    ''' server-down, extension-server, job-execution and alternate-server edit flags are left out.
    ''' </summary>
    <System.Xml.Serialization.XmlType("AuthSetting")> _
    Public Class CAuthSetting
        ''' <summary>
        ''' Full classification returned by AuthenticateMode; members take implicit values 0 to 13
        ''' in declaration order, so inserting or reordering a member shifts every later number, and
        ''' ErrorMode (13) is the result for any combination the property does not recognise.
        ''' </summary>
        Public Enum EAuthMode As Integer
            None                        '   0：認証しない
            Device                      '   1：[機器認証]
            Server                      '   2：[サーバ認証]
            DeviceTrack                 '   3：[機器認証 + トラック]
            DeviceTrackWith             '   4：[機器認証・トラック連携]
            ServerTrack                 '   5：[サーバ認証 + トラック]
            ServerTrackWith             '   6：[サーバ認証・トラック連携]
            TrackAccount                '   7：[トラック(アカウント)]
            TrackPasswordOnly           '   8：[トラック(パスワード限定)]
            MiddleServer                '   9：MiddleServer有効
            DeviceServer                '  10：[機器認証＋外部ｻｰﾊﾞ認証]
            DeviceServerTrack           '  11：[機器認証＋トラック＋外部ｻｰﾊﾞ認証]
            DeviceServerTrackWith       '  12：[機器認証＋トラック連携＋外部ｻｰﾊﾞ認証]
            ErrorMode                   ' 13：エラーモード
        End Enum
        ''' <summary>
        ''' Reduced classification returned by SimpleAuthenticateMode, values 0 to 6: every
        ''' server-based AuthType folds into UserAuth or UserAuthAndTrack, so only whether user
        ''' authentication and tracking are present is kept; SimpleTrackMode and
        ''' IsSameAuthModeForDetailWrite both work from this enum.
        ''' </summary>
        Public Enum EAuthModeSimple As Integer
            None                        '   0：認証しない
            UserAuth                    '   1：[機器認証]
            UserAuthAndTrack            '   2：[機器認証 + トラック]
            TrackAccount                '   3：[トラック(アカウント)]
            TrackPasswordOnly           '   4：[トラック(パスワード限定)]
            MiddleServer                '   5：MiddleServer有効
            ErrorMode                   '   6：エラーモード
        End Enum
        ''' <summary>
        ''' Classification returned by SimpleAuthenticateMode_MideVan, values 0 to 12; its first six
        ''' members carry the same numbers as EAuthModeSimple, but separate members for server,
        ''' device-and-server and device-and-external-server combinations follow, so ErrorMode is 12
        ''' here rather than 6.
        ''' </summary>
        Public Enum EAuthModeSimple_MideVan As Integer
            None                        '   0：認証しない
            UserAuth                    '   1：[機器認証]
            UserAuthAndTrack            '   2：[機器認証 + トラック]
            TrackAccount                '   3：[トラック(アカウント)]
            TrackPasswordOnly           '   4：[トラック(パスワード限定)]
            MiddleServer                '   5：MiddleServer有効
            Server                         '   6：[サーバ認証]
            TrackAndServer             '   7：[サーバ認証 +トラック]
            UserAuthAndServer          '   8：[機器認証＋サーバ認証]
            UserAuthAndTrackAndServer  '   9：[機器認証＋サーバ認証＋トラック]
            UserAuthAndExtServer           '   10：[機器認証＋外部サーバ認証]
            UserAuthAndTrackAndExtServer   '   11：[機器認証＋トラック＋外部サーバ認証]
            ErrorMode                   '   12：エラーモード
        End Enum


        ''' <summary>
        ''' Tracking kind derived by SimpleTrackMode; None (0) covers both the no-tracking case and
        ''' modes that could not be classified.
        ''' </summary>
        Public Enum ETrackModeSimple As Integer
            None                        '   0：認証しない
            Account                     '   1：トラック（アカウント）
            Password                    '   2：トラック（パスワード限定）
        End Enum
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The two values for BoxOperation named by the class; Public is the one a new instance
        ''' starts with.
        ''' </summary>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"

        ''' <summary>
        ''' Edit state of the settings as a whole, read by IsError and IsEdited and carried over
        ''' unchanged by Copy; unlike the more specific flags further down it has no XmlIgnore, so
        ''' it is written to XML.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Registered, which both IsError and IsEdited report as False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        ''' <summary>
        ''' Each sub-setting starts with a fresh instance from its field initializer, so a new
        ''' CAuthSetting holds Nothing here only if a caller assigns it; Copy, Equals and the
        ''' derived modes dereference these properties directly.
        ''' </summary>
        Public Property CommonMode() As Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal value As Parameter.CCommonMode)
                myCommonMode = value
            End Set
        End Property
        Private myCommonMode As New Parameter.CCommonMode()

        ''' <summary>
        ''' AuthMode supplies AuthType, MiddleServerUse and the server and job-execution values that
        ''' the classifications and IsSame functions read; the setter keeps the reference it is
        ''' given.
        ''' </summary>
        Public Property AuthMode() As Parameter.CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As Parameter.CAuthMode)
                myAuthMode = Value
            End Set
        End Property
        Private myAuthMode As New Parameter.CAuthMode()

        ''' <summary>
        ''' TrackMode.TrackType is the second input to every mode classification, and the
        ''' TrackWithAuthentication setter rewrites it.
        ''' </summary>
        Public Property TrackMode() As Parameter.CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As Parameter.CTrackMode)
                myTrackMode = Value
            End Set
        End Property
        Private myTrackMode As New Parameter.CTrackMode()

        Public Property PublicUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property
        Private myPublicUserSetting As New Parameter.CAuthUserSetting()

        Public Property UserAndTrack() As Parameter.CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal Value As Parameter.CUserAndTrack)
                myUserAndTrack = Value
            End Set
        End Property
        Private myUserAndTrack As New Parameter.CUserAndTrack()

        Public Property AuthAndPrintSetting() As Parameter.CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal Value As Parameter.CAuthAndPrintSetting)
                myAuthAndPrintSetting = Value
            End Set
        End Property
        Private myAuthAndPrintSetting As New Parameter.CAuthAndPrintSetting()

        ''' <summary>
        ''' Plain string, compared in Equals with String.Equals, which is ordinal and
        ''' case-sensitive.
        ''' </summary>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal Value As String)
                myBoxOperation = Value
            End Set
        End Property
        Private myBoxOperation As String = BoxOperation_Public

        Public Property PrintEasyAuthentication() As Parameter.CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(ByVal Value As Parameter.CPrintEasyAuthentication)
                myPrintEasyAuthentication = Value
            End Set
        End Property
        Private myPrintEasyAuthentication As New Parameter.CPrintEasyAuthentication()

        Public Property AuthDataSearch() As Parameter.CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal Value As Parameter.CAuthDataSearch)
                myAuthDataSearch = Value
            End Set
        End Property
        Private myAuthDataSearch As New Parameter.CAuthDataSearch()

        Public Property StrengthenAuthSetting() As Parameter.CStrengthenAuthSetting
            Get
                Return myStrengthenAuthSetting
            End Get
            Set(ByVal Value As Parameter.CStrengthenAuthSetting)
                myStrengthenAuthSetting = Value
            End Set
        End Property
        Private myStrengthenAuthSetting As New Parameter.CStrengthenAuthSetting()

        ''' <summary>
        ''' Edit state for the server settings, read by IsServerError and IsServerEdited; it is
        ''' serialized, unlike the server-detail, server-down and other flags below.
        ''' </summary>
        Public Property ServerEditFlag() As EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myServerEditFlag = Value
            End Set
        End Property
        Private myServerEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' Sub-settings are duplicated through their own Copy methods, and BoxOperation and the
        ''' edit flags are copied by value.
        ''' </summary>
        Public Function Copy() As CAuthSetting
            ' Starts from a default instance whose field initializers are then overwritten member
            ' by member; a property added to the class must also be assigned here or the copy
            ' keeps its default.
            Dim wkAuthSetting As New CAuthSetting

            With wkAuthSetting
                .EditFlag = Me.EditFlag
                .CommonMode = Me.CommonMode.Copy
                .AuthMode = Me.AuthMode.Copy
                .TrackMode = Me.TrackMode.Copy
                .PublicUserSetting = Me.PublicUserSetting.Copy
                .UserAndTrack = Me.UserAndTrack.Copy
                .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
                .BoxOperation = Me.BoxOperation
                .PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
                .AuthDataSearch = Me.AuthDataSearch.Copy
                .StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy
                .ServerEditFlag = Me.ServerEditFlag
                .ServerDetailEditFlag = Me.ServerDetailEditFlag
                .ServerDownEditFlag = Me.ServerDownEditFlag
                .ExtensionServerEditFlag = Me.ExtensionServerEditFlag
                .JobExecutionEditFlag = Me.JobExecutionEditFlag
                .AlternateServerEditFlag = Me.AlternateServerEditFlag

            End With
            Return wkAuthSetting
        End Function

        ''' <summary>
        ''' Compares the settings in a fixed order and returns False at the first differing part;
        ''' none of the edit flags are compared, so two instances differing only in edit state count
        ''' as equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            Dim target As CAuthSetting = objInfo

            If Me.CommonMode.Equals(target.CommonMode) = False Then
                Return False
            End If
            If Me.AuthMode.Equals(target.AuthMode) = False Then
                Return False
            End If
            If Me.TrackMode.Equals(target.TrackMode) = False Then
                Return False
            End If

            ' PublicUserSetting only counts when Me has IsPublicUser set and the target's AuthType
            ' is one of the three device-based types; otherwise a differing public-user setting
            ' does not make the objects unequal, e.g. with target AuthType Server it is never
            ' compared.
            If Me.AuthMode.IsPublicUser = True Then
                Select Case target.AuthMode.AuthType
                    Case "Device", "DeviceAndServer", "DeviceAndExtServer"
                        If Me.PublicUserSetting.Equals(target.PublicUserSetting) = False Then
                            Return False
                        End If
                End Select
            End If

            If Me.UserAndTrack.Equals(target.UserAndTrack) = False Then
                Return False
            End If
            If Me.AuthAndPrintSetting.Equals(target.AuthAndPrintSetting) = False Then
                Return False
            End If

            ' String.Equals is ordinal and case-sensitive, so "public" and "Public" count as
            ' different box operations.
            If Me.BoxOperation.Equals(target.BoxOperation) = False Then
                Return False
            End If
            If Me.PrintEasyAuthentication.Equals(target.PrintEasyAuthentication) = False Then
                Return False
            End If

            If Me.AuthDataSearch.Equals(target.AuthDataSearch) = False Then
                Return False
            End If

            If Me.StrengthenAuthSetting.Equals(target.StrengthenAuthSetting) = False Then
                Return False
            End If

            target = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Exposes the track-to-authentication link as the strings Boolean.TrueString and
        ''' Boolean.FalseString ("True"/"False"), computed from AuthMode and TrackMode rather than
        ''' stored, so XmlIgnore keeps it out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' With no user authentication there is nothing to link tracking to, so the answer
                ' is False whatever TrackType holds.
                If AuthMode.AuthType.Equals("None") = True Then
                    Return Boolean.FalseString
                End If
                ' Both OnWithUserAuthentication and UserSelect read as linked; AccountPassword,
                ' like None and Password, ends at the final False.
                If TrackMode.TrackType.Equals("OnWithUserAuthentication") = True _
                OrElse TrackMode.TrackType.Equals("UserSelect") = True Then
                    Return Boolean.TrueString
                End If
                ' TrackTypeがNoneとPasswordの場合、この設定は無効であるため認証連携しないとする。
                Return Boolean.FalseString
            End Get
            Set(ByVal value As String)
                ' The setter ignores the value whenever the link cannot apply: no authentication,
                ' no tracking, or password-only tracking; AccountPassword,
                ' OnWithUserAuthentication, UserSelect or an unrecognised TrackType reach the
                ' conversion below.
                If AuthMode.AuthType.Equals("None") = True Then
                    Return
                End If
                If TrackMode.TrackType.Equals("None") = True Then
                    Return
                End If
                If TrackMode.TrackType.Equals("Password") = True Then
                    Return
                End If
                ' Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
                ' white space, returns False for Nothing, and throws FormatException for any other
                ' text, leaving TrackType unchanged.
                Dim wkIsTrackWith As Boolean = System.Convert.ToBoolean(value)
                If wkIsTrackWith = True Then
                    ' True always settles on OnWithUserAuthentication and False on
                    ' AccountPassword, so a UserSelect TrackType is replaced either way; e.g.
                    ' Device with UserSelect set to "False" becomes AccountPassword, and the
                    ' getter then returns "False".
                    TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    TrackMode.TrackType = "AccountPassword"
                End If

            End Set
        End Property

        ''' <summary>
        ''' Boolean view of TrackWithAuthentication; the "True" or "False" string is converted to
        ''' Boolean implicitly by the Return.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                Return Me.TrackWithAuthentication
            End Get
        End Property

        ''' <summary>
        ''' This and the four edit flags after it are marked XmlIgnore, so they exist only in
        ''' memory: a deserialized instance has Registered for each, while Copy still transfers
        ''' them.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDetailEditFlag() As EEditFlag
            Get
                Return myServerDetailEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myServerDetailEditFlag = Value
            End Set
        End Property
        Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ServerDownEditFlag() As EEditFlag
            Get
                Return myServerDownEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myServerDownEditFlag = Value
            End Set
        End Property
        Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered


        '--------------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As EEditFlag
            Get
                Return myExtensionServerEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myExtensionServerEditFlag = Value
            End Set
        End Property
        Private myExtensionServerEditFlag As EEditFlag = EEditFlag.Registered
        '--------------------------------------------------------------------------

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property JobExecutionEditFlag() As EEditFlag
            Get
                Return myJobExecutionEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myJobExecutionEditFlag = value
            End Set
        End Property
        Private myJobExecutionEditFlag As EEditFlag = EEditFlag.Registered


        ''' <summary>
        ''' Get or Set the Alternate Server EditFlag
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property AlternateServerEditFlag() As EEditFlag
            Get
                Return myAlternateServerEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myAlternateServerEditFlag = value
            End Set
        End Property
        Private myAlternateServerEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' Combines MiddleServerUse, AuthType and TrackType into one EAuthMode value; the outer
        ''' Select picks the authentication family and the inner one the tracking variant, and any
        ''' string outside the listed cases yields ErrorMode rather than an exception.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse "On" takes precedence, so AuthType and TrackType are not
                ' examined at all in that case; String.Equals makes this check case-sensitive.
                If AuthMode.MiddleServerUse.Equals("On") = True Then
                    Return EAuthMode.MiddleServer
                End If
                Select Case AuthMode.AuthType
                    Case "None"
                        ' Without user authentication only tracking can be active: AccountPassword
                        ' or UserSelect gives TrackAccount (7), Password gives TrackPasswordOnly
                        ' (8), and OnWithUserAuthentication falls into ErrorMode (13).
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
                        ' With device authentication, Password tracking is not an accepted pairing
                        ' and falls to ErrorMode (13).
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Device
                            ' The first matching Case wins, so UserSelect is classified together
                            ' with AccountPassword as DeviceTrack (3).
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
                        ' Server authentication mirrors the device branch: TrackType
                        ' OnWithUserAuthentication gives ServerTrackWith (6), and AccountPassword
                        ' or UserSelect gives ServerTrack (5).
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
                    ' DeviceAndServer and DeviceAndExtServer share one branch, so both land on the
                    ' DeviceServer family (10 to 12) and cannot be told apart from this property;
                    ' SimpleAuthenticateMode_MideVan keeps them separate.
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
                    ' An AuthType of MiddleServer gives MiddleServer (9) even when MiddleServerUse
                    ' is not "On".
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer
                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Derives the tracking kind from SimpleAuthenticateMode rather than from TrackMode, so it
        ''' inherits that folding: every UserAuthAndTrack result maps to Account whatever the actual
        ''' TrackType.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' EAuthModeSimple.MiddleServer has no Case here, so for it the Get ends without a
                ' Return and the property yields the default value 0, ETrackModeSimple.None.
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

        ''' <summary>
        ''' Same decision structure as AuthenticateMode, but Server, DeviceAndServer and
        ''' DeviceAndExtServer all collapse onto the device results: TrackType None gives UserAuth
        ''' (1), and AccountPassword, OnWithUserAuthentication or UserSelect give UserAuthAndTrack
        ''' (2).
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                If AuthMode.MiddleServerUse.Equals("On") = True Then
                    Return EAuthModeSimple.MiddleServer
                End If
                Select Case AuthMode.AuthType
                    Case "None"
                        ' Unlike AuthenticateMode, UserSelect is not accepted without
                        ' authentication and yields ErrorMode (6) here; Password is a valid
                        ' TrackType only in this branch.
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
                    ' For device authentication, OnWithUserAuthentication and UserSelect are not
                    ' distinguished from AccountPassword; all three give UserAuthAndTrack, and
                    ' Password falls to ErrorMode.
                    Case "Device"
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

                    ' Server authentication returns exactly the same values as Device, which is
                    ' why IsSameAuthModeForDetailWrite treats them as the same mode; e.g.
                    ' Device/AccountPassword and Server/UserSelect both give UserAuthAndTrack (2).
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
                    ' Same mapping as the other authenticated branches; the external server leaves
                    ' no trace in the simple classification.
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
        ''' Variant of SimpleAuthenticateMode that keeps the server families apart: the None, Device
        ''' and MiddleServer branches return the same numbers as EAuthModeSimple, while Server,
        ''' DeviceAndServer and DeviceAndExtServer each get their own pair of values, and ErrorMode
        ''' is 12.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
            Get
                If AuthMode.MiddleServerUse.Equals("On") = True Then
                    Return EAuthModeSimple_MideVan.MiddleServer
                End If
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

                    ' Server alone gives Server (6) without tracking and TrackAndServer (7) with
                    ' any of the three accepted tracking types.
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
                    ' Device plus server gives UserAuthAndServer (8) without tracking or
                    ' UserAuthAndTrackAndServer (9) with it.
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
                    ' Device plus external server gives UserAuthAndExtServer (10) or
                    ' UserAuthAndTrackAndExtServer (11); Password or an unrecognised TrackType
                    ' gives ErrorMode (12).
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
        ''' Returns True when the three mode strings match exactly, or when both sides combine user
        ''' authentication with AccountPassword or OnWithUserAuthentication tracking, even if the
        ''' authentication types differ.
        ''' </summary>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' Exact rule: AuthType, TrackType and MiddleServerUse must each match by ordinal,
            ' case-sensitive String.Equals.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) = True AndAlso _
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) = True AndAlso _
                Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) = True Then
                Return True
            End If
            ' The looser rule applies only when Me has an AuthType other than None or MiddleServer
            ' and MiddleServerUse is not "On"; And evaluates all three comparisons instead of
            ' short-circuiting.
            If Me.AuthMode.AuthType.Equals("None") = False And _
                Me.AuthMode.AuthType.Equals("MiddleServer") = False And _
                Me.AuthMode.MiddleServerUse.Equals("On") = False Then
                If Me.TrackMode.TrackType.Equals("AccountPassword") = True OrElse _
                    Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
                    ' On the target side only AuthType not None and the TrackType are checked;
                    ' e.g. Me Device/AccountPassword against target
                    ' Server/OnWithUserAuthentication gives True, while UserSelect on either side
                    ' gives False unless the exact rule already matched.
                    If target.AuthMode.AuthType.Equals("None") = False Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") = True OrElse _
                            target.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
                            Return True
                        End If
                    End If
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Compares only the server-related values in AuthMode: FunctionLimit,
        ''' ServerReconnectSetting and ActiveDirectoryTicket under ServerSetting, then
        ''' OverWriteUserInfo, AuthenticationCash and EnableHomeAddress, stopping at the first
        ''' difference; Equals is called on the target's value with Me's as argument.
        ''' </summary>
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
            If target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) = False Then
                Return False
            End If
            If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) = False Then
                Return False
            End If
            If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then
                Return False
            End If
            If target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) = False Then
                Return False
            End If
            If target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) = False Then
                Return False
            End If
            If target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) = False Then
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Looks only at AuthMode.NoBalanceJobExecution; every other setting may differ and the
        ''' result is still True.
        ''' </summary>
        Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
            If target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Compares the reduced EAuthModeSimple classification, so differing strings can still
        ''' match: Device/None and DeviceAndServer/None both give UserAuth (1) and return True, and
        ''' two different unrecognised combinations both give ErrorMode and also return True.
        ''' </summary>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function


        ''' <summary>
        ''' Each error function returns True for OnError and OnErrorDuplicate, and each edited
        ''' function only for Modified; Registered, and any other EEditFlag value, gives False to
        ''' both.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Only Modified counts as edited, so an instance in an error state is not also reported as
        ''' edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Reads ServerEditFlag with the same OnError/OnErrorDuplicate rule as IsError.
        ''' </summary>
        Public Function IsServerError() As Boolean
            Select Case myServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Reads ServerEditFlag with the same Modified-only rule as IsEdited.
        ''' </summary>
        Public Function IsServerEdited() As Boolean
            Select Case myServerEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Reads ServerDetailEditFlag; since that flag is not serialized, a deserialized instance
        ''' reports False here until the flag is set.
        ''' </summary>
        Public Function IsServerDetailError() As Boolean
            Select Case myServerDetailEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerDetailEdited() As Boolean
            Select Case myServerDetailEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function


        ''' <summary>
        ''' Reads ServerDownEditFlag, which is also not serialized, so it starts at Registered and
        ''' gives False until set.
        ''' </summary>
        Public Function IsServerDownError() As Boolean
            Select Case myServerDownEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsServerDownEdited() As Boolean
            Select Case myServerDownEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Reads JobExecutionEditFlag, the edit state for the area compared by
        ''' IsSameJobExecutionSetting.
        ''' </summary>
        Public Function IsJobExecutionError() As Boolean
            Select Case myJobExecutionEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsJobExecutionEdited() As Boolean
            Select Case myJobExecutionEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Reads ExtensionServerEditFlag with the shared error rule.
        ''' </summary>
        Public Function IsExtensionServerError() As Boolean
            Select Case myExtensionServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsExtensionServerEdited() As Boolean
            Select Case myExtensionServerEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Reads AlternateServerEditFlag with the shared error rule; like the other XmlIgnore flags
        ''' it keeps its value through Copy but not through XML.
        ''' </summary>
        Public Function IsAlternateServerError() As Boolean
            Select Case myAlternateServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        Public Function IsAlternateServerEdited() As Boolean
            Select Case myAlternateServerEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

    End Class
End Namespace

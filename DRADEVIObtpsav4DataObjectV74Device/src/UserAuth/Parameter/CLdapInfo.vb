Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>LDAP情報設定クラス</summary>
    <XmlType("LdapServerInfo")> _
    Public Class CLdapServerInfo
        ''' <summary>Authentication Method Constants</summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>
        ''' AuthenticationMethod holds one of these two texts and starts as Sasl; Equals compares
        ''' the text exactly.
        ''' </summary>
        Public Const AuthenticationMethod_Sasl As String = "Sasl"
        ''' <summary>
        ''' Values for the three search ranges. Each range starts as EntireTree; OneLevel stores the
        ''' text "OneHierarchy".
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        ''' <summary>Server Address</summary>
        Private myServerAddress As String = ""
        ''' <summary>SSL On</summary>
        Private mySslOn As String = "False"
        ''' <summary>Port Number</summary>
        Private myPortNo As String = "389"
        ''' <summary>SSL Port Number</summary>
        Private mySslPortNo As String = "636"
        ''' <summary>Authentication Method</summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Sasl
        ''' <summary>Time out</summary>
        Private myTimeOut As String = "60"
        ''' <summary>Search base</summary>
        Private mySearchBase As String = ""
        ''' <summary>Search range</summary>
        Private mySearchRange As String = SubTree
        ''' <summary>Search base2</summary>
        Private mySearchBase2 As String = ""
        ''' <summary>Search range2</summary>
        Private mySearchRange2 As String = SubTree
        ''' <summary>Search base3</summary>
        Private mySearchBase3 As String = ""
        ''' <summary>Search range3</summary>
        Private mySearchRange3 As String = SubTree
        ''' <summary>Search Attribute</summary>
        Private mySearchAttribute As String = ""
        ''' <summary>Search Attribute Auth</summary>
        Private mySearchAttributeAuth As New CSearchAttributeAuth

        ''' <summary>Server Address</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>SSL On</summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        ''' <summary>Port Number</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>SSL Port Number</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>Authentication Method</summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        ''' <summary>Time out</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>Search base</summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property


        ''' <summary>Search range</summary>
        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal value As String)
                mySearchRange = value
            End Set
        End Property

        ''' <summary>Search base2</summary>
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal value As String)
                mySearchBase2 = value
            End Set
        End Property

        ''' <summary>Search range2</summary>
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal value As String)
                mySearchRange2 = value
            End Set
        End Property

        ''' <summary>Search base3</summary>
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal value As String)
                mySearchBase3 = value
            End Set
        End Property

        ''' <summary>Search range3</summary>
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal value As String)
                mySearchRange3 = value
            End Set
        End Property

        ''' <summary>Search Attribute</summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        ''' <summary>Search Attribute Auth</summary>
        Public Property SearchAttributeAuth() As CSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal value As CSearchAttributeAuth)
                mySearchAttributeAuth = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CLdapServerInfo].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CLdapServerInfo
            'インスタンス生成
            Dim objAns As New CLdapServerInfo

            ' Strings are immutable, so assigning them shares nothing that can change.
            ' SearchAttributeAuth goes through its own Copy, so the result does not share that
            ' object with the source. A Nothing SearchAttributeAuth makes Copy throw
            ' NullReferenceException.
            With objAns
                'server address
                .ServerAddress = ServerAddress
                'ssl on
                .SslOn = SslOn
                'port no
                .PortNo = PortNo
                'ssl port no
                .SslPortNo = SslPortNo
                'authentication method
                .AuthenticationMethod = AuthenticationMethod
                'time out
                .TimeOut = TimeOut
                'search base
                .SearchBase = SearchBase
                'search range
                .SearchRange = SearchRange
                'search base
                .SearchBase2 = SearchBase2
                'search range
                .SearchRange2 = SearchRange2
                'search base
                .SearchBase3 = SearchBase3
                'search range
                .SearchRange3 = SearchRange3
                'search attribute
                .SearchAttribute = SearchAttribute
                'search attribute auth
                .SearchAttributeAuth = SearchAttributeAuth.Copy()
            End With
            Return objAns

        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CLdapServerInfo) As Boolean
            ' A Nothing argument throws NullReferenceException at the first member access instead
            ' of returning False, and so does a Nothing string on this side. String compares are
            ' ordinal and case-sensitive, so "sasl" and "Sasl" differ. This is an overload, not an
            ' override of Object.Equals, so collections and Object.Equals still compare by
            ' reference.
            With objInfo
                '======================================================
                'LDAPサーバーの比較
                '======================================================
                'server address
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                'ssl on
                If Not Me.IsSslOn = .IsSslOn Then Return False
                'port no
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                'ssl port no
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                'authentication method
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                'time out
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                'search base
                If Not Me.SearchBase.Equals(.SearchBase) Then Return False
                'search range
                If Not Me.SearchRange.Equals(.SearchRange) Then
                    ' Reached only after SearchBase matched, so this tests that both bases are
                    ' empty. An unused search base makes its range irrelevant: bases "" and ""
                    ' with ranges EntireTree and OneHierarchy still compare equal, but equal
                    ' non-empty bases with different ranges return False.
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(Me.SearchBase) Then
                    Else
                        Return False
                    End If
                End If
                'search base2
                If Not Me.SearchBase2.Equals(.SearchBase2) Then Return False
                'search range2
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    ' Same rule for the second pair: a range difference is ignored only when both
                    ' SearchBase2 values are empty.
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(Me.SearchBase2) Then
                    Else
                        Return False
                    End If
                End If
                'search base3
                If Not Me.SearchBase3.Equals(.SearchBase3) Then Return False
                'search range3
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    ' Same rule for the third pair: a range difference is ignored only when both
                    ' SearchBase3 values are empty.
                    If String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(Me.SearchBase3) Then
                    Else
                        Return False
                    End If
                End If
                'search attribute
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then Return False
                'search attribute auth
                If Not Me.SearchAttributeAuth.Equals(.SearchAttributeAuth) Then Return False
            End With
            Return True
        End Function

        ''' <summary>SSL On</summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' SslOn is kept as text for XML. CBool reads it case-insensitively, so "true" and
                ' "True" both give True, while text CBool cannot convert, such as "", throws
                ' InvalidCastException. Equals compares this parsed value, so a difference only in
                ' the spelling case of SslOn does not make two settings unequal.
                Return CBool(mySslOn)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", the same spelling as the field
                ' default.
                mySslOn = CStr(value)
            End Set
        End Property
    End Class

    ''' <summary>LDAP情報設定クラス</summary>
    <XmlType("LdapIcAlternativeServerSetting")> _
    Public Class CLdapIcAlternativeServerSetting
        ''' <summary>
        ''' Enable holds one of these texts and starts Off, so a new setting reads as disabled.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>Enable</summary>
        Private myEnable As String = COMMON_OFF

        ''' <summary>LDAP情報設定クラス</summary>
        Private myDetail As New CLdapIcAlternativeServerSettingDetail

        ''' <summary>情報保持クラス(EditFlag)</summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>LDAP情報設定クラス</summary>
        Public Property Detail() As CLdapIcAlternativeServerSettingDetail
            Get
                Return myDetail
            End Get
            Set(ByVal value As CLdapIcAlternativeServerSettingDetail)
                myDetail = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CLdapIcAlternativeServerSetting].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CLdapIcAlternativeServerSetting
            'インスタンス生成
            Dim objAns As New CLdapIcAlternativeServerSetting

            ' EditFlag is carried over even though Equals ignores it and XML does not store it.
            ' Detail is deep-copied through its own Copy, and a Nothing Detail throws
            ' NullReferenceException.
            With objAns
                ''server enable
                .Enable = Enable
                'Detail
                .Detail = Detail.Copy()
                '編集フラグ
                .EditFlag = EditFlag
            End With
            Return objAns

        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CLdapIcAlternativeServerSetting) As Boolean
            ' EditFlag is left out, so a copy flagged Modified or OnError still equals its source.
            ' Enable is compared as exact text, so "on" and "On" differ here even though IsEnable
            ' reads both as True.
            With objInfo
                ''server enable
                If Not Me.Enable.Equals(.Enable) Then Return False
                'Detail
                If Not Me.Detail.Equals(.Detail) Then Return False
            End With
            Return True
        End Function

        ''' <summary>有効にする</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Case-insensitive: "ON", "on" and "On" give True; Nothing, "" and any other text
                ' give False.
                If String.IsNullOrEmpty(myEnable) = False AndAlso myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes the canonical "On" or "Off", whatever spelling was
                ' there before.
                myEnable = If(value = True, COMMON_ON, COMMON_OFF)
            End Set
        End Property

        ''' <summary>EditFlagプロパティ</summary>
        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                ' Marked XmlIgnore, so after loading from XML this is NotRegistered, the field
                ' default.
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>アプリケーションでエラーを検知した項目かどうかを返します</summary>
        ''' <returns>エラー検知した項目か否か</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors; every other flag, Modified
            ' included, does not.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>アプリケーションで編集されたかどうかを返します</summary>
        ''' <returns>編集された項目か否か</returns>
        Public Function IsEdited() As Boolean
            ' Only Modified counts; an item flagged OnError or OnErrorDuplicate returns False
            ' here.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
    End Class

    ''' <summary>LDAP情報設定クラス</summary>
    <XmlType("LdapIcAlternativeServerSettingDetail")> _
    Public Class CLdapIcAlternativeServerSettingDetail

        ''' <summary>
        ''' ServerReconnect holds one of these texts and starts as NonInterval; IntervalTime starts
        ''' as "30".
        ''' </summary>
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"

        ''' <summary>Server Reconnect</summary>
        Private myServerReconnect As String = ServerReconnect_NonInterval

        ''' <summary>Interval Time</summary>
        Private myIntervalTime As String = "30"

        ''' <summary>LDAP情報設定クラス</summary>
        Private myServerSetting As New CAuthDataSearchAlternateServerSettingDetail

        ''' <summary>Server Reconnect</summary>
        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal value As String)
                myServerReconnect = value
            End Set
        End Property

        ''' <summary>Interval Time</summary>
        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal value As String)
                myIntervalTime = value
            End Set
        End Property

        ''' <summary>LDAP情報設定クラス</summary>
        Public Property ServerSetting() As CAuthDataSearchAlternateServerSettingDetail
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CAuthDataSearchAlternateServerSettingDetail)
                myServerSetting = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CLdapIcAlternativeServerSettingDetail].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CLdapIcAlternativeServerSettingDetail
            'インスタンス生成
            Dim objAns As New CLdapIcAlternativeServerSettingDetail

            ' ServerSetting goes through its own Copy, so the new detail shares no nested object
            ' with the source; a Nothing ServerSetting throws NullReferenceException.
            With objAns
                'server reconnect
                .ServerReconnect = ServerReconnect
                'interval time
                .IntervalTime = IntervalTime
                'Detail
                .ServerSetting = ServerSetting.Copy()
            End With
            Return objAns

        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CLdapIcAlternativeServerSettingDetail) As Boolean
            ' IntervalTime is compared as text, so "30" and "030" count as different. It is
            ' compared even when ServerReconnect is NonInterval, so an unused interval still makes
            ' two settings unequal.
            With objInfo
                'server reconnect
                If Not Me.ServerReconnect.Equals(.ServerReconnect) Then Return False
                'interval time
                If Not Me.IntervalTime.Equals(.IntervalTime) Then Return False
                'Detail
                If Not Me.ServerSetting.Equals(.ServerSetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>再接続インターバル</summary>
        <XmlIgnore()> _
        Public Property IsServerReconnect() As Boolean
            Get
                ' Case-insensitive match against "Interval"; Nothing, "" and "NonInterval" all
                ' give False.
                If myServerReconnect IsNot Nothing AndAlso _
                 myServerReconnect.Length > 0 AndAlso _
                 myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes the canonical constant, so mixed-case text read from XML is
                ' normalised on the first write.
                myServerReconnect = If(value = True, ServerReconnect_Interval, ServerReconnect_NonInterval)
            End Set
        End Property
    End Class

    ''' <summary>Ndsクラス</summary>
    <XmlType("NdsInfo")> _
    Public Class CNdsInfo
        ''' <summary>NdsTree</summary>
        Private myNdsTree As String = ""
        ''' <summary>NdsContext</summary>
        Private myNdsContext As String = ""


        ''' <summary>Nds Tree</summary>
        Public Property NdsTree() As String
            Get
                Return Me.myNdsTree
            End Get
            Set(ByVal value As String)
                Me.myNdsTree = value
            End Set
        End Property

        ''' <summary>Nds Context</summary>
        Public Property NdsContext() As String
            Get
                Return Me.myNdsContext
            End Get
            Set(ByVal value As String)
                Me.myNdsContext = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CNdsInfo].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CNdsInfo
            'インスタンス生成
            Dim objAns As New CNdsInfo

            With objAns
                'Ndsツリー
                .NdsTree = Me.NdsTree
                'Nds コンテキスト
                .NdsContext = Me.NdsContext
            End With
            Return objAns
        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CNdsInfo) As Boolean
            ' Exact, case-sensitive compare of tree and context; a Nothing argument or a Nothing
            ' field throws NullReferenceException.
            With objInfo
                'Ndsツリー
                If Not Me.NdsTree.Equals(.NdsTree) Then Return False
                'Nds コンテキスト
                If Not Me.NdsContext.Equals(.NdsContext) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>Ntlmクラス</summary>
    <XmlType("NtlmInfo")> _
    Public Class CNtlmInfo

        ''' <summary>Ntlm Domain</summary>
        Private myNtlmDomain As String = ""

        ''' <summary>Ntlm Domain</summary>
        Public Property NtlmDomain() As String
            Get
                Return Me.myNtlmDomain
            End Get
            Set(ByVal value As String)
                Me.myNtlmDomain = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CNtlmInfo].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CNtlmInfo
            'インスタンス生成
            Dim objAns As New CNtlmInfo

            With objAns
                'NTLM ドメイン
                .NtlmDomain = Me.NtlmDomain
            End With
            Return objAns

        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CNtlmInfo) As Boolean
            ' The domain is compared case-sensitively, so names that differ only in case make two
            ' settings unequal.
            With objInfo
                'NTLM ドメイン
                If Not Me.NtlmDomain.Equals(.NtlmDomain) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>CLdapUserクラス</summary>
    <XmlType("LdapUser")> _
    Public Class CLdapUser

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>User</summary>
        Private myUser As String = ""
        ''' <summary>Password</summary>
        Private myPassword As String = ""
        ''' <summary>DomainName</summary>
        Private myDomainName As String = ""

        ''' <summary>User</summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        ''' <summary>Password</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>DomainName</summary>
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CLdapUser].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CLdapUser
            'インスタンス生成
            Dim objAns As New CLdapUser

            With objAns
                'User
                .User = User
                'Password
                .Password = Password
                'DomainName
                .DomainName = DomainName
            End With
            Return objAns
        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CLdapUser) As Boolean
            ' Password takes part in equality, so changing only the password makes this user
            ' differ from its copy. A Nothing argument or field throws NullReferenceException.
            With objInfo
                'User
                If Not Me.User.Equals(.User) Then Return False
                'Password
                If Not Me.Password.Equals(.Password) Then Return False
                'DomainName
                If Not Me.DomainName.Equals(.DomainName) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

' Holds the PrintEasy user-authentication settings as plain objects for XmlSerializer: a top-level
' switch with a primary server setting, and an alternative server wrapper whose detail adds
' reconnect options and its own server setting. Lock-release credentials and an ID/name selection
' list complete the set. Every class follows one pattern: the constructor fills defaults, Copy
' builds a new instance and calls Copy on each nested object, and Equals compares field by field,
' returning False at the first difference. On/off flags are stored as strings that are serialized,
' and Boolean Is... wrappers marked XmlIgnore translate them. The edit state is kept out of XML
' and out of Equals, and is read through IsError and IsEdited.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Wraps the alternative server: an On/Off string switch, a Detail object that holds the
    ''' reconnect options and connection values, and an edit state that is not written to XML.
    ''' </summary>
    <XmlType("PrintEasyAlternativeServerSetting")> _
    Public Class CPrintEasyAlternativeServerSetting
        '関数(Function)	
        '●初期化	
        Public Sub New()
            ' A new object starts disabled and NotRegistered, so neither IsError nor IsEdited
            ' reports True for it.
            Enable = COMMON_OFF
            Detail = New CPrintEasyAlternativeServerSettingDetail
            EditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub
        '●コピーメソッド	
        Public Function Copy() As CPrintEasyAlternativeServerSetting
            ' Copy keeps the edit state, unlike Equals, so a copy reports the same IsError and
            ' IsEdited results as its source.
            Dim cls As New CPrintEasyAlternativeServerSetting
            With cls
                .Enable = Enable
                ' Detail is duplicated through its own Copy, so the new object shares no nested
                ' instance and edits to one leave the other unchanged.
                .Detail = Detail.Copy
                .EditFlag = EditFlag
            End With
            Return cls
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSetting) As Boolean
            ' Only Enable and Detail are compared, so two objects that differ only in EditFlag are
            ' equal. objInfo, this Enable and this Detail must not be Nothing, because members are
            ' called on them. String Equals is case-sensitive here: "on" and "On" are unequal,
            ' even though IsEnable reads both as True.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Detail.Equals(.Detail) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These exact strings are written by the IsEnable setter and the constructor, and Enable
        ''' holds them in serialized form.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        '変数(Property)	
        '●Enable	
        Private myEnable As String
        ''' <summary>
        ''' Enable is the serialized form of the switch and stores any string as given. Nothing here
        ''' checks it against COMMON_ON or COMMON_OFF.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '●詳細設定	
        Private myDetail As CPrintEasyAlternativeServerSettingDetail
        Public Property Detail() As CPrintEasyAlternativeServerSettingDetail
            Get
                Return myDetail
            End Get
            Set(ByVal Value As CPrintEasyAlternativeServerSettingDetail)
                myDetail = Value
            End Set
        End Property

        '変数(Xml Ignore)	
        '●Enable	
        <XmlIgnore>
        Public Property IsEnable() As Boolean
            Get
                ' The match is case-insensitive, so "on", "ON" and "On" all read as True, while
                ' Nothing, empty or any other text reads as False. This getter leaves myEnable
                ' unchanged when it is empty.
                If String.IsNullOrEmpty(myEnable) = False AndAlso myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two exact constants, which brings mixed-case
                ' input back to "On" or "Off".
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        '変数(ローカル)	
        '●登録状態(追加、変更、削除)	
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Because of XmlIgnore, the edit state does not survive an XML round trip. XmlSerializer
        ''' runs the parameterless constructor, so a deserialized object comes back as
        ''' NotRegistered.
        ''' </summary>
        <XmlIgnore>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Only OnError and OnErrorDuplicate count as errors. Every other EditFlag value, including
        ''' Modified, gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            '確認する	
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' Only Modified counts as edited, so an entry in an error state is never also reported as
        ''' edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            '確認する	
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
            End Select

            Return False
        End Function
    End Class

    ''' <summary>
    ''' Holds the reconnect mode and interval for the alternative server, together with the server
    ''' connection values that Equals and Copy pass down to.
    ''' </summary>
    <XmlType("PrintEasyAlternativeServerSettingDetail")> _
    Public Class CPrintEasyAlternativeServerSettingDetail
        '関数(Function)	
        '●初期値化	
        Public Sub New()
            '変更内容反映 03
            ServerReconnect = ServerReconnect_NonInterval
            '変更内容反映 03 End
            IntervalTime = "30"
            ' The defaults are reconnect NonInterval and IntervalTime "30", stored as a string,
            ' with a fresh server setting so Copy and Equals can call members on it.
            ServerSetting = New CPrintEasyAuthAlternativeServerSetting
        End Sub
        '●Copy メソッド	
        Public Function Copy() As CPrintEasyAlternativeServerSettingDetail
            ' Strings are assigned directly, while ServerSetting goes through its own Copy, so the
            ' two details never share a server-setting instance.
            Dim cls As New CPrintEasyAlternativeServerSettingDetail
            With cls
                .ServerReconnect = ServerReconnect
                .IntervalTime = IntervalTime
                .ServerSetting = ServerSetting.Copy
            End With
            Return cls
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSettingDetail) As Boolean
            ' IntervalTime is compared even when ServerReconnect is NonInterval. For example, "30"
            ' against "45" with reconnect off still gives False, unlike SslPortNo, which is
            ' skipped while SSL is off.
            With objInfo
                If ServerReconnect.Equals(.ServerReconnect) = False Then Return False
                If IntervalTime.Equals(.IntervalTime) = False Then Return False
                If ServerSetting.Equals(.ServerSetting) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        ''' <summary>
        ''' IsServerReconnect writes these two values, and only "Interval", in any letter case,
        ''' reads back as True.
        ''' </summary>
        Public Const ServerReconnect_Interval As String = "Interval"

        '変数(Property)	
        '●サーバー再接続	
        Private myServerReconnect As String
        ''' <summary>
        ''' 変更内容反映 03
        ''' </summary>
        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal Value As String)
                myServerReconnect = Value
            End Set
        End Property
        '●間隔時間	
        Private myIntervalTime As String
        ''' <summary>
        ''' The interval is kept as text and never parsed here, so "30" and "030" compare as
        ''' different values.
        ''' </summary>
        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal Value As String)
                myIntervalTime = Value
            End Set
        End Property
        Private myServerSetting As CPrintEasyAuthAlternativeServerSetting
        ''' <summary>
        ''' This nested connection setting must be non-Nothing wherever Copy or Equals runs, because
        ''' both call its members.
        ''' </summary>
        Public Property ServerSetting() As CPrintEasyAuthAlternativeServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAuthAlternativeServerSetting)
                myServerSetting = Value
            End Set
        End Property

        '変数(Xml Ignore)	
        '●サーバー再接続	
        <XmlIgnore>
        Public Property IsServerReconnect() As Boolean
            Get
                ' True only for "Interval" in any letter case. Nothing, empty, "NonInterval" or an
                ' unknown value all read as False, and the stored string is not rewritten.
                If Not (myServerReconnect Is Nothing) AndAlso myServerReconnect.Length > 0 AndAlso myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the two constants, so setting False turns an unknown
                ' value into "NonInterval".
                If value = True Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Connection values for the alternative server. The members, defaults, Copy and Equals match
    ''' CPrintEasyAuthServerSetting, but this is a separate type, and without an XmlType attribute
    ''' its XML type name is the class name.
    ''' </summary>
    Public Class CPrintEasyAuthAlternativeServerSetting
        '関数(Function)	
        '●初期化	
        Public Sub New()
            ' Every numeric-looking value is kept as a string. The three search bases start empty
            ' with range SubTree, SSL is off, referral is on and SynchronizedServer is "0".
            TimeOut = "60"
            ServerAddress = "0.0.0.0"
            SearchBase = ""
            SearchRange = SubTree
            SearchBase2 = ""
            SearchRange2 = SubTree
            SearchBase3 = ""
            SearchRange3 = SubTree
            SearchAttribute = "uid"
            SslOn = COMMON_OFF
            ' Both nested objects are created here because Copy and Equals call them without a
            ' Nothing check.
            VerificationStrength = New CVerificationStrength
            PortNo = "389"
            SslPortNo = "636"
            AuthenticationMethod = AuthenticationMethod_Simple
            LdapUser = New CLdapUser
            Referral = COMMON_ON
            SynchronizedServer = "0"
        End Sub
        '●コピーメソッド	
        Public Function Copy() As CPrintEasyAuthAlternativeServerSetting
            ' Every property is copied. VerificationStrength and LdapUser go through their own
            ' Copy, so the two objects share none of their nested state.
            Dim objInfo As New CPrintEasyAuthAlternativeServerSetting
            With objInfo
                .TimeOut = TimeOut
                .ServerAddress = ServerAddress
                .SearchBase = SearchBase
                .SearchRange = SearchRange
                .SearchBase2 = SearchBase2
                .SearchRange2 = SearchRange2
                .SearchBase3 = SearchBase3
                .SearchRange3 = SearchRange3
                .SearchAttribute = SearchAttribute
                .SslOn = SslOn
                .VerificationStrength = VerificationStrength.Copy
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .Referral = Referral
                .LdapUser = LdapUser.Copy
                .SynchronizedServer = SynchronizedServer
            End With
            Return (objInfo)
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthAlternativeServerSetting) As Boolean
            ' The comparison runs in declaration order and returns False at the first mismatch.
            ' Every compared string on this object must be non-Nothing, because Equals is called
            ' on it.
            With objInfo
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If SearchBase.Equals(.SearchBase) = False Then Return False
                ' A different search range is ignored when the search base is empty, because it
                ' has no effect without a base. For example, bases "" and "" with ranges
                ' "EntireTree" and "OneHierarchy" are still equal. Since the bases already
                ' matched, checking both is the same as checking this one.
                If SearchRange.Equals(.SearchRange) = False Then
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(SearchBase) Then
                    Else
                        Return False
                    End If
                End If
                If SearchBase2.Equals(.SearchBase2) = False Then Return False
                ' The second base and range pair follow the same rule: the range only counts when
                ' SearchBase2 is non-empty.
                If SearchRange2.Equals(.SearchRange2) = False Then
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(SearchBase2) Then
                    Else
                        Return False
                    End If
                End If
                If SearchBase3.Equals(.SearchBase3) = False Then Return False
                ' The third pair follows the same rule, keyed on SearchBase3.
                If SearchRange3.Equals(.SearchRange3) = False Then
                    If String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(SearchBase3) Then
                    Else
                        Return False
                    End If
                End If
                If SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If SslOn.Equals(.SslOn) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                ' The SSL port only matters when SSL is on. With SslOn "Off" on both sides, ports
                ' "636" and "637" compare equal. Reading IsSslOn can rewrite an empty SslOn on
                ' this object to "Off" during Equals.
                If IsSslOn = True Then
                    '確認する	
                    If SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Referral.Equals(.Referral) = False Then Return False
                ' LdapUser is compared through its own Equals, so credentials count toward
                ' equality.
                If LdapUser.Equals(.LdapUser) = False Then Return False
                If SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' These are the method names AuthenticationMethod is meant to hold. Nothing in this class
        ''' enforces them.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' SearchRange values store these texts: SubTree maps to "EntireTree" and OneLevel to
        ''' "OneHierarchy".
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        '変数(Property)	
        '●Timeout値(秒)	
        Private myTimeOut As String
        ''' <summary>
        ''' The timeout is in seconds, kept as text and never range-checked here.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        '●サーバーアドレス	
        Private myServerAddress As String
        Public Property ServerAddress() As String
            Get
                Return (myServerAddress)
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        '●検索ベース	
        Private mySearchBase As String
        Public Property SearchBase() As String
            Get
                Return (mySearchBase)
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        '●検索範囲	
        Private mySearchRange As String
        Public Property SearchRange() As String
            Get
                Return (mySearchRange)
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property
        '●検索ベース	
        Private mySearchBase2 As String
        Public Property SearchBase2() As String
            Get
                Return (mySearchBase2)
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property
        '●検索範囲	
        Private mySearchRange2 As String
        Public Property SearchRange2() As String
            Get
                Return (mySearchRange2)
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property
        '●検索ベース	
        Private mySearchBase3 As String
        Public Property SearchBase3() As String
            Get
                Return (mySearchBase3)
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property
        '●検索範囲	
        Private mySearchRange3 As String
        Public Property SearchRange3() As String
            Get
                Return (mySearchRange3)
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property
        '●検索属性	
        Private mySearchAttribute As String
        ''' <summary>
        ''' The attribute name used for searches defaults to "uid" in the constructor.
        ''' </summary>
        Public Property SearchAttribute() As String
            Get
                Return (mySearchAttribute)
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        'Sslで接続する	
        Private mySslOn As String
        ''' <summary>
        ''' SslOn is the serialized form. IsSslOn matches it exactly, so "on" reads as False there.
        ''' </summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        '******************************************************************************	
        '　証明書	
        '******************************************************************************	
        '●証明書検証強度を使う	
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>
        ''' The certificate verification setting is a nested object, whose copying and comparing go
        ''' through its own Copy and Equals.
        ''' </summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        '●ポート番号	
        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        '●ポート番号ssl	
        Private mySslPortNo As String
        ''' <summary>
        ''' The SSL port is copied always, but Equals compares it only when IsSslOn is True.
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return (mySslPortNo)
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Private myAuthenticationMethod As String
        ''' <summary>
        ''' The setter accepts any string, and nothing here checks it against the
        ''' AuthenticationMethod_ constants.
        ''' </summary>
        Public Property AuthenticationMethod() As String
            Get
                Return (myAuthenticationMethod)
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property
        '●ログインユーザー	
        Private myLdapUser As CLdapUser
        Public Property LdapUser() As CLdapUser
            Get
                Return (myLdapUser)
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property
        '●参照	
        Private myReferral As String
        ''' <summary>
        ''' Referral is serialized as text and defaults to "On" in the constructor.
        ''' </summary>
        Public Property Referral() As String
            Get
                Return (myReferral)
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property
        Private mySynchronizedServer As String
        ''' <summary>
        ''' The value is kept as text ("0" by default) and compared exactly in Equals.
        ''' </summary>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

        '変数(Xml Ignore)	
        '●Sslで接続する	
        <XmlIgnore>
        Public Property IsSslOn() As Boolean
            Get
                ' Reading this property has a side effect: a Nothing or empty SslOn is replaced by
                ' "Off" and kept. That changes what is serialized afterwards and how Equals later
                ' compares SslOn.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                ' The comparison is exact and case-sensitive, so only "On" gives True.
                If mySslOn.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        '●参照	
        <XmlIgnore>
        Public Property IsReferral() As Boolean
            Get
                ' Reading normalizes an empty Referral to "Off", even though a new object starts
                ' with "On", so only a blank value is turned off.
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                ' The match is exact, so "on" or "ON" reads as False.
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing stores one of the two constants, replacing any other text.
                If Value = True Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The top-level PrintEasy authentication entry. It ties an On/Off switch to the primary server
    ''' setting and to the alternative server wrapper, and tracks an edit state for the editing
    ''' screens.
    ''' </summary>
    <XmlType("PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication
        '関数(Function)	
        '●コンストラクタ	
        Public Sub New()
            ' All nested objects are created up front so Copy and Equals can call them without a
            ' Nothing check.
            Enable = COMMON_OFF
            ServerSetting = New CPrintEasyAuthServerSetting
            EditFlag = CEnumDefine.EEditFlag.NotRegistered
            AlternativeServerSetting = New CPrintEasyAlternativeServerSetting
        End Sub
        '●コピーメソッド	
        Public Function Copy() As CPrintEasyAuthentication
            Dim cls As New CPrintEasyAuthentication
            With cls
                .Enable = Enable
                ' Both server settings are deep-copied through their Copy methods, and EditFlag is
                ' carried over as is.
                .ServerSetting = ServerSetting.Copy
                .EditFlag = EditFlag
                .AlternativeServerSetting = AlternativeServerSetting.Copy
            End With
            Return cls
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean
            ' Enable and both server branches are compared, but EditFlag is not, so a Modified
            ' copy still equals the original when the values match. objInfo must not be Nothing.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If ServerSetting.Equals(.ServerSetting) = False Then Return False
                If AlternativeServerSetting.Equals(.AlternativeServerSetting) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        '******************************************************************************	
        'デフォルト設定	
        '******************************************************************************	
        '定数	
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These constants are Private in this class, so outside code sets the switch through
        ''' IsEnable or by writing Enable directly.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

        '変数(Property)	
        '------------------------------------------------------------------------------------	
        '　詳細設定	
        '------------------------------------------------------------------------------------	
        '●Enable	
        Private myEnable As String
        ''' <summary>
        ''' Enable holds the serialized text. IsEnable reads it exactly, so only "On" enables.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '●サーバー設定	
        Private myServerSetting As CPrintEasyAuthServerSetting
        ''' <summary>
        ''' The XmlElement attribute pins the element name to "ServerSetting", so renaming the
        ''' property leaves the XML unchanged.
        ''' </summary>
        <XmlElement(ElementName:="ServerSetting")>
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAuthServerSetting)
                myServerSetting = Value
            End Set
        End Property
        '●代替サーバー設定	
        '代替サーバー設定追加 20130412 START
        Private myAlterNativeServerSetting As CPrintEasyAlternativeServerSetting
        '代替サーバー設定追加 20130412 START End
        Public Property AlternativeServerSetting() As CPrintEasyAlternativeServerSetting
            Get
                '代替サーバー設定追加 20130412 START
                Return myAlterNativeServerSetting
                '代替サーバー設定追加 20130412 END
            End Get
            Set(ByVal value As CPrintEasyAlternativeServerSetting)
                '代替サーバー設定追加 20130412 START
                myAlterNativeServerSetting = value
                '代替サーバー設定追加 20130412 END
            End Set
        End Property
        '変数(Xml Ignore)	
        '------------------------------------------------------------------------------------	
        '　詳細設定	
        '------------------------------------------------------------------------------------	
        '●Enable	
        <XmlIgnore>
        Public Property IsEnable() As Boolean
            Get
                ' As in IsSslOn, reading writes "Off" into an empty Enable, and that value is then
                ' serialized.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' The match is case-sensitive here, unlike IsEnable on the alternative wrapper, so
                ' "on" enables that one but not this one.
                If myEnable.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        '変数(ローカル)	
        '●登録状態(追加、変更、削除)	
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' As on the alternative wrapper, the edit state is not serialized and comes back as
        ''' NotRegistered after deserialization.
        ''' </summary>
        <XmlIgnore>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' Only the two error states give True.
        ''' </summary>
        Public Function IsError() As Boolean
            '確認する	
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
            End Select

            Return (False)
        End Function

        ''' <summary>
        ''' Only Modified gives True. NotRegistered and the error states both give False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            '確認する	
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return (True)
            End Select

            Return (False)
        End Function
    End Class

    ''' <summary>
    ''' Connection values for the primary server. Its defaults and the Copy and Equals rules are the
    ''' same as in CPrintEasyAuthAlternativeServerSetting, so a change to one usually needs the same
    ''' change in the other.
    ''' </summary>
    Public Class CPrintEasyAuthServerSetting
        '関数(Function)	
        '●初期化	
        Public Sub New()
            ' These defaults must match those of the alternative setting for freshly built primary
            ' and alternative settings to hold equal values.
            TimeOut = "60"
            ServerAddress = "0.0.0.0"
            SearchBase = ""
            SearchRange = SubTree
            SearchBase2 = ""
            SearchRange2 = SubTree
            SearchBase3 = ""
            SearchRange3 = SubTree
            SearchAttribute = "uid"
            SslOn = COMMON_OFF
            VerificationStrength = New CVerificationStrength
            PortNo = "389"
            SslPortNo = "636"
            AuthenticationMethod = AuthenticationMethod_Simple
            LdapUser = New CLdapUser
            Referral = COMMON_ON
            SynchronizedServer = "0"
        End Sub
        '●コピーメソッド	
        Public Function Copy() As CPrintEasyAuthServerSetting
            ' Every property is copied, with deep copies of VerificationStrength and LdapUser.
            Dim objInfo As New CPrintEasyAuthServerSetting
            With objInfo
                .TimeOut = TimeOut
                .ServerAddress = ServerAddress
                .SearchBase = SearchBase
                .SearchRange = SearchRange
                .SearchBase2 = SearchBase2
                .SearchRange2 = SearchRange2
                .SearchBase3 = SearchBase3
                .SearchRange3 = SearchRange3
                .SearchAttribute = SearchAttribute
                .SslOn = SslOn
                .VerificationStrength = VerificationStrength.Copy
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .Referral = Referral
                .LdapUser = LdapUser.Copy
                .SynchronizedServer = SynchronizedServer
            End With
            Return (objInfo)
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean
            ' Returns False at the first differing field. This object's strings must be
            ' non-Nothing.
            With objInfo
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If SearchBase.Equals(.SearchBase) = False Then Return False
                ' A different range counts only when the search base is non-empty. For example,
                ' base "" with "EntireTree" against "OneHierarchy" is equal, but base "ou=x" with
                ' the same ranges is not.
                If SearchRange.Equals(.SearchRange) = False Then
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(SearchBase) Then
                    Else
                        Return False
                    End If
                End If
                If SearchBase2.Equals(.SearchBase2) = False Then Return False
                If SearchRange2.Equals(.SearchRange2) = False Then
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(SearchBase2) Then
                    Else
                        Return False
                    End If
                End If
                If SearchBase3.Equals(.SearchBase3) = False Then Return False
                If SearchRange3.Equals(.SearchRange3) = False Then
                    If String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(SearchBase3) Then
                    Else
                        Return False
                    End If
                End If
                If SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If SslOn.Equals(.SslOn) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                ' The SSL port is checked only while SSL is on, and reading IsSslOn here can store
                ' "Off" into an empty SslOn.
                If IsSslOn = True Then
                    '確認する	
                    If SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Referral.Equals(.Referral) = False Then Return False
                ' Credentials in LdapUser count toward equality through its own Equals.
                If LdapUser.Equals(.LdapUser) = False Then Return False
                If SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' SearchRange holds these texts, not the constant names.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        '変数(Property)	
        '●Timeout値(秒)	
        Private myTimeOut As String
        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        '●サーバーアドレス	
        Private myServerAddress As String
        Public Property ServerAddress() As String
            Get
                Return (myServerAddress)
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        '●検索ベース	
        Private mySearchBase As String
        Public Property SearchBase() As String
            Get
                Return (mySearchBase)
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        '●検索範囲	
        Private mySearchRange As String
        Public Property SearchRange() As String
            Get
                Return (mySearchRange)
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property
        '●検索ベース	
        Private mySearchBase2 As String
        Public Property SearchBase2() As String
            Get
                Return (mySearchBase2)
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property
        '●検索範囲	
        Private mySearchRange2 As String
        Public Property SearchRange2() As String
            Get
                Return (mySearchRange2)
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property
        '●検索ベース	
        Private mySearchBase3 As String
        Public Property SearchBase3() As String
            Get
                Return (mySearchBase3)
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property
        '●検索範囲	
        Private mySearchRange3 As String
        Public Property SearchRange3() As String
            Get
                Return (mySearchRange3)
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property
        '●検索属性	
        Private mySearchAttribute As String
        Public Property SearchAttribute() As String
            Get
                Return (mySearchAttribute)
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        '******************************************************************************	
        '　Ssl	
        '******************************************************************************	
        'Sslで接続する	
        Private mySslOn As String
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        '******************************************************************************	
        '　証明書	
        '******************************************************************************	
        '●証明書検証強度を使う	
        Private myVerificationStrength As CVerificationStrength
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        '******************************************************************************	
        '　サーバー	
        '******************************************************************************	
        '●ポート番号	
        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        '●ポート番号ssl	
        Private mySslPortNo As String
        Public Property SslPortNo() As String
            Get
                Return (mySslPortNo)
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Private myAuthenticationMethod As String
        ''' <summary>
        ''' Any string is accepted, and the AuthenticationMethod_ constants are not enforced.
        ''' </summary>
        Public Property AuthenticationMethod() As String
            Get
                Return (myAuthenticationMethod)
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property
        '●ログインユーザー	
        Private myLdapUser As CLdapUser
        Public Property LdapUser() As CLdapUser
            Get
                Return (myLdapUser)
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property
        '●参照	
        Private myReferral As String
        Public Property Referral() As String
            Get
                Return (myReferral)
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property
        Private mySynchronizedServer As String
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

        '変数(Xml Ignore)	
        '●Sslで接続する	
        <XmlIgnore>
        Public Property IsSslOn() As Boolean
            Get
                ' Reading rewrites a Nothing or empty SslOn to "Off" and keeps it.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                ' The match is exact and case-sensitive.
                If mySslOn.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        '●参照	
        <XmlIgnore>
        Public Property IsReferral() As Boolean
            Get
                ' Reading rewrites an empty Referral to "Off", while the constructor default stays
                ' "On".
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing stores only "On" or "Off".
                If Value = True Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    '【ユーザー認証】 > 【PrintEasy】 > 【キャビネットエントリーロック解除時の認証】	
    Public Class CSearchAttributeAuth
        '関数(Function)	
        '------------------------------------------------------------------------------------	
        '　初期化	
        '------------------------------------------------------------------------------------	
        Public Sub New()
            ' The fields are set directly, and User and Password start as empty strings. A new
            ' instance therefore never has Nothing in the strings Equals calls on.
            myEnable = COMMON_OFF
            myUser = ""
            myPassword = ""
        End Sub
        '------------------------------------------------------------------------------------	
        '　複写	
        '------------------------------------------------------------------------------------	
        Public Function Copy() As CSearchAttributeAuth
            ' All three strings are copied, and the result is returned through the function name.
            Dim cls As New CSearchAttributeAuth
            With cls
                .Enable = Enable
                .User = User
                .Password = Password
            End With
            Copy = cls
        End Function
        '------------------------------------------------------------------------------------	
        '　等価	
        '------------------------------------------------------------------------------------	
        Public Overloads Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            ' Enable, User and Password are all compared case-sensitively, so "on" and "On" differ
            ' here even though IsEnable treats them the same.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If User.Equals(.User) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
            End With
            Equals = True
        End Function

        '定数(Constant)	
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These constants are private, so outside code sets the switch through IsEnable or by
        ''' writing Enable.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

        '変数(Property)	
        '------------------------------------------------------------------------------------	
        '　エントリーロック解除時の認証	
        '------------------------------------------------------------------------------------	
        'Enable	
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        'ユーザー名	
        Private myUser As String
        Public Property User() As String
            Get
                Return (myUser)
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        'パスワード	
        Private myPassword As String
        ''' <summary>
        ''' The password is held and serialized as plain text, just like User, and is part of
        ''' equality.
        ''' </summary>
        Public Property Password() As String
            Get
                Return (myPassword)
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        '変数(Xml Ignore)	
        'Enable	
        <XmlIgnore>
        Public Property IsEnable() As Boolean
            Get
                ' Reading has a side effect: Nothing or empty becomes "Off" and is kept in
                ' myEnable.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' This match ignores letter case, so "on" or "ON" reads as True, and any other
                ' text reads as False.
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then Return (True)

                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing stores exactly "On" or "Off".
                If Value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    '選択情報	
    <XmlType(Namespace:="DataObjectV67.Device.UserAuth.Parameter")> _
    Public Class CSelectionData
        '関数(Function)	
        '------------------------------------------------------------------------------------	
        '　初期値	
        '------------------------------------------------------------------------------------	
        Public Sub New()
            ' Both fields start empty so Equals on a new instance never calls a member on Nothing.
            myID = ""
            myName = ""
        End Sub
        '------------------------------------------------------------------------------------	
        '　複写	
        '------------------------------------------------------------------------------------	
        Public Function Copy() As CSelectionData
            ' Both strings are copied, and the result is returned through the function name.
            Dim cls As New CSelectionData
            With cls
                .ID = ID
                .Name = Name
            End With
            Copy = cls
        End Function
        '------------------------------------------------------------------------------------	
        '　等価	
        '------------------------------------------------------------------------------------	
        Public Overloads Function Equals(ByVal objInfo As CSelectionData) As Boolean
            ' ID and Name must both match exactly, including letter case. objInfo and this ID and
            ' Name must not be Nothing.
            With objInfo
                If ID.Equals(.ID) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
            End With
            Equals = True
        End Function

        ''局番号	
        Private myID As String
        Public Property ID() As String
            Get
                Return (myID)
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        ''局名	
        Private myName As String
        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A typed list of CSelectionData built on CollectionBase, which adds element-wise Copy and
    ''' Equals on top of the base list operations.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV67.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
        Inherits System.Collections.CollectionBase
        '関数(Function)	
        '------------------------------------------------------------------------------------	
        '　要素のプロパティの設定	
        '------------------------------------------------------------------------------------	
        Default Public Property Item(ByVal index As Integer) As CSelectionData
            Get
                ' The stored object is cast back to CSelectionData, so an out-of-range index fails
                ' in the base list.
                Return CType(Me.List.Item(index), CSelectionData)
            End Get
            Set(ByVal Value As CSelectionData)
                Me.List.Item(index) = Value
            End Set
        End Property
        '------------------------------------------------------------------------------------	
        '　インデックス値の取得	
        '------------------------------------------------------------------------------------	
        Public Function Add(ByVal value As CSelectionData) As Integer
            ' Returns the index where the item was placed, which for Add is the end of the list.
            Add = Me.List.Add(value)
        End Function
        ''' <summary>
        ''' Lookups through List use Object.Equals, which CSelectionData does not override. So
        ''' IndexOf, Contains and Remove find the same instance only, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            IndexOf = Me.List.IndexOf(value)
        End Function
        '------------------------------------------------------------------------------------	
        '　要素の挿入	
        '------------------------------------------------------------------------------------	
        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            ' The index must lie within 0 to Count, and later items move up by one.
            Me.List.Insert(index, value)
        End Sub
        '------------------------------------------------------------------------------------	
        '　要素の削除	
        '------------------------------------------------------------------------------------	
        Public Sub Remove(ByVal value As CSelectionData)
            ' Matching is by instance, so removing a copy with the same ID and Name leaves the
            ' original in place.
            Me.List.Remove(value)
        End Sub
        '------------------------------------------------------------------------------------	
        '　要素を格納しているか確認	
        '------------------------------------------------------------------------------------	
        Public Function Contains(ByVal value As CSelectionData) As Boolean
            ' Like IndexOf, this tests for the same instance, not for equal values.
            Contains = Me.List.Contains(value)
        End Function
        '------------------------------------------------------------------------------------	
        '　複写	
        '------------------------------------------------------------------------------------	
        Public Function Copy() As CSelectionList
            ' Each element goes through CSelectionData.Copy, so the new list holds new objects in
            ' the same order.
            Dim cls As New CSelectionList
            For i As Integer = 0 To Count - 1
                cls.Add(Item(i).Copy)
            Next
            Copy = cls
        End Function
        '------------------------------------------------------------------------------------	
        '　等価	
        '------------------------------------------------------------------------------------	
        Public Overloads Function Equals(ByVal objInfo As CSelectionList) As Boolean
            ' Unlike the other Equals methods in this document, this one returns False for Nothing
            ' instead of calling members on it.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' Items are compared by position with the value-based CSelectionData.Equals. For
                ' example, lists [A, B] and [B, A] with the same items still give False.
                If objInfo(i).Equals(Item(i)) = False Then Return False
            Next
            Equals = True
        End Function
    End Class
End Namespace

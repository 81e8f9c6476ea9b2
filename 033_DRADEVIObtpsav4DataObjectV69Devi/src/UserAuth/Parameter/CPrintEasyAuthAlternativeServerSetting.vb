' Holds the connection and search parameters of an LDAP-style server. These are an address and
' timeout, up to three search base and range pairs, a search attribute, an SSL flag and ports, an
' authentication method, a login user, a referral flag and a synchronized-server value. Almost
' every value is stored as a string, and the On/Off, method and range texts come from public
' constants. New sets defaults, Copy duplicates each field and hands the two nested objects to
' their own Copy, and Equals compares field by field with two relaxations. IsSslOn and IsReferral
' map the On/Off strings to Booleans.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter
    Public Class CPrintEasyAuthAlternativeServerSetting
        '関数(Function)	
        '●初期化	
        Public Sub New()
            TimeOut = "60"
            ServerAddress = "0.0.0.0"
            SearchBase = ""
            ' The SubTree constant holds the text "EntireTree" and OneLevel holds "OneHierarchy";
            ' what gets stored and compared is that text, not the constant's name.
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
            ' Referral defaults to On even though IsReferral treats an empty value as Off, so a
            ' newly built object reads IsReferral as True.
            Referral = COMMON_ON
            SynchronizedServer = "0"
        End Sub
        '●コピーメソッド	
        Public Function Copy() As CPrintEasyAuthAlternativeServerSetting
            ' VerificationStrength and LdapUser are copied through their own Copy methods, so both
            ' must be non-Nothing or this throws; every other field is a string assigned directly.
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
            ' objInfo and every value compared must be non-Nothing, because Equals is called on
            ' this object's value first. Every string comparison is exact and case-sensitive.
            With objInfo
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If SearchBase.Equals(.SearchBase) = False Then Return False
                ' A range mismatch is forgiven when both search bases are Nothing or empty. For
                ' example, bases "" and "" with ranges EntireTree and OneHierarchy still compare
                ' equal, but the same ranges with base "dc=example" on both sides return False.
                If SearchRange.Equals(.SearchRange) = False Then
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(SearchBase) Then
                    Else
                        Return False
                    End If
                End If
                If SearchBase2.Equals(.SearchBase2) = False Then Return False
                ' Same rule as the first pair, applied to the second search base and range.
                If SearchRange2.Equals(.SearchRange2) = False Then
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(SearchBase2) Then
                    Else
                        Return False
                    End If
                End If
                If SearchBase3.Equals(.SearchBase3) = False Then Return False
                ' Same rule again for the third pair.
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
                ' SslPortNo is compared only when this object's SSL flag is On, so two objects
                ' with SSL Off and different SSL ports are equal. The SslOn comparison above has
                ' already made both flags match. Reading IsSslOn can also rewrite an empty SslOn
                ' on this object to Off.
                If IsSslOn = True Then
                    '確認する	
                    If SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                ' The method is compared as plain text; the constants name Simple, DigestMd5,
                ' GssSpnego, Ntlmv1 and Ntlmv2, but the setter accepts any string.
                If AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Referral.Equals(.Referral) = False Then Return False
                If LdapUser.Equals(.LdapUser) = False Then Return False
                ' SynchronizedServer defaults to "0" and is compared exactly, so "0" and "00"
                ' differ.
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
        ''' <summary>
        ''' Created by New and required to be non-Nothing by Copy and Equals, which call its own
        ''' Copy and Equals.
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
        ''' Read by Equals only when SSL is On; the default is "636".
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
        ''' <summary>
        ''' Copy and Equals delegate to this object's own Copy and Equals, so it must not be
        ''' Nothing.
        ''' </summary>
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
                ' An empty or Nothing SslOn is first rewritten to Off, so reading this property
                ' changes stored state. The match after that is exact and case-sensitive, so "on"
                ' reads as False, unlike the upper-cased check in
                ' CPrintEasyAlternativeServerSetting.IsEnable.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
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
                ' As in IsSslOn, an empty referral value is stored as Off before the exact match
                ' against On.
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
                If Value = True Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace


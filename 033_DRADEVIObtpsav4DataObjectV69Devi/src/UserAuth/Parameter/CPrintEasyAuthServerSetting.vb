' Holds the connection and directory-search settings for one authentication server, almost all of
' them as strings so that they serialize to XML as plain text. Each field starts at a fixed
' default and is read and written through pass-through properties. SslOn and Referral also have
' Boolean views, IsSslOn and IsReferral, which convert to and from the "On"/"Off" text and are
' left out of XML. Copy builds a separate instance field by field. Equals compares two instances
' but ignores a search-range difference when both search bases are empty, and ignores the SSL port
' when SSL is off.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter

    '****************************************************************************
    '** CLASS DEFINITION
    '****************************************************************************
    Public Class CPrintEasyAuthServerSetting
        '**************************************************************************
        '** ENUMRATION
        '**************************************************************************

        '**************************************************************************
        '** CONSTANT VALULE
        '**************************************************************************
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' COMMON_ON above and this value are the only strings the Boolean views write. Their
        ''' getters test for exactly "On", case-sensitively, so a stored "on" reads as False, unlike
        ''' IsEnable in CSearchAttributeAuth, which ignores case.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        '認証方式
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>
        ''' These are the intended values of AuthenticationMethod, together with
        ''' AuthenticationMethod_Simple above, which is the default; the property setter accepts any
        ''' string and does not check it against them.
        ''' </summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' Search-range values. The stored text ("EntireTree", "OneHierarchy") differs from the
        ''' constant names, and every SearchRange field starts at SubTree.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        '**************************************************************************
        '** MEMBER VARIABLE 
        '**************************************************************************
        '応答待ち時間
        Private myTimeOut As String = "60"
        'サーバーアドレス
        Private myServerAddress As String = "0.0.0.0"
        '検索開始位置
        Private mySearchBase As String = ""
        '検索範囲
        Private mySearchRange As String = SubTree
        '検索開始位置
        Private mySearchBase2 As String = ""
        '検索範囲
        Private mySearchRange2 As String = SubTree
        '検索開始位置
        Private mySearchBase3 As String = ""
        '検索範囲
        Private mySearchRange3 As String = SubTree
        '検索属性
        Private mySearchAttribute As String = "uid"
        'SSL/TL
        Private mySslOn As String = COMMON_OFF
        '検証強度
        Private myVerificationStrength As New CVerificationStrength
        'ポート番号
        Private myPortNo As String = "389"
        'SSL/TLポート
        Private mySslPortNo As String = "636"
        '認証方式
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        'パスワード関連
        Private myLdapUser As New CLdapUser
        'Referral
        Private myReferral As String = COMMON_ON
        '同期サーバー番号
        Private mySynchronizedServer As String = "0"


        '**************************************************************************
        '** PROPERTY
        '**************************************************************************

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set

        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' There are three independent base/range pairs (SearchBase/SearchRange and their 2 and 3
        ''' variants); Equals treats each range as significant only when its base is non-empty.
        ''' </summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property

        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property

        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property

        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property

        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        ''' <summary>
        ''' This is an object-valued setting, like LdapUser. Copy assigns the result of its own Copy
        ''' method instead of this instance's reference, while this setter stores whatever reference
        ''' it is given.
        ''' </summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept separately from PortNo; Equals compares it only while SSL is on.
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On", but once it is emptied, the IsReferral getter rewrites it to "Off",
        ''' not back to that default.
        ''' </summary>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

        '**************************************************************************
        '** METHOD
        '**************************************************************************
        Public Overloads Function Copy() As CPrintEasyAuthServerSetting
            ' Strings are immutable in .NET, so copying their references is enough; only the two
            ' object-valued settings need their own Copy calls below.
            Dim copyScheduleInfo As New CPrintEasyAuthServerSetting()

            With copyScheduleInfo
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                .SslOn = Me.SslOn
                ' Assigns what CVerificationStrength.Copy returns instead of handing over this
                ' instance's own reference.
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With
            Return copyScheduleInfo
        End Function

        ''' <summary>
        ''' Compares field by field and returns False at the first difference. objInfo must not be
        ''' Nothing because its members are read directly. This instance's string properties must be
        ''' non-Nothing because Equals is called on them, whereas a Nothing on the argument's side
        ''' simply counts as a difference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean
            With objInfo
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.SearchBase.Equals(.SearchBase) = False Then Return False
                ' A range difference counts only when a base is set. SearchBase has already
                ' matched, so this test asks whether that shared base is non-empty. With bases ""
                ' and "" and ranges EntireTree and OneHierarchy the objects still compare equal;
                ' with "ou=a" on both sides and the same two ranges, Equals returns False.
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse _
                       Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If
                ' Same rule as the first pair, applied to the second base and range.
                If Me.SearchBase2.Equals(.SearchBase2) = False Then Return False
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse _
                       Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If
                ' Same rule again, for the third base and range.
                If Me.SearchBase3.Equals(.SearchBase3) = False Then Return False
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse _
                       Not String.IsNullOrEmpty(Me.SearchBase3) Then
                        Return False
                    End If
                End If
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If Me.SslOn.Equals(.SslOn) = False Then Return False
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                ' SslOn has already matched, so both sides agree on SSL. With SSL off the SSL port
                ' is ignored, for example 636 and 6360 compare equal while SslOn is "Off".
                If Me.IsSslOn Then
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Me.Referral.Equals(.Referral) = False Then Return False
                If Me.LdapUser.Equals(.LdapUser) = False Then Return False
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Excluded from XML serialization, so only the SslOn string is written; this is a view
        ''' over the same field, not separate state.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Normalizes a missing value in place: an empty or Nothing SslOn becomes "Off" on
                ' the first read, so reading this property can change what SslOn returns and what
                ' gets serialized.
                If String.IsNullOrEmpty(Me.mySslOn) Then
                    Me.mySslOn = COMMON_OFF
                End If
                ' Case-sensitive match against "On". Any other text, such as "ON" or "Yes", reads
                ' as False and is left stored as it is.
                If Me.mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.mySslOn = COMMON_ON
                Else
                    Me.mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Same normalization as IsSslOn: an empty Referral becomes "Off" here, even though
                ' the field's initial default is "On".
                If String.IsNullOrEmpty(Me.myReferral) Then
                    Me.myReferral = COMMON_OFF
                End If
                If Me.myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myReferral = COMMON_ON
                Else
                    Me.myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace

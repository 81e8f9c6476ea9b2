Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter
    ''' <summary>
    ''' A_^zs@[ACQ
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthDataSearchAlternateServerSettingDetail")> _
    Public Class CAuthDataSearchAlternateServerSettingDetail
        '^Cw
        Private myTimeOut As String
        'T[oXAhX
        Private myServerAddress As String
        'Z[ognu
        Private mySearchBase As String
        '&A>u
        Private mySearchRange As String
        'Z[ognu2
        Private mySearchBase2 As String
        '&A>u2
        Private mySearchRange2 As String
        'Z[ognu3
        Private mySearchBase3 As String
        '&A>u3
        Private mySearchRange3 As String
        '@AT@
        Private mySearchAttribute As String
        'Ng&A@h
        Private myGetUserName As String
        'Ng@hATr[g
        Private myUserNameAttribute As String
        'SSLw
        Private mySslOn As String
        'Ky
        Private myVerificationStrength As CVerificationStrength
        '[gNo
        Private myPortNo As String
        'SSL[gNo
        Private mySslPortNo As String
        'ANZXt
        Private myAuthenticationMethod As String
        'LdapUserN[X
        Private myLdapUser As CLdapUser
        'tÔè
        Private myReferral As String
        '[UAJE^
        Private mySynchronizedServer As String

        '#####################################################################
        ' SGÌè`
        '#####################################################################
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' SSLwEÔèÉgpâª«é¢[é]'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'SSLw EÔèÉgpâ OFF
        Public Const COMMON_ON As String = "On"
        'SSLw EÔèÉgpâ OFF
        Public Const COMMON_OFF As String = "Off"

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Ng@hÓ'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '  JID
        Public Const GetUserName_CardId As String = "CardId"
        '[U
        Public Const GetUserName_UserName As String = "UserName"
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ANZXtÓ'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Simple
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ' DigestMd5
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        ' GssSpnego
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        ' Ntlmv1
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        ' Ntlmv2
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Xeoru'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ĨX
        Public Const SubTree As String = "EntireTree"
        ' P|ÇXÌæº
        Public Const OneLevel As String = "OneHierarchy"
        '#####################################################################
        ' vpeBÌè`
        '#####################################################################
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ^Cw'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property TimeOut() As String
            Get
                ' The timeout is kept as text and not validated; any string set here is stored,
                ' serialized and compared ordinally by Equals.
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' T[oXAhX'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Z[ognu'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SearchBase() As String
            Get
                ' An empty base, which is the default, lets Equals ignore a difference in
                ' SearchRange, provided the other instance's base is empty too.
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' &A>u'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SearchRange() As String
            Get
                ' The class defines SubTree ("EntireTree") and OneLevel ("OneHierarchy") for this
                ' value, and the constructor uses SubTree, but the setter accepts any string.
                ' Equals ignores a mismatch here when both SearchBase values are empty.
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Z[ognu2'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SearchBase2() As String
            Get
                ' The second and third base/range pairs follow the same rules as the first, and
                ' Equals checks each pair independently.
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' &A>u2'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Z[ognu3'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' &A>u3'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' @AT@'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SearchAttribute() As String
            Get
                ' Defaults to "uid" and is compared exactly, so "UID" would not match it.
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Ng&A@h'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property GetUserName() As String
            Get
                ' Holds a string and fetches nothing. The class defines GetUserName_CardId
                ' ("CardId", the default) and GetUserName_UserName ("UserName") for it.
                Return myGetUserName
            End Get
            Set(ByVal Value As String)
                myGetUserName = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Ng@hATr[g'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property UserNameAttribute() As String
            Get
                ' Defaults to "uid", the same default as SearchAttribute, but the two values are
                ' stored and compared separately.
                Return myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                myUserNameAttribute = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' SSLw'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SslOn() As String
            Get
                ' Raw "On"/"Off" text behind IsSslOn. Equals compares this string first and only
                ' then decides whether SslPortNo matters.
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Ky'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property VerificationStrength() As CVerificationStrength
            Get
                ' Copy duplicates this object through its own Copy method and Equals delegates to
                ' its Equals, so it must not be Nothing when either runs.
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' [gNo'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property PortNo() As String
            Get
                ' Defaults to "389", the standard LDAP port. Equals always compares it, whatever
                ' the SSL setting.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' SSL[gNo'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SslPortNo() As String
            Get
                ' Defaults to "636", the standard LDAPS port. Equals compares it only while
                ' IsSslOn is True.
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ANZXt'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property AuthenticationMethod() As String
            Get
                ' The class defines the constants Simple, DigestMd5, GssSpnego, Ntlmv1 and Ntlmv2
                ' for this value, with "Simple" as the default; the setter checks nothing.
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' LdapUserN[X'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property LdapUser() As CLdapUser
            Get
                ' Like VerificationStrength, this is copied and compared through the nested
                ' object's own methods, and it must be non-null for both.
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' tÔè'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property Referral() As String
            Get
                ' Raw "On"/"Off" text behind IsReferral. The constructor sets "On", but IsReferral
                ' turns an empty value into "Off".
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' [UAJE^'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property SynchronizedServer() As String
            Get
                ' Defaults to the text "0" and is compared exactly by Equals.
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property
        '#####################################################################
        ' RXgN^
        '   Ï
        '   Ìæ
        '#####################################################################
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' RXgN^'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Sub New()
            '^Cwf: 60
            Me.myTimeOut = "60"
            'T[oXAhXf: 0.0.0.0
            Me.myServerAddress = "0.0.0.0"
            'Z[ognuf: 
            Me.mySearchBase = ""
            '&A>uf: SubTree
            Me.mySearchRange = CAuthDataSearchAlternateServerSettingDetail.SubTree
            'Z[ognu2f: 
            Me.mySearchBase2 = ""
            '&A>u2f: SubTree
            Me.mySearchRange2 = CAuthDataSearchAlternateServerSettingDetail.SubTree
            'Z[ognu3f: 
            Me.mySearchBase3 = ""
            '&A>u3f: SubTree
            Me.mySearchRange3 = CAuthDataSearchAlternateServerSettingDetail.SubTree
            '@ATf: uid
            Me.mySearchAttribute = "uid"
            'Ng&A@hf: CardId
            Me.myGetUserName = CAuthDataSearchAlternateServerSettingDetail.GetUserName_CardId
            'Ng@hATr[gf: uid
            Me.myUserNameAttribute = "uid"
            'SSLwf: Off
            Me.mySslOn = CAuthDataSearchAlternateServerSettingDetail.COMMON_OFF
            'Kyf: À}
            Me.myVerificationStrength = New CVerificationStrength()
            '[gNof: 389
            Me.myPortNo = "389"
            'SSL[gNo: 636
            Me.mySslPortNo = "636"
            'ANZXtf: Simple
            Me.myAuthenticationMethod = CAuthDataSearchAlternateServerSettingDetail.AuthenticationMethod_Simple
            'LdapUserN[Xf: 
            Me.myLdapUser = New CLdapUser()
            'tÔèf: On
            Me.myReferral = CAuthDataSearchAlternateServerSettingDetail.COMMON_ON
            '[UAJE^: 0
            Me.mySynchronizedServer = "0"
        End Sub
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ì¬'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function Copy() As CAuthDataSearchAlternateServerSettingDetail
            ' Starts from a default-constructed instance, so each field is overwritten below.
            ' Strings are assigned directly because they are immutable, while the two nested
            ' objects get new objects from their own Copy methods.
            Dim info As New CAuthDataSearchAlternateServerSettingDetail()

            With info
                '^Cw
                .TimeOut = Me.TimeOut
                'T[oXAhX
                .ServerAddress = Me.ServerAddress
                'Z[ognu
                .SearchBase = Me.SearchBase
                '&A>u
                .SearchRange = Me.SearchRange
                'Z[ognu2
                .SearchBase2 = Me.SearchBase2
                '&A>u2
                .SearchRange2 = Me.SearchRange2
                'Z[ognu3
                .SearchBase3 = Me.SearchBase3
                '&A>u3
                .SearchRange3 = Me.SearchRange3
                '@AT@
                .SearchAttribute = Me.SearchAttribute
                'Ng&A@h
                .GetUserName = Me.GetUserName
                'Ng@hATr[g
                .UserNameAttribute = Me.UserNameAttribute
                'SSLw
                .SslOn = Me.SslOn
                'Ky
                .VerificationStrength = Me.VerificationStrength.Copy()
                '[gNo
                .PortNo = Me.PortNo
                'SSL[gNo
                .SslPortNo = Me.SslPortNo
                'ANZXt
                .AuthenticationMethod = Me.AuthenticationMethod
                'tÔè
                .Referral = Me.Referral
                'LdapUserN[X
                .LdapUser = Me.LdapUser.Copy()
                '[UAJE^
                .SynchronizedServer = Me.SynchronizedServer
            End With

            Return info
        End Function
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' rbg'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchAlternateServerSettingDetail) As Boolean
            ' Fields are checked in declaration order, and the first mismatch returns False.
            ' Strings use ordinal, case-sensitive Equals, so a Nothing field on this instance, or
            ' a Nothing objInfo, throws NullReferenceException instead of returning False.
            With objInfo
                '^Cw
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                'T[oXAhX
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                'Z[ognu
                If Me.SearchBase.Equals(.SearchBase) = False Then Return False
                '&A>u
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    ' A range difference is tolerated only when both search bases are empty,
                    ' because the base check above has already made them equal. For example, bases
                    ' "" and "" with ranges "EntireTree" and "OneHierarchy" still pass, while base
                    ' "ou=a" on both sides with different ranges returns False.
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(Me.SearchBase) Then
                        '³íPê^u ñ^u
                    Else
                        Return False
                    End If
                End If
                'Z[ognu2
                If Me.SearchBase2.Equals(.SearchBase2) = False Then Return False
                '&A>u2
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    ' The second pair gets the same tolerance: differing SearchRange2 values are
                    ' ignored only when SearchBase2 is empty on both sides.
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(Me.SearchBase2) Then
                        '³íPê^u ñ^u
                    Else
                        Return False
                    End If
                End If
                'Z[ognu3
                If Me.SearchBase3.Equals(.SearchBase3) = False Then Return False
                '&A>u3
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    ' The third pair gets the same tolerance, based on SearchBase3.
                    If String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(Me.SearchBase3) Then
                        '³íPê^u ñ^u
                    Else
                        Return False
                    End If
                End If
                '@AT@
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                'Ng&A@h
                If Me.GetUserName.Equals(.GetUserName) = False Then Return False
                'Ng@hATr[g
                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then Return False
                'SSLw
                If Me.SslOn.Equals(.SslOn) = False Then Return False
                'Ky
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                '[gNo
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                'SSL[gNo
                If Me.IsSslOn = True Then
                    ' SslOn has already matched, so both sides share the same SSL text here. With
                    ' SSL off, ports "636" and "1636" still compare equal; with SSL on they do
                    ' not. Reading IsSslOn can also rewrite an empty SslOn on this instance to
                    ' "Off".
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                'ANZXt
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                'tÔè
                If Me.Referral.Equals(.Referral) = False Then Return False
                'LdapUserN[X
                If Me.LdapUser.Equals(.LdapUser) = False Then Return False
                '[UAJE^
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With

            ' Reached only when every check passed, including the relaxed range and SSL port
            ' rules.
            Return True
        End Function
        '#####################################################################
        ' Â{vpeB
        '#####################################################################
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' SSLw'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Reading has a side effect: Nothing or "" is stored back as "Off", so the first
                ' read normalizes the field.
                If String.IsNullOrEmpty(Me.mySslOn) Then
                    Me.mySslOn = COMMON_OFF
                End If
                ' The match is exact and case-sensitive: only "On" gives True, so "on" or "ON"
                ' read as False.
                If Me.mySslOn.Equals(COMMON_ON) Then
                    '8 éèÈ 
                    Return True
                Else
                    '8 éèÈ 
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the exact constants, so a value set through this property always
                ' reads back the same way and compares cleanly in Equals.
                If (Value = True) Then
                    '8 éèÈ 
                    Me.mySslOn = COMMON_ON
                Else
                    '8 éèÈ 
                    Me.mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' tÔè'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Same normalization as IsSslOn: an empty or Nothing referral becomes "Off" on
                ' first read, even though the constructor's default is "On".
                If String.IsNullOrEmpty(Me.myReferral) Then
                    Me.myReferral = COMMON_OFF
                End If
                ' Only the exact text "On" means True; any other stored text reads as False.
                If Me.myReferral.Equals(COMMON_ON) Then
                    '8 éèÈ 
                    Return True
                Else
                    '8 éèÈ 
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "On" or "Off" exactly, matching the text that Equals compares in
                ' Referral.
                If (Value = True) Then
                    '8 éèÈ 
                    Me.myReferral = COMMON_ON
                Else
                    '8 éèÈ 
                    Me.myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
